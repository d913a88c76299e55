Option Strict Off
Option Explicit On


Partial Friend Class frmACSkiMultiCredit
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
  Me.components = New System.ComponentModel.Container()
  Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACSkiMultiCredit))
  Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
  Me.SSTab1 = New System.Windows.Forms.TabControl()
  Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
  Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
  Me.Panel3 = New System.Windows.Forms.Panel()
  Me._lblOn_0 = New System.Windows.Forms.Label()
  Me._lblOn_4 = New System.Windows.Forms.Label()
  Me.GcboPool1 = New GXCombo.GCombo()
  Me._lblOn_3 = New System.Windows.Forms.Label()
  Me.GcboPool2 = New GXCombo.GCombo()
  Me._lblOn_2 = New System.Windows.Forms.Label()
  Me.GcboPool3 = New GXCombo.GCombo()
  Me._lblOn_1 = New System.Windows.Forms.Label()
  Me.GcboPool4 = New GXCombo.GCombo()
  Me.GcboPool5 = New GXCombo.GCombo()
  Me.Panel4 = New System.Windows.Forms.Panel()
  Me.lblDay = New System.Windows.Forms.Label()
  Me.lblMaxDays = New System.Windows.Forms.Label()
  Me.mskDay1 = New GXNumeric.GNumeric()
  Me.mskInitDay5 = New GXNumeric.GNumeric()
  Me.mskDay2 = New GXNumeric.GNumeric()
  Me.mskInitDay4 = New GXNumeric.GNumeric()
  Me.mskDay3 = New GXNumeric.GNumeric()
  Me.mskInitDay3 = New GXNumeric.GNumeric()
  Me.mskDay4 = New GXNumeric.GNumeric()
  Me.mskInitDay2 = New GXNumeric.GNumeric()
  Me.mskDay5 = New GXNumeric.GNumeric()
  Me.mskInitDay1 = New GXNumeric.GNumeric()
  Me.fraValidity = New System.Windows.Forms.GroupBox()
  Me.GEcboPeriod1 = New GXECombo.GECombo()
  Me.GEcboPeriod2 = New GXECombo.GECombo()
  Me.fraDuring = New System.Windows.Forms.GroupBox()
  Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
  Me.Panel2 = New System.Windows.Forms.Panel()
  Me.mskUnit = New GXNumeric.GNumeric()
  Me.GEcboRef = New GXECombo.GECombo()
  Me.Panel1 = New System.Windows.Forms.Panel()
  Me.GcboDomain = New GXCombo.GCombo()
  Me.lblNumZone = New System.Windows.Forms.Label()
  Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
  Me.mskRate = New GXNumeric.GNumeric()
  Me.lblSill = New System.Windows.Forms.Label()
  Me.lblExample = New System.Windows.Forms.Label()
  Me.lblDailyInvoicingRate = New System.Windows.Forms.Label()
  Me.cmdHelp = New System.Windows.Forms.Button()
  Me.cmdCancel = New System.Windows.Forms.Button()
  Me.cmdOK = New System.Windows.Forms.Button()
  Me.fraId = New System.Windows.Forms.GroupBox()
  Me.picMulti = New System.Windows.Forms.PictureBox()
  Me.lblSDDomain = New System.Windows.Forms.Label()
  Me.lblNum = New System.Windows.Forms.Label()
  Me.lblSDInternalRef = New System.Windows.Forms.Label()
  Me.lblDomain = New System.Windows.Forms.Label()
  Me.lblOn = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
  Me.SSTab1.SuspendLayout()
  Me._SSTab1_TabPage0.SuspendLayout()
  Me.TableLayoutPanel2.SuspendLayout()
  Me.Panel3.SuspendLayout()
  CType(Me.GcboPool1, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.GcboPool2, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.GcboPool3, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.GcboPool4, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.GcboPool5, System.ComponentModel.ISupportInitialize).BeginInit()
  Me.Panel4.SuspendLayout()
  CType(Me.mskDay1, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.mskInitDay5, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.mskDay2, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.mskInitDay4, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.mskDay3, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.mskInitDay3, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.mskDay4, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.mskInitDay2, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.mskDay5, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.mskInitDay1, System.ComponentModel.ISupportInitialize).BeginInit()
  Me.fraValidity.SuspendLayout()
  CType(Me.GEcboPeriod1, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.GEcboPeriod2, System.ComponentModel.ISupportInitialize).BeginInit()
  Me.fraDuring.SuspendLayout()
  Me.TableLayoutPanel1.SuspendLayout()
  Me.Panel2.SuspendLayout()
  CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).BeginInit()
  Me.Panel1.SuspendLayout()
  CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).BeginInit()
  Me._SSTab1_TabPage1.SuspendLayout()
  CType(Me.mskRate, System.ComponentModel.ISupportInitialize).BeginInit()
  Me.fraId.SuspendLayout()
  CType(Me.picMulti, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.lblOn, System.ComponentModel.ISupportInitialize).BeginInit()
  Me.SuspendLayout()
  '
  'SSTab1
  '
  Me.SSTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
    Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
  Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
  Me.SSTab1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
  Me.SSTab1.Location = New System.Drawing.Point(6, 65)
  Me.SSTab1.Name = "SSTab1"
  Me.SSTab1.SelectedIndex = 0
  Me.SSTab1.Size = New System.Drawing.Size(454, 359)
  Me.SSTab1.TabIndex = 6
  '
  '_SSTab1_TabPage0
  '
  Me._SSTab1_TabPage0.Controls.Add(Me.TableLayoutPanel2)
  Me._SSTab1_TabPage0.Controls.Add(Me.fraValidity)
  Me._SSTab1_TabPage0.Controls.Add(Me.fraDuring)
  Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
  Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
  Me._SSTab1_TabPage0.Size = New System.Drawing.Size(446, 333)
  Me._SSTab1_TabPage0.TabIndex = 0
  Me._SSTab1_TabPage0.Text = "1- Contrôle"
  '
  'TableLayoutPanel2
  '
  Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.TableLayoutPanel2.ColumnCount = 2
  Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
  Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 132.0!))
  Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 0, 0)
  Me.TableLayoutPanel2.Controls.Add(Me.Panel4, 1, 0)
  Me.TableLayoutPanel2.Location = New System.Drawing.Point(10, 63)
  Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
  Me.TableLayoutPanel2.RowCount = 1
  Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
  Me.TableLayoutPanel2.Size = New System.Drawing.Size(425, 169)
  Me.TableLayoutPanel2.TabIndex = 35
  '
  'Panel3
  '
  Me.Panel3.Controls.Add(Me._lblOn_0)
  Me.Panel3.Controls.Add(Me._lblOn_4)
  Me.Panel3.Controls.Add(Me.GcboPool1)
  Me.Panel3.Controls.Add(Me._lblOn_3)
  Me.Panel3.Controls.Add(Me.GcboPool2)
  Me.Panel3.Controls.Add(Me._lblOn_2)
  Me.Panel3.Controls.Add(Me.GcboPool3)
  Me.Panel3.Controls.Add(Me._lblOn_1)
  Me.Panel3.Controls.Add(Me.GcboPool4)
  Me.Panel3.Controls.Add(Me.GcboPool5)
  Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
  Me.Panel3.Location = New System.Drawing.Point(3, 3)
  Me.Panel3.Name = "Panel3"
  Me.Panel3.Size = New System.Drawing.Size(287, 163)
  Me.Panel3.TabIndex = 0
  '
  '_lblOn_0
  '
  Me._lblOn_0.AutoSize = True
  Me._lblOn_0.BackColor = System.Drawing.SystemColors.Control
  Me._lblOn_0.Cursor = System.Windows.Forms.Cursors.Default
  Me._lblOn_0.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me._lblOn_0.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblOn.SetIndex(Me._lblOn_0, CType(0, Short))
  Me._lblOn_0.Location = New System.Drawing.Point(4, 24)
  Me._lblOn_0.Name = "_lblOn_0"
  Me._lblOn_0.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lblOn_0.Size = New System.Drawing.Size(35, 16)
  Me._lblOn_0.TabIndex = 13
  Me._lblOn_0.Text = "sur :"
  '
  '_lblOn_4
  '
  Me._lblOn_4.AutoSize = True
  Me._lblOn_4.BackColor = System.Drawing.SystemColors.Control
  Me._lblOn_4.Cursor = System.Windows.Forms.Cursors.Default
  Me._lblOn_4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me._lblOn_4.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblOn.SetIndex(Me._lblOn_4, CType(4, Short))
  Me._lblOn_4.Location = New System.Drawing.Point(4, 140)
  Me._lblOn_4.Name = "_lblOn_4"
  Me._lblOn_4.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lblOn_4.Size = New System.Drawing.Size(35, 16)
  Me._lblOn_4.TabIndex = 25
  Me._lblOn_4.Text = "sur :"
  '
  'GcboPool1
  '
  Me.GcboPool1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.GcboPool1.BackColor = System.Drawing.SystemColors.Window
  Me.GcboPool1.BoundColumn = Nothing
  Me.GcboPool1.BoundText = ""
  Me.GcboPool1.DSN = Nothing
  Me.GcboPool1.FontSize = CType(10, Short)
  Me.GcboPool1.GEnabled = True
  Me.GcboPool1.ListField = Nothing
  Me.GcboPool1.Location = New System.Drawing.Point(46, 20)
  Me.GcboPool1.Mask = Nothing
  Me.GcboPool1.MaxLength = CType(0, Short)
  Me.GcboPool1.Name = "GcboPool1"
  Me.GcboPool1.SelectedIndex = -1
  Me.GcboPool1.Size = New System.Drawing.Size(237, 24)
  Me.GcboPool1.SQL = Nothing
  Me.GcboPool1.TabIndex = 14
  Me.GcboPool1.Tabul = True
  Me.GcboPool1.TextProportion = 0.16R
  Me.GcboPool1.UpperLower = False
  Me.GcboPool1.VisibleText = False
  '
  '_lblOn_3
  '
  Me._lblOn_3.AutoSize = True
  Me._lblOn_3.BackColor = System.Drawing.SystemColors.Control
  Me._lblOn_3.Cursor = System.Windows.Forms.Cursors.Default
  Me._lblOn_3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me._lblOn_3.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblOn.SetIndex(Me._lblOn_3, CType(3, Short))
  Me._lblOn_3.Location = New System.Drawing.Point(4, 111)
  Me._lblOn_3.Name = "_lblOn_3"
  Me._lblOn_3.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lblOn_3.Size = New System.Drawing.Size(35, 16)
  Me._lblOn_3.TabIndex = 22
  Me._lblOn_3.Text = "sur :"
  '
  'GcboPool2
  '
  Me.GcboPool2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.GcboPool2.BackColor = System.Drawing.SystemColors.Window
  Me.GcboPool2.BoundColumn = Nothing
  Me.GcboPool2.BoundText = ""
  Me.GcboPool2.DSN = Nothing
  Me.GcboPool2.FontSize = CType(10, Short)
  Me.GcboPool2.GEnabled = True
  Me.GcboPool2.ListField = Nothing
  Me.GcboPool2.Location = New System.Drawing.Point(46, 49)
  Me.GcboPool2.Mask = Nothing
  Me.GcboPool2.MaxLength = CType(0, Short)
  Me.GcboPool2.Name = "GcboPool2"
  Me.GcboPool2.SelectedIndex = -1
  Me.GcboPool2.Size = New System.Drawing.Size(237, 24)
  Me.GcboPool2.SQL = Nothing
  Me.GcboPool2.TabIndex = 17
  Me.GcboPool2.Tabul = True
  Me.GcboPool2.TextProportion = 0.16R
  Me.GcboPool2.UpperLower = False
  Me.GcboPool2.VisibleText = False
  '
  '_lblOn_2
  '
  Me._lblOn_2.AutoSize = True
  Me._lblOn_2.BackColor = System.Drawing.SystemColors.Control
  Me._lblOn_2.Cursor = System.Windows.Forms.Cursors.Default
  Me._lblOn_2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me._lblOn_2.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblOn.SetIndex(Me._lblOn_2, CType(2, Short))
  Me._lblOn_2.Location = New System.Drawing.Point(4, 82)
  Me._lblOn_2.Name = "_lblOn_2"
  Me._lblOn_2.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lblOn_2.Size = New System.Drawing.Size(35, 16)
  Me._lblOn_2.TabIndex = 19
  Me._lblOn_2.Text = "sur :"
  '
  'GcboPool3
  '
  Me.GcboPool3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.GcboPool3.BackColor = System.Drawing.SystemColors.Window
  Me.GcboPool3.BoundColumn = Nothing
  Me.GcboPool3.BoundText = ""
  Me.GcboPool3.DSN = Nothing
  Me.GcboPool3.FontSize = CType(10, Short)
  Me.GcboPool3.GEnabled = True
  Me.GcboPool3.ListField = Nothing
  Me.GcboPool3.Location = New System.Drawing.Point(46, 78)
  Me.GcboPool3.Mask = Nothing
  Me.GcboPool3.MaxLength = CType(0, Short)
  Me.GcboPool3.Name = "GcboPool3"
  Me.GcboPool3.SelectedIndex = -1
  Me.GcboPool3.Size = New System.Drawing.Size(237, 24)
  Me.GcboPool3.SQL = Nothing
  Me.GcboPool3.TabIndex = 20
  Me.GcboPool3.Tabul = True
  Me.GcboPool3.TextProportion = 0.16R
  Me.GcboPool3.UpperLower = False
  Me.GcboPool3.VisibleText = False
  '
  '_lblOn_1
  '
  Me._lblOn_1.AutoSize = True
  Me._lblOn_1.BackColor = System.Drawing.SystemColors.Control
  Me._lblOn_1.Cursor = System.Windows.Forms.Cursors.Default
  Me._lblOn_1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me._lblOn_1.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblOn.SetIndex(Me._lblOn_1, CType(1, Short))
  Me._lblOn_1.Location = New System.Drawing.Point(4, 53)
  Me._lblOn_1.Name = "_lblOn_1"
  Me._lblOn_1.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lblOn_1.Size = New System.Drawing.Size(35, 16)
  Me._lblOn_1.TabIndex = 16
  Me._lblOn_1.Text = "sur :"
  '
  'GcboPool4
  '
  Me.GcboPool4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.GcboPool4.BackColor = System.Drawing.SystemColors.Window
  Me.GcboPool4.BoundColumn = Nothing
  Me.GcboPool4.BoundText = ""
  Me.GcboPool4.DSN = Nothing
  Me.GcboPool4.FontSize = CType(10, Short)
  Me.GcboPool4.GEnabled = True
  Me.GcboPool4.ListField = Nothing
  Me.GcboPool4.Location = New System.Drawing.Point(46, 107)
  Me.GcboPool4.Mask = Nothing
  Me.GcboPool4.MaxLength = CType(0, Short)
  Me.GcboPool4.Name = "GcboPool4"
  Me.GcboPool4.SelectedIndex = -1
  Me.GcboPool4.Size = New System.Drawing.Size(237, 24)
  Me.GcboPool4.SQL = Nothing
  Me.GcboPool4.TabIndex = 23
  Me.GcboPool4.Tabul = True
  Me.GcboPool4.TextProportion = 0.16R
  Me.GcboPool4.UpperLower = False
  Me.GcboPool4.VisibleText = False
  '
  'GcboPool5
  '
  Me.GcboPool5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.GcboPool5.BackColor = System.Drawing.SystemColors.Window
  Me.GcboPool5.BoundColumn = Nothing
  Me.GcboPool5.BoundText = ""
  Me.GcboPool5.DSN = Nothing
  Me.GcboPool5.FontSize = CType(10, Short)
  Me.GcboPool5.GEnabled = True
  Me.GcboPool5.ListField = Nothing
  Me.GcboPool5.Location = New System.Drawing.Point(46, 136)
  Me.GcboPool5.Mask = Nothing
  Me.GcboPool5.MaxLength = CType(0, Short)
  Me.GcboPool5.Name = "GcboPool5"
  Me.GcboPool5.SelectedIndex = -1
  Me.GcboPool5.Size = New System.Drawing.Size(237, 24)
  Me.GcboPool5.SQL = Nothing
  Me.GcboPool5.TabIndex = 26
  Me.GcboPool5.Tabul = True
  Me.GcboPool5.TextProportion = 0.16R
  Me.GcboPool5.UpperLower = False
  Me.GcboPool5.VisibleText = False
  '
  'Panel4
  '
  Me.Panel4.Controls.Add(Me.lblDay)
  Me.Panel4.Controls.Add(Me.lblMaxDays)
  Me.Panel4.Controls.Add(Me.mskDay1)
  Me.Panel4.Controls.Add(Me.mskInitDay5)
  Me.Panel4.Controls.Add(Me.mskDay2)
  Me.Panel4.Controls.Add(Me.mskInitDay4)
  Me.Panel4.Controls.Add(Me.mskDay3)
  Me.Panel4.Controls.Add(Me.mskInitDay3)
  Me.Panel4.Controls.Add(Me.mskDay4)
  Me.Panel4.Controls.Add(Me.mskInitDay2)
  Me.Panel4.Controls.Add(Me.mskDay5)
  Me.Panel4.Controls.Add(Me.mskInitDay1)
  Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
  Me.Panel4.Location = New System.Drawing.Point(296, 3)
  Me.Panel4.Name = "Panel4"
  Me.Panel4.Size = New System.Drawing.Size(126, 163)
  Me.Panel4.TabIndex = 1
  '
  'lblDay
  '
  Me.lblDay.AutoSize = True
  Me.lblDay.BackColor = System.Drawing.SystemColors.Control
  Me.lblDay.Cursor = System.Windows.Forms.Cursors.Default
  Me.lblDay.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.lblDay.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblDay.Location = New System.Drawing.Point(12, 1)
  Me.lblDay.Name = "lblDay"
  Me.lblDay.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.lblDay.Size = New System.Drawing.Size(47, 16)
  Me.lblDay.TabIndex = 12
  Me.lblDay.Text = "jour(s)"
  Me.lblDay.TextAlign = System.Drawing.ContentAlignment.TopCenter
  '
  'lblMaxDays
  '
  Me.lblMaxDays.AutoSize = True
  Me.lblMaxDays.BackColor = System.Drawing.SystemColors.Control
  Me.lblMaxDays.Cursor = System.Windows.Forms.Cursors.Default
  Me.lblMaxDays.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.lblMaxDays.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblMaxDays.Location = New System.Drawing.Point(80, 1)
  Me.lblMaxDays.Name = "lblMaxDays"
  Me.lblMaxDays.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.lblMaxDays.Size = New System.Drawing.Size(32, 16)
  Me.lblMaxDays.TabIndex = 34
  Me.lblMaxDays.Text = "max"
  Me.lblMaxDays.TextAlign = System.Drawing.ContentAlignment.TopCenter
  '
  'mskDay1
  '
  Me.mskDay1.BackColor = System.Drawing.SystemColors.Window
  Me.mskDay1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.mskDay1.FontSize = CType(10, Short)
  Me.mskDay1.GAllowEmpty = True
  Me.mskDay1.GEnabled = True
  Me.mskDay1.Location = New System.Drawing.Point(68, 21)
  Me.mskDay1.Name = "mskDay1"
  Me.mskDay1.Negative = False
  Me.mskDay1.Size = New System.Drawing.Size(55, 23)
  Me.mskDay1.TabIndex = 16
  Me.mskDay1.ViewFormat = ""
  '
  'mskInitDay5
  '
  Me.mskInitDay5.BackColor = System.Drawing.SystemColors.Window
  Me.mskInitDay5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.mskInitDay5.FontSize = CType(10, Short)
  Me.mskInitDay5.GAllowEmpty = True
  Me.mskInitDay5.GEnabled = True
  Me.mskInitDay5.Location = New System.Drawing.Point(7, 137)
  Me.mskInitDay5.Name = "mskInitDay5"
  Me.mskInitDay5.Negative = False
  Me.mskInitDay5.Size = New System.Drawing.Size(55, 23)
  Me.mskInitDay5.TabIndex = 27
  Me.mskInitDay5.ViewFormat = ""
  '
  'mskDay2
  '
  Me.mskDay2.BackColor = System.Drawing.SystemColors.Window
  Me.mskDay2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.mskDay2.FontSize = CType(10, Short)
  Me.mskDay2.GAllowEmpty = True
  Me.mskDay2.GEnabled = True
  Me.mskDay2.Location = New System.Drawing.Point(68, 50)
  Me.mskDay2.Name = "mskDay2"
  Me.mskDay2.Negative = False
  Me.mskDay2.Size = New System.Drawing.Size(55, 23)
  Me.mskDay2.TabIndex = 19
  Me.mskDay2.ViewFormat = ""
  '
  'mskInitDay4
  '
  Me.mskInitDay4.BackColor = System.Drawing.SystemColors.Window
  Me.mskInitDay4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.mskInitDay4.FontSize = CType(10, Short)
  Me.mskInitDay4.GAllowEmpty = True
  Me.mskInitDay4.GEnabled = True
  Me.mskInitDay4.Location = New System.Drawing.Point(7, 108)
  Me.mskInitDay4.Name = "mskInitDay4"
  Me.mskInitDay4.Negative = False
  Me.mskInitDay4.Size = New System.Drawing.Size(55, 23)
  Me.mskInitDay4.TabIndex = 24
  Me.mskInitDay4.ViewFormat = ""
  '
  'mskDay3
  '
  Me.mskDay3.BackColor = System.Drawing.SystemColors.Window
  Me.mskDay3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.mskDay3.FontSize = CType(10, Short)
  Me.mskDay3.GAllowEmpty = True
  Me.mskDay3.GEnabled = True
  Me.mskDay3.Location = New System.Drawing.Point(68, 79)
  Me.mskDay3.Name = "mskDay3"
  Me.mskDay3.Negative = False
  Me.mskDay3.Size = New System.Drawing.Size(55, 23)
  Me.mskDay3.TabIndex = 22
  Me.mskDay3.ViewFormat = ""
  '
  'mskInitDay3
  '
  Me.mskInitDay3.BackColor = System.Drawing.SystemColors.Window
  Me.mskInitDay3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.mskInitDay3.FontSize = CType(10, Short)
  Me.mskInitDay3.GAllowEmpty = True
  Me.mskInitDay3.GEnabled = True
  Me.mskInitDay3.Location = New System.Drawing.Point(7, 79)
  Me.mskInitDay3.Name = "mskInitDay3"
  Me.mskInitDay3.Negative = False
  Me.mskInitDay3.Size = New System.Drawing.Size(55, 23)
  Me.mskInitDay3.TabIndex = 21
  Me.mskInitDay3.ViewFormat = ""
  '
  'mskDay4
  '
  Me.mskDay4.BackColor = System.Drawing.SystemColors.Window
  Me.mskDay4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.mskDay4.FontSize = CType(10, Short)
  Me.mskDay4.GAllowEmpty = True
  Me.mskDay4.GEnabled = True
  Me.mskDay4.Location = New System.Drawing.Point(68, 108)
  Me.mskDay4.Name = "mskDay4"
  Me.mskDay4.Negative = False
  Me.mskDay4.Size = New System.Drawing.Size(55, 23)
  Me.mskDay4.TabIndex = 25
  Me.mskDay4.ViewFormat = ""
  '
  'mskInitDay2
  '
  Me.mskInitDay2.BackColor = System.Drawing.SystemColors.Window
  Me.mskInitDay2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.mskInitDay2.FontSize = CType(10, Short)
  Me.mskInitDay2.GAllowEmpty = True
  Me.mskInitDay2.GEnabled = True
  Me.mskInitDay2.Location = New System.Drawing.Point(7, 50)
  Me.mskInitDay2.Name = "mskInitDay2"
  Me.mskInitDay2.Negative = False
  Me.mskInitDay2.Size = New System.Drawing.Size(55, 23)
  Me.mskInitDay2.TabIndex = 18
  Me.mskInitDay2.ViewFormat = ""
  '
  'mskDay5
  '
  Me.mskDay5.BackColor = System.Drawing.SystemColors.Window
  Me.mskDay5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.mskDay5.FontSize = CType(10, Short)
  Me.mskDay5.GAllowEmpty = True
  Me.mskDay5.GEnabled = True
  Me.mskDay5.Location = New System.Drawing.Point(68, 137)
  Me.mskDay5.Name = "mskDay5"
  Me.mskDay5.Negative = False
  Me.mskDay5.Size = New System.Drawing.Size(55, 23)
  Me.mskDay5.TabIndex = 28
  Me.mskDay5.ViewFormat = ""
  '
  'mskInitDay1
  '
  Me.mskInitDay1.BackColor = System.Drawing.SystemColors.Window
  Me.mskInitDay1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.mskInitDay1.FontSize = CType(10, Short)
  Me.mskInitDay1.GAllowEmpty = True
  Me.mskInitDay1.GEnabled = True
  Me.mskInitDay1.Location = New System.Drawing.Point(7, 21)
  Me.mskInitDay1.Name = "mskInitDay1"
  Me.mskInitDay1.Negative = False
  Me.mskInitDay1.Size = New System.Drawing.Size(55, 23)
  Me.mskInitDay1.TabIndex = 15
  Me.mskInitDay1.ViewFormat = ""
  '
  'fraValidity
  '
  Me.fraValidity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.fraValidity.BackColor = System.Drawing.SystemColors.Control
  Me.fraValidity.Controls.Add(Me.GEcboPeriod1)
  Me.fraValidity.Controls.Add(Me.GEcboPeriod2)
  Me.fraValidity.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.fraValidity.Location = New System.Drawing.Point(10, 233)
  Me.fraValidity.Name = "fraValidity"
  Me.fraValidity.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.fraValidity.Size = New System.Drawing.Size(427, 88)
  Me.fraValidity.TabIndex = 28
  Me.fraValidity.TabStop = False
  Me.fraValidity.Text = "Période de validité"
  Me.fraValidity.UseCompatibleTextRendering = True
  '
  'GEcboPeriod1
  '
  Me.GEcboPeriod1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.GEcboPeriod1.BoundText = ""
  Me.GEcboPeriod1.DatabaseName = Nothing
  Me.GEcboPeriod1.Domain = "0"
  Me.GEcboPeriod1.EmptyAllowed = False
  Me.GEcboPeriod1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.GEcboPeriod1.FontSize = 10
  Me.GEcboPeriod1.GEnabled = True
  Me.GEcboPeriod1.Language = Nothing
  Me.GEcboPeriod1.Location = New System.Drawing.Point(49, 22)
  Me.GEcboPeriod1.Name = "GEcboPeriod1"
  Me.GEcboPeriod1.Size = New System.Drawing.Size(331, 25)
  Me.GEcboPeriod1.TabIndex = 29
  '
  'GEcboPeriod2
  '
  Me.GEcboPeriod2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.GEcboPeriod2.BoundText = ""
  Me.GEcboPeriod2.DatabaseName = Nothing
  Me.GEcboPeriod2.Domain = "0"
  Me.GEcboPeriod2.EmptyAllowed = False
  Me.GEcboPeriod2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.GEcboPeriod2.FontSize = 10
  Me.GEcboPeriod2.GEnabled = True
  Me.GEcboPeriod2.Language = Nothing
  Me.GEcboPeriod2.Location = New System.Drawing.Point(49, 52)
  Me.GEcboPeriod2.Name = "GEcboPeriod2"
  Me.GEcboPeriod2.Size = New System.Drawing.Size(331, 25)
  Me.GEcboPeriod2.TabIndex = 30
  '
  'fraDuring
  '
  Me.fraDuring.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.fraDuring.BackColor = System.Drawing.SystemColors.Control
  Me.fraDuring.Controls.Add(Me.TableLayoutPanel1)
  Me.fraDuring.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.fraDuring.Location = New System.Drawing.Point(10, 2)
  Me.fraDuring.Name = "fraDuring"
  Me.fraDuring.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.fraDuring.Size = New System.Drawing.Size(427, 55)
  Me.fraDuring.TabIndex = 7
  Me.fraDuring.TabStop = False
  Me.fraDuring.Text = "Durée"
  Me.fraDuring.UseCompatibleTextRendering = True
  '
  'TableLayoutPanel1
  '
  Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.TableLayoutPanel1.ColumnCount = 2
  Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.80723!))
  Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.19277!))
  Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 0)
  Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
  Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 15)
  Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
  Me.TableLayoutPanel1.RowCount = 1
  Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
  Me.TableLayoutPanel1.Size = New System.Drawing.Size(425, 34)
  Me.TableLayoutPanel1.TabIndex = 35
  '
  'Panel2
  '
  Me.Panel2.Controls.Add(Me.mskUnit)
  Me.Panel2.Controls.Add(Me.GEcboRef)
  Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
  Me.Panel2.Location = New System.Drawing.Point(223, 3)
  Me.Panel2.Name = "Panel2"
  Me.Panel2.Size = New System.Drawing.Size(199, 28)
  Me.Panel2.TabIndex = 36
  '
  'mskUnit
  '
  Me.mskUnit.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.mskUnit.BackColor = System.Drawing.SystemColors.Window
  Me.mskUnit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.mskUnit.FontSize = CType(10, Short)
  Me.mskUnit.GAllowEmpty = False
  Me.mskUnit.GEnabled = True
  Me.mskUnit.Location = New System.Drawing.Point(4, 2)
  Me.mskUnit.Name = "mskUnit"
  Me.mskUnit.Negative = False
  Me.mskUnit.Size = New System.Drawing.Size(37, 23)
  Me.mskUnit.TabIndex = 10
  Me.mskUnit.ViewFormat = ""
  '
  'GEcboRef
  '
  Me.GEcboRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.GEcboRef.BoundText = ""
  Me.GEcboRef.DatabaseName = Nothing
  Me.GEcboRef.Domain = "0"
  Me.GEcboRef.EmptyAllowed = False
  Me.GEcboRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.GEcboRef.FontSize = 10
  Me.GEcboRef.GEnabled = True
  Me.GEcboRef.Language = Nothing
  Me.GEcboRef.Location = New System.Drawing.Point(44, 1)
  Me.GEcboRef.Name = "GEcboRef"
  Me.GEcboRef.Size = New System.Drawing.Size(151, 24)
  Me.GEcboRef.TabIndex = 11
  '
  'Panel1
  '
  Me.Panel1.Controls.Add(Me.GcboDomain)
  Me.Panel1.Controls.Add(Me.lblNumZone)
  Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
  Me.Panel1.Location = New System.Drawing.Point(3, 3)
  Me.Panel1.Name = "Panel1"
  Me.Panel1.Size = New System.Drawing.Size(214, 28)
  Me.Panel1.TabIndex = 0
  '
  'GcboDomain
  '
  Me.GcboDomain.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.GcboDomain.BackColor = System.Drawing.SystemColors.Window
  Me.GcboDomain.BoundColumn = Nothing
  Me.GcboDomain.BoundText = ""
  Me.GcboDomain.DSN = Nothing
  Me.GcboDomain.FontSize = CType(10, Short)
  Me.GcboDomain.GEnabled = True
  Me.GcboDomain.ListField = Nothing
  Me.GcboDomain.Location = New System.Drawing.Point(44, 1)
  Me.GcboDomain.Mask = Nothing
  Me.GcboDomain.MaxLength = CType(0, Short)
  Me.GcboDomain.Name = "GcboDomain"
  Me.GcboDomain.SelectedIndex = -1
  Me.GcboDomain.Size = New System.Drawing.Size(169, 24)
  Me.GcboDomain.SQL = Nothing
  Me.GcboDomain.TabIndex = 9
  Me.GcboDomain.Tabul = True
  Me.GcboDomain.TextProportion = 0.16R
  Me.GcboDomain.UpperLower = False
  Me.GcboDomain.VisibleText = False
  '
  'lblNumZone
  '
  Me.lblNumZone.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.lblNumZone.AutoSize = True
  Me.lblNumZone.BackColor = System.Drawing.SystemColors.Control
  Me.lblNumZone.Cursor = System.Windows.Forms.Cursors.Default
  Me.lblNumZone.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.lblNumZone.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblNumZone.Location = New System.Drawing.Point(2, 5)
  Me.lblNumZone.Name = "lblNumZone"
  Me.lblNumZone.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.lblNumZone.Size = New System.Drawing.Size(37, 16)
  Me.lblNumZone.TabIndex = 8
  Me.lblNumZone.Text = "Sur :"
  '
  '_SSTab1_TabPage1
  '
  Me._SSTab1_TabPage1.Controls.Add(Me.mskRate)
  Me._SSTab1_TabPage1.Controls.Add(Me.lblSill)
  Me._SSTab1_TabPage1.Controls.Add(Me.lblExample)
  Me._SSTab1_TabPage1.Controls.Add(Me.lblDailyInvoicingRate)
  Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
  Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
  Me._SSTab1_TabPage1.Size = New System.Drawing.Size(446, 333)
  Me._SSTab1_TabPage1.TabIndex = 1
  Me._SSTab1_TabPage1.Text = "2- Facturation"
  '
  'mskRate
  '
  Me.mskRate.BackColor = System.Drawing.SystemColors.Window
  Me.mskRate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.mskRate.FontSize = CType(10, Short)
  Me.mskRate.GAllowEmpty = True
  Me.mskRate.GEnabled = True
  Me.mskRate.Location = New System.Drawing.Point(194, 56)
  Me.mskRate.Name = "mskRate"
  Me.mskRate.Negative = False
  Me.mskRate.Size = New System.Drawing.Size(49, 23)
  Me.mskRate.TabIndex = 32
  Me.mskRate.ViewFormat = "#.#"
  '
  'lblSill
  '
  Me.lblSill.AutoSize = True
  Me.lblSill.BackColor = System.Drawing.SystemColors.Control
  Me.lblSill.Cursor = System.Windows.Forms.Cursors.Default
  Me.lblSill.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.lblSill.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblSill.Location = New System.Drawing.Point(257, 70)
  Me.lblSill.Name = "lblSill"
  Me.lblSill.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.lblSill.Size = New System.Drawing.Size(163, 13)
  Me.lblSill.TabIndex = 34
  Me.lblSill.Text = "(seuil mini = 0.1 / seuil maxi = 2)"
  '
  'lblExample
  '
  Me.lblExample.AutoSize = True
  Me.lblExample.BackColor = System.Drawing.SystemColors.Control
  Me.lblExample.Cursor = System.Windows.Forms.Cursors.Default
  Me.lblExample.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.lblExample.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblExample.Location = New System.Drawing.Point(276, 53)
  Me.lblExample.Name = "lblExample"
  Me.lblExample.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.lblExample.Size = New System.Drawing.Size(123, 13)
  Me.lblExample.TabIndex = 33
  Me.lblExample.Text = "exemple : 1 = 1 journée"
  '
  'lblDailyInvoicingRate
  '
  Me.lblDailyInvoicingRate.AutoSize = True
  Me.lblDailyInvoicingRate.BackColor = System.Drawing.SystemColors.Control
  Me.lblDailyInvoicingRate.Cursor = System.Windows.Forms.Cursors.Default
  Me.lblDailyInvoicingRate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.lblDailyInvoicingRate.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblDailyInvoicingRate.Location = New System.Drawing.Point(16, 59)
  Me.lblDailyInvoicingRate.Name = "lblDailyInvoicingRate"
  Me.lblDailyInvoicingRate.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.lblDailyInvoicingRate.Size = New System.Drawing.Size(182, 16)
  Me.lblDailyInvoicingRate.TabIndex = 31
  Me.lblDailyInvoicingRate.Text = "&Taux de facturation jounalier :"
  '
  'cmdHelp
  '
  Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
  Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
  Me.cmdHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
  Me.cmdHelp.Location = New System.Drawing.Point(380, 431)
  Me.cmdHelp.Name = "cmdHelp"
  Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
  Me.cmdHelp.TabIndex = 37
  Me.cmdHelp.Text = "A&ide"
  Me.cmdHelp.UseVisualStyleBackColor = True
  '
  'cmdCancel
  '
  Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
  Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
  Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
  Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
  Me.cmdCancel.Location = New System.Drawing.Point(294, 431)
  Me.cmdCancel.Name = "cmdCancel"
  Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
  Me.cmdCancel.TabIndex = 36
  Me.cmdCancel.Text = "&Annuler"
  Me.cmdCancel.UseVisualStyleBackColor = True
  '
  'cmdOK
  '
  Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
  Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
  Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
  Me.cmdOK.Location = New System.Drawing.Point(208, 431)
  Me.cmdOK.Name = "cmdOK"
  Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.cmdOK.Size = New System.Drawing.Size(80, 27)
  Me.cmdOK.TabIndex = 35
  Me.cmdOK.Text = "&OK"
  Me.cmdOK.UseVisualStyleBackColor = True
  '
  'fraId
  '
  Me.fraId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.fraId.BackColor = System.Drawing.SystemColors.Control
  Me.fraId.Controls.Add(Me.picMulti)
  Me.fraId.Controls.Add(Me.lblSDDomain)
  Me.fraId.Controls.Add(Me.lblNum)
  Me.fraId.Controls.Add(Me.lblSDInternalRef)
  Me.fraId.Controls.Add(Me.lblDomain)
  Me.fraId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.fraId.Location = New System.Drawing.Point(6, 0)
  Me.fraId.Name = "fraId"
  Me.fraId.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.fraId.Size = New System.Drawing.Size(454, 57)
  Me.fraId.TabIndex = 0
  Me.fraId.TabStop = False
  Me.fraId.Text = "Identification"
  Me.fraId.UseCompatibleTextRendering = True
  '
  'picMulti
  '
  Me.picMulti.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
  Me.picMulti.Cursor = System.Windows.Forms.Cursors.Default
  Me.picMulti.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.picMulti.ForeColor = System.Drawing.SystemColors.ControlText
  Me.picMulti.Image = CType(resources.GetObject("picMulti.Image"), System.Drawing.Image)
  Me.picMulti.Location = New System.Drawing.Point(413, 17)
  Me.picMulti.Name = "picMulti"
  Me.picMulti.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.picMulti.Size = New System.Drawing.Size(32, 32)
  Me.picMulti.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
  Me.picMulti.TabIndex = 5
  Me.picMulti.TabStop = False
  '
  'lblSDDomain
  '
  Me.lblSDDomain.AutoSize = True
  Me.lblSDDomain.BackColor = System.Drawing.SystemColors.Control
  Me.lblSDDomain.Cursor = System.Windows.Forms.Cursors.Default
  Me.lblSDDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
  Me.lblSDDomain.ForeColor = System.Drawing.Color.Navy
  Me.lblSDDomain.Location = New System.Drawing.Point(234, 25)
  Me.lblSDDomain.Name = "lblSDDomain"
  Me.lblSDDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.lblSDDomain.Size = New System.Drawing.Size(72, 16)
  Me.lblSDDomain.TabIndex = 4
  Me.lblSDDomain.Text = "SDDomain"
  '
  'lblNum
  '
  Me.lblNum.AutoSize = True
  Me.lblNum.BackColor = System.Drawing.SystemColors.Control
  Me.lblNum.Cursor = System.Windows.Forms.Cursors.Default
  Me.lblNum.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.lblNum.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblNum.Location = New System.Drawing.Point(12, 25)
  Me.lblNum.Name = "lblNum"
  Me.lblNum.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.lblNum.Size = New System.Drawing.Size(31, 16)
  Me.lblNum.TabIndex = 1
  Me.lblNum.Text = "N° :"
  '
  'lblSDInternalRef
  '
  Me.lblSDInternalRef.AutoSize = True
  Me.lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
  Me.lblSDInternalRef.Cursor = System.Windows.Forms.Cursors.Default
  Me.lblSDInternalRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
  Me.lblSDInternalRef.ForeColor = System.Drawing.Color.Navy
  Me.lblSDInternalRef.Location = New System.Drawing.Point(41, 25)
  Me.lblSDInternalRef.Name = "lblSDInternalRef"
  Me.lblSDInternalRef.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.lblSDInternalRef.Size = New System.Drawing.Size(99, 16)
  Me.lblSDInternalRef.TabIndex = 2
  Me.lblSDInternalRef.Text = "SDInternalRef"
  '
  'lblDomain
  '
  Me.lblDomain.AutoSize = True
  Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
  Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
  Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
  Me.lblDomain.Location = New System.Drawing.Point(165, 25)
  Me.lblDomain.Name = "lblDomain"
  Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.lblDomain.Size = New System.Drawing.Size(67, 16)
  Me.lblDomain.TabIndex = 3
  Me.lblDomain.Text = "Domaine :"
  '
  'frmACSkiMultiCredit
  '
  Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
  Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
  Me.BackColor = System.Drawing.SystemColors.Control
  Me.ClientSize = New System.Drawing.Size(466, 470)
  Me.Controls.Add(Me.SSTab1)
  Me.Controls.Add(Me.cmdHelp)
  Me.Controls.Add(Me.cmdCancel)
  Me.Controls.Add(Me.cmdOK)
  Me.Controls.Add(Me.fraId)
  Me.Cursor = System.Windows.Forms.Cursors.Default
  Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
  Me.Location = New System.Drawing.Point(3, 22)
  Me.MaximizeBox = False
  Me.MinimizeBox = False
  Me.MinimumSize = New System.Drawing.Size(474, 504)
  Me.Name = "frmACSkiMultiCredit"
  Me.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.ShowInTaskbar = False
  Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
  Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
  Me.Text = "Crédit temps non consécutif multi-domaines"
  Me.SSTab1.ResumeLayout(False)
  Me._SSTab1_TabPage0.ResumeLayout(False)
  Me.TableLayoutPanel2.ResumeLayout(False)
  Me.Panel3.ResumeLayout(False)
  Me.Panel3.PerformLayout()
  CType(Me.GcboPool1, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.GcboPool2, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.GcboPool3, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.GcboPool4, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.GcboPool5, System.ComponentModel.ISupportInitialize).EndInit()
  Me.Panel4.ResumeLayout(False)
  Me.Panel4.PerformLayout()
  CType(Me.mskDay1, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.mskInitDay5, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.mskDay2, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.mskInitDay4, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.mskDay3, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.mskInitDay3, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.mskDay4, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.mskInitDay2, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.mskDay5, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.mskInitDay1, System.ComponentModel.ISupportInitialize).EndInit()
  Me.fraValidity.ResumeLayout(False)
  CType(Me.GEcboPeriod1, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.GEcboPeriod2, System.ComponentModel.ISupportInitialize).EndInit()
  Me.fraDuring.ResumeLayout(False)
  Me.TableLayoutPanel1.ResumeLayout(False)
  Me.Panel2.ResumeLayout(False)
  CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).EndInit()
  Me.Panel1.ResumeLayout(False)
  Me.Panel1.PerformLayout()
  CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).EndInit()
  Me._SSTab1_TabPage1.ResumeLayout(False)
  Me._SSTab1_TabPage1.PerformLayout()
  CType(Me.mskRate, System.ComponentModel.ISupportInitialize).EndInit()
  Me.fraId.ResumeLayout(False)
  Me.fraId.PerformLayout()
  CType(Me.picMulti, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.lblOn, System.ComponentModel.ISupportInitialize).EndInit()
  Me.ResumeLayout(False)

End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents lblDay As System.Windows.Forms.Label
	Public WithEvents _lblOn_4 As System.Windows.Forms.Label
	Public WithEvents _lblOn_3 As System.Windows.Forms.Label
	Public WithEvents _lblOn_2 As System.Windows.Forms.Label
	Public WithEvents _lblOn_1 As System.Windows.Forms.Label
	Public WithEvents _lblOn_0 As System.Windows.Forms.Label
	Public WithEvents mskDay5 As GXNumeric.GNumeric
	Public WithEvents mskDay4 As GXNumeric.GNumeric
	Public WithEvents mskDay3 As GXNumeric.GNumeric
	Public WithEvents mskDay2 As GXNumeric.GNumeric
	Public WithEvents mskDay1 As GXNumeric.GNumeric
	Public WithEvents GcboPool5 As GXCombo.GCombo
	Public WithEvents GcboPool4 As GXCombo.GCombo
	Public WithEvents GcboPool3 As GXCombo.GCombo
	Public WithEvents GcboPool2 As GXCombo.GCombo
	Public WithEvents GcboPool1 As GXCombo.GCombo
	Public WithEvents GEcboPeriod1 As GXECombo.GECombo
	Public WithEvents GEcboPeriod2 As GXECombo.GECombo
	Public WithEvents fraValidity As System.Windows.Forms.GroupBox
	Public WithEvents mskUnit As GXNumeric.GNumeric
	Public WithEvents GEcboRef As GXECombo.GECombo
	Public WithEvents GcboDomain As GXCombo.GCombo
	Public WithEvents lblNumZone As System.Windows.Forms.Label
	Public WithEvents fraDuring As System.Windows.Forms.GroupBox
	Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents mskRate As GXNumeric.GNumeric
	Public WithEvents lblSill As System.Windows.Forms.Label
	Public WithEvents lblExample As System.Windows.Forms.Label
	Public WithEvents lblDailyInvoicingRate As System.Windows.Forms.Label
	Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents picMulti As System.Windows.Forms.PictureBox
	Public WithEvents lblSDDomain As System.Windows.Forms.Label
	Public WithEvents lblNum As System.Windows.Forms.Label
	Public WithEvents lblSDInternalRef As System.Windows.Forms.Label
	Public WithEvents lblDomain As System.Windows.Forms.Label
	Public WithEvents fraId As System.Windows.Forms.GroupBox
	Public WithEvents lblOn As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblMaxDays As System.Windows.Forms.Label
	Public WithEvents mskInitDay1 As GXNumeric.GNumeric
	Public WithEvents mskInitDay2 As GXNumeric.GNumeric
	Public WithEvents mskInitDay3 As GXNumeric.GNumeric
	Public WithEvents mskInitDay4 As GXNumeric.GNumeric
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents Panel4 As System.Windows.Forms.Panel
	Public WithEvents mskInitDay5 As GXNumeric.GNumeric
#End Region 
End Class

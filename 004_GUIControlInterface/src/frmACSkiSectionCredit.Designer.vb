Partial Class frmACSkiSectionCredit
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACSkiSectionCredit))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GcboSection1 = New GXCombo.GCombo()
        Me.mskCrossing1 = New GXNumeric.GNumeric()
        Me.fraValidity = New System.Windows.Forms.GroupBox()
        Me.GEcboPeriod1 = New GXECombo.GECombo()
        Me.GEcboPeriod2 = New GXECombo.GECombo()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.fraId = New System.Windows.Forms.GroupBox()
        Me.picSection = New System.Windows.Forms.PictureBox()
        Me.lblDomain = New System.Windows.Forms.Label()
        Me.lblSDInternalRef = New System.Windows.Forms.Label()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.lblSDDomain = New System.Windows.Forms.Label()
        Me.mskUnit = New GXNumeric.GNumeric()
        Me.GEcboRef = New GXECombo.GECombo()
        Me.mskCrossing2 = New GXNumeric.GNumeric()
        Me.mskCrossing3 = New GXNumeric.GNumeric()
        Me.mskCrossing4 = New GXNumeric.GNumeric()
        Me.mskCrossing5 = New GXNumeric.GNumeric()
        Me.mskCrossing6 = New GXNumeric.GNumeric()
        Me.mskCrossing7 = New GXNumeric.GNumeric()
        Me.GcboSection2 = New GXCombo.GCombo()
        Me.GcboSection3 = New GXCombo.GCombo()
        Me.GcboSection4 = New GXCombo.GCombo()
        Me.GcboSection5 = New GXCombo.GCombo()
        Me.GcboSection6 = New GXCombo.GCombo()
        Me.GcboSection7 = New GXCombo.GCombo()
        Me.lblCrossing = New System.Windows.Forms.Label()
        Me.lblSection7 = New System.Windows.Forms.Label()
        Me.lblSection6 = New System.Windows.Forms.Label()
        Me.lblSection5 = New System.Windows.Forms.Label()
        Me.lblSection4 = New System.Windows.Forms.Label()
        Me.lblSection3 = New System.Windows.Forms.Label()
        Me.lblSection2 = New System.Windows.Forms.Label()
        Me.lblSection1 = New System.Windows.Forms.Label()
        Me.lblRefUnit = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        CType(Me.GcboSection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskCrossing1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraValidity.SuspendLayout()
        CType(Me.GEcboPeriod1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GEcboPeriod2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraId.SuspendLayout()
        CType(Me.picSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskCrossing2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskCrossing3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskCrossing4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskCrossing5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskCrossing6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskCrossing7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcboSection2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcboSection3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcboSection4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcboSection5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcboSection6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcboSection7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GcboSection1
        '
        Me.GcboSection1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GcboSection1.BackColor = System.Drawing.SystemColors.Window
        Me.GcboSection1.BoundColumn = Nothing
        Me.GcboSection1.BoundText = ""
        Me.GcboSection1.DSN = Nothing
        Me.GcboSection1.FontSize = CType(10, Short)
        Me.GcboSection1.GEnabled = True
        Me.GcboSection1.ListField = Nothing
        Me.GcboSection1.Location = New System.Drawing.Point(91, 19)
        Me.GcboSection1.Mask = Nothing
        Me.GcboSection1.MaxLength = CType(0, Short)
        Me.GcboSection1.Name = "GcboSection1"
        Me.GcboSection1.SelectedIndex = -1
        Me.GcboSection1.Size = New System.Drawing.Size(251, 25)
        Me.GcboSection1.SQL = Nothing
        Me.GcboSection1.TabIndex = 11
        Me.GcboSection1.Tabul = True
        Me.GcboSection1.TextProportion = 0.16R
        Me.GcboSection1.UpperLower = True
        Me.GcboSection1.VisibleText = False
        '
        'mskCrossing1
        '
        Me.mskCrossing1.BackColor = System.Drawing.SystemColors.Window
        Me.mskCrossing1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCrossing1.FontSize = CType(10, Short)
        Me.mskCrossing1.GAllowEmpty = True
        Me.mskCrossing1.GEnabled = True
        Me.mskCrossing1.Location = New System.Drawing.Point(7, 20)
        Me.mskCrossing1.Name = "mskCrossing1"
        Me.mskCrossing1.Negative = False
        Me.mskCrossing1.Size = New System.Drawing.Size(64, 23)
        Me.mskCrossing1.TabIndex = 12
        Me.mskCrossing1.ViewFormat = ""
        '
        'fraValidity
        '
        Me.fraValidity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraValidity.BackColor = System.Drawing.SystemColors.Control
        Me.fraValidity.Controls.Add(Me.GEcboPeriod1)
        Me.fraValidity.Controls.Add(Me.GEcboPeriod2)
        Me.fraValidity.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraValidity.Location = New System.Drawing.Point(10, 341)
        Me.fraValidity.Name = "fraValidity"
        Me.fraValidity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraValidity.Size = New System.Drawing.Size(430, 88)
        Me.fraValidity.TabIndex = 31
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
        Me.GEcboPeriod1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GEcboPeriod1.FontSize = 10
        Me.GEcboPeriod1.GEnabled = True
        Me.GEcboPeriod1.Language = Nothing
        Me.GEcboPeriod1.Location = New System.Drawing.Point(94, 22)
        Me.GEcboPeriod1.Name = "GEcboPeriod1"
        Me.GEcboPeriod1.Size = New System.Drawing.Size(250, 25)
        Me.GEcboPeriod1.TabIndex = 32
        '
        'GEcboPeriod2
        '
        Me.GEcboPeriod2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GEcboPeriod2.BoundText = ""
        Me.GEcboPeriod2.DatabaseName = Nothing
        Me.GEcboPeriod2.Domain = "0"
        Me.GEcboPeriod2.EmptyAllowed = False
        Me.GEcboPeriod2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GEcboPeriod2.FontSize = 10
        Me.GEcboPeriod2.GEnabled = True
        Me.GEcboPeriod2.Language = Nothing
        Me.GEcboPeriod2.Location = New System.Drawing.Point(94, 52)
        Me.GEcboPeriod2.Name = "GEcboPeriod2"
        Me.GEcboPeriod2.Size = New System.Drawing.Size(250, 25)
        Me.GEcboPeriod2.TabIndex = 33
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(188, 439)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 27)
        Me.cmdOK.TabIndex = 34
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(274, 439)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
        Me.cmdCancel.TabIndex = 35
        Me.cmdCancel.Text = "&Annuler"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(360, 439)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
        Me.cmdHelp.TabIndex = 36
        Me.cmdHelp.Text = "A&ide"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'fraId
        '
        Me.fraId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraId.BackColor = System.Drawing.SystemColors.Control
        Me.fraId.Controls.Add(Me.picSection)
        Me.fraId.Controls.Add(Me.lblDomain)
        Me.fraId.Controls.Add(Me.lblSDInternalRef)
        Me.fraId.Controls.Add(Me.lblNum)
        Me.fraId.Controls.Add(Me.lblSDDomain)
        Me.fraId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraId.Location = New System.Drawing.Point(10, 0)
        Me.fraId.Name = "fraId"
        Me.fraId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraId.Size = New System.Drawing.Size(430, 55)
        Me.fraId.TabIndex = 0
        Me.fraId.TabStop = False
        Me.fraId.Text = "Identification"
        Me.fraId.UseCompatibleTextRendering = True
        '
        'picSection
        '
        Me.picSection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSection.Cursor = System.Windows.Forms.Cursors.Default
        Me.picSection.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picSection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picSection.Image = CType(resources.GetObject("picSection.Image"), System.Drawing.Image)
        Me.picSection.Location = New System.Drawing.Point(387, 15)
        Me.picSection.Name = "picSection"
        Me.picSection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picSection.Size = New System.Drawing.Size(32, 32)
        Me.picSection.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSection.TabIndex = 5
        Me.picSection.TabStop = False
        '
        'lblDomain
        '
        Me.lblDomain.AutoSize = True
        Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDomain.Location = New System.Drawing.Point(162, 24)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDomain.Size = New System.Drawing.Size(67, 16)
        Me.lblDomain.TabIndex = 3
        Me.lblDomain.Text = "Domaine :"
        '
        'lblSDInternalRef
        '
        Me.lblSDInternalRef.AutoSize = True
        Me.lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDInternalRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDInternalRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDInternalRef.ForeColor = System.Drawing.Color.Navy
        Me.lblSDInternalRef.Location = New System.Drawing.Point(39, 24)
        Me.lblSDInternalRef.Name = "lblSDInternalRef"
        Me.lblSDInternalRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDInternalRef.Size = New System.Drawing.Size(99, 16)
        Me.lblSDInternalRef.TabIndex = 2
        Me.lblSDInternalRef.Text = "SDInternalRef"
        '
        'lblNum
        '
        Me.lblNum.AutoSize = True
        Me.lblNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNum.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNum.Location = New System.Drawing.Point(12, 24)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum.Size = New System.Drawing.Size(31, 16)
        Me.lblNum.TabIndex = 1
        Me.lblNum.Text = "N° :"
        '
        'lblSDDomain
        '
        Me.lblSDDomain.AutoSize = True
        Me.lblSDDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDDomain.ForeColor = System.Drawing.Color.Navy
        Me.lblSDDomain.Location = New System.Drawing.Point(231, 24)
        Me.lblSDDomain.Name = "lblSDDomain"
        Me.lblSDDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDDomain.Size = New System.Drawing.Size(72, 16)
        Me.lblSDDomain.TabIndex = 4
        Me.lblSDDomain.Text = "SDDomain"
        '
        'mskUnit
        '
        Me.mskUnit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mskUnit.BackColor = System.Drawing.SystemColors.Window
        Me.mskUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskUnit.FontSize = CType(10, Short)
        Me.mskUnit.GAllowEmpty = False
        Me.mskUnit.GEnabled = True
        Me.mskUnit.Location = New System.Drawing.Point(91, 3)
        Me.mskUnit.Name = "mskUnit"
        Me.mskUnit.Negative = False
        Me.mskUnit.Size = New System.Drawing.Size(58, 23)
        Me.mskUnit.TabIndex = 7
        Me.mskUnit.ViewFormat = ""
        '
        'GEcboRef
        '
        Me.GEcboRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GEcboRef.BoundText = ""
        Me.GEcboRef.DatabaseName = Nothing
        Me.GEcboRef.Domain = "0"
        Me.GEcboRef.EmptyAllowed = False
        Me.GEcboRef.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GEcboRef.FontSize = 10
        Me.GEcboRef.GEnabled = True
        Me.GEcboRef.Language = Nothing
        Me.GEcboRef.Location = New System.Drawing.Point(154, 2)
        Me.GEcboRef.Name = "GEcboRef"
        Me.GEcboRef.Size = New System.Drawing.Size(188, 24)
        Me.GEcboRef.TabIndex = 8
        '
        'mskCrossing2
        '
        Me.mskCrossing2.BackColor = System.Drawing.SystemColors.Window
        Me.mskCrossing2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCrossing2.FontSize = CType(10, Short)
        Me.mskCrossing2.GAllowEmpty = True
        Me.mskCrossing2.GEnabled = True
        Me.mskCrossing2.Location = New System.Drawing.Point(7, 50)
        Me.mskCrossing2.Name = "mskCrossing2"
        Me.mskCrossing2.Negative = False
        Me.mskCrossing2.Size = New System.Drawing.Size(64, 23)
        Me.mskCrossing2.TabIndex = 15
        Me.mskCrossing2.ViewFormat = ""
        '
        'mskCrossing3
        '
        Me.mskCrossing3.BackColor = System.Drawing.SystemColors.Window
        Me.mskCrossing3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCrossing3.FontSize = CType(10, Short)
        Me.mskCrossing3.GAllowEmpty = True
        Me.mskCrossing3.GEnabled = True
        Me.mskCrossing3.Location = New System.Drawing.Point(7, 83)
        Me.mskCrossing3.Name = "mskCrossing3"
        Me.mskCrossing3.Negative = False
        Me.mskCrossing3.Size = New System.Drawing.Size(64, 23)
        Me.mskCrossing3.TabIndex = 18
        Me.mskCrossing3.ViewFormat = ""
        '
        'mskCrossing4
        '
        Me.mskCrossing4.BackColor = System.Drawing.SystemColors.Window
        Me.mskCrossing4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCrossing4.FontSize = CType(10, Short)
        Me.mskCrossing4.GAllowEmpty = True
        Me.mskCrossing4.GEnabled = True
        Me.mskCrossing4.Location = New System.Drawing.Point(7, 116)
        Me.mskCrossing4.Name = "mskCrossing4"
        Me.mskCrossing4.Negative = False
        Me.mskCrossing4.Size = New System.Drawing.Size(64, 23)
        Me.mskCrossing4.TabIndex = 21
        Me.mskCrossing4.ViewFormat = ""
        '
        'mskCrossing5
        '
        Me.mskCrossing5.BackColor = System.Drawing.SystemColors.Window
        Me.mskCrossing5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCrossing5.FontSize = CType(10, Short)
        Me.mskCrossing5.GAllowEmpty = True
        Me.mskCrossing5.GEnabled = True
        Me.mskCrossing5.Location = New System.Drawing.Point(7, 149)
        Me.mskCrossing5.Name = "mskCrossing5"
        Me.mskCrossing5.Negative = False
        Me.mskCrossing5.Size = New System.Drawing.Size(64, 23)
        Me.mskCrossing5.TabIndex = 24
        Me.mskCrossing5.ViewFormat = ""
        '
        'mskCrossing6
        '
        Me.mskCrossing6.BackColor = System.Drawing.SystemColors.Window
        Me.mskCrossing6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCrossing6.FontSize = CType(10, Short)
        Me.mskCrossing6.GAllowEmpty = True
        Me.mskCrossing6.GEnabled = True
        Me.mskCrossing6.Location = New System.Drawing.Point(7, 182)
        Me.mskCrossing6.Name = "mskCrossing6"
        Me.mskCrossing6.Negative = False
        Me.mskCrossing6.Size = New System.Drawing.Size(64, 23)
        Me.mskCrossing6.TabIndex = 27
        Me.mskCrossing6.ViewFormat = ""
        '
        'mskCrossing7
        '
        Me.mskCrossing7.BackColor = System.Drawing.SystemColors.Window
        Me.mskCrossing7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCrossing7.FontSize = CType(10, Short)
        Me.mskCrossing7.GAllowEmpty = True
        Me.mskCrossing7.GEnabled = True
        Me.mskCrossing7.Location = New System.Drawing.Point(7, 215)
        Me.mskCrossing7.Name = "mskCrossing7"
        Me.mskCrossing7.Negative = False
        Me.mskCrossing7.Size = New System.Drawing.Size(64, 23)
        Me.mskCrossing7.TabIndex = 30
        Me.mskCrossing7.ViewFormat = ""
        '
        'GcboSection2
        '
        Me.GcboSection2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GcboSection2.BackColor = System.Drawing.SystemColors.Window
        Me.GcboSection2.BoundColumn = Nothing
        Me.GcboSection2.BoundText = ""
        Me.GcboSection2.DSN = Nothing
        Me.GcboSection2.FontSize = CType(10, Short)
        Me.GcboSection2.GEnabled = True
        Me.GcboSection2.ListField = Nothing
        Me.GcboSection2.Location = New System.Drawing.Point(91, 50)
        Me.GcboSection2.Mask = Nothing
        Me.GcboSection2.MaxLength = CType(0, Short)
        Me.GcboSection2.Name = "GcboSection2"
        Me.GcboSection2.SelectedIndex = -1
        Me.GcboSection2.Size = New System.Drawing.Size(251, 25)
        Me.GcboSection2.SQL = Nothing
        Me.GcboSection2.TabIndex = 14
        Me.GcboSection2.Tabul = True
        Me.GcboSection2.TextProportion = 0.16R
        Me.GcboSection2.UpperLower = True
        Me.GcboSection2.VisibleText = False
        '
        'GcboSection3
        '
        Me.GcboSection3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GcboSection3.BackColor = System.Drawing.SystemColors.Window
        Me.GcboSection3.BoundColumn = Nothing
        Me.GcboSection3.BoundText = ""
        Me.GcboSection3.DSN = Nothing
        Me.GcboSection3.FontSize = CType(10, Short)
        Me.GcboSection3.GEnabled = True
        Me.GcboSection3.ListField = Nothing
        Me.GcboSection3.Location = New System.Drawing.Point(91, 83)
        Me.GcboSection3.Mask = Nothing
        Me.GcboSection3.MaxLength = CType(0, Short)
        Me.GcboSection3.Name = "GcboSection3"
        Me.GcboSection3.SelectedIndex = -1
        Me.GcboSection3.Size = New System.Drawing.Size(251, 25)
        Me.GcboSection3.SQL = Nothing
        Me.GcboSection3.TabIndex = 17
        Me.GcboSection3.Tabul = True
        Me.GcboSection3.TextProportion = 0.16R
        Me.GcboSection3.UpperLower = True
        Me.GcboSection3.VisibleText = False
        '
        'GcboSection4
        '
        Me.GcboSection4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GcboSection4.BackColor = System.Drawing.SystemColors.Window
        Me.GcboSection4.BoundColumn = Nothing
        Me.GcboSection4.BoundText = ""
        Me.GcboSection4.DSN = Nothing
        Me.GcboSection4.FontSize = CType(10, Short)
        Me.GcboSection4.GEnabled = True
        Me.GcboSection4.ListField = Nothing
        Me.GcboSection4.Location = New System.Drawing.Point(91, 116)
        Me.GcboSection4.Mask = Nothing
        Me.GcboSection4.MaxLength = CType(0, Short)
        Me.GcboSection4.Name = "GcboSection4"
        Me.GcboSection4.SelectedIndex = -1
        Me.GcboSection4.Size = New System.Drawing.Size(251, 25)
        Me.GcboSection4.SQL = Nothing
        Me.GcboSection4.TabIndex = 20
        Me.GcboSection4.Tabul = True
        Me.GcboSection4.TextProportion = 0.16R
        Me.GcboSection4.UpperLower = True
        Me.GcboSection4.VisibleText = False
        '
        'GcboSection5
        '
        Me.GcboSection5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GcboSection5.BackColor = System.Drawing.SystemColors.Window
        Me.GcboSection5.BoundColumn = Nothing
        Me.GcboSection5.BoundText = ""
        Me.GcboSection5.DSN = Nothing
        Me.GcboSection5.FontSize = CType(10, Short)
        Me.GcboSection5.GEnabled = True
        Me.GcboSection5.ListField = Nothing
        Me.GcboSection5.Location = New System.Drawing.Point(91, 149)
        Me.GcboSection5.Mask = Nothing
        Me.GcboSection5.MaxLength = CType(0, Short)
        Me.GcboSection5.Name = "GcboSection5"
        Me.GcboSection5.SelectedIndex = -1
        Me.GcboSection5.Size = New System.Drawing.Size(251, 25)
        Me.GcboSection5.SQL = Nothing
        Me.GcboSection5.TabIndex = 23
        Me.GcboSection5.Tabul = True
        Me.GcboSection5.TextProportion = 0.16R
        Me.GcboSection5.UpperLower = True
        Me.GcboSection5.VisibleText = False
        '
        'GcboSection6
        '
        Me.GcboSection6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GcboSection6.BackColor = System.Drawing.SystemColors.Window
        Me.GcboSection6.BoundColumn = Nothing
        Me.GcboSection6.BoundText = ""
        Me.GcboSection6.DSN = Nothing
        Me.GcboSection6.FontSize = CType(10, Short)
        Me.GcboSection6.GEnabled = True
        Me.GcboSection6.ListField = Nothing
        Me.GcboSection6.Location = New System.Drawing.Point(91, 182)
        Me.GcboSection6.Mask = Nothing
        Me.GcboSection6.MaxLength = CType(0, Short)
        Me.GcboSection6.Name = "GcboSection6"
        Me.GcboSection6.SelectedIndex = -1
        Me.GcboSection6.Size = New System.Drawing.Size(251, 25)
        Me.GcboSection6.SQL = Nothing
        Me.GcboSection6.TabIndex = 26
        Me.GcboSection6.Tabul = True
        Me.GcboSection6.TextProportion = 0.16R
        Me.GcboSection6.UpperLower = True
        Me.GcboSection6.VisibleText = False
        '
        'GcboSection7
        '
        Me.GcboSection7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GcboSection7.BackColor = System.Drawing.SystemColors.Window
        Me.GcboSection7.BoundColumn = Nothing
        Me.GcboSection7.BoundText = ""
        Me.GcboSection7.DSN = Nothing
        Me.GcboSection7.FontSize = CType(10, Short)
        Me.GcboSection7.GEnabled = True
        Me.GcboSection7.ListField = Nothing
        Me.GcboSection7.Location = New System.Drawing.Point(91, 215)
        Me.GcboSection7.Mask = Nothing
        Me.GcboSection7.MaxLength = CType(0, Short)
        Me.GcboSection7.Name = "GcboSection7"
        Me.GcboSection7.SelectedIndex = -1
        Me.GcboSection7.Size = New System.Drawing.Size(251, 25)
        Me.GcboSection7.SQL = Nothing
        Me.GcboSection7.TabIndex = 29
        Me.GcboSection7.Tabul = True
        Me.GcboSection7.TextProportion = 0.16R
        Me.GcboSection7.UpperLower = True
        Me.GcboSection7.VisibleText = False
        '
        'lblCrossing
        '
        Me.lblCrossing.AutoSize = True
        Me.lblCrossing.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrossing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCrossing.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrossing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrossing.Location = New System.Drawing.Point(4, 1)
        Me.lblCrossing.Name = "lblCrossing"
        Me.lblCrossing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCrossing.Size = New System.Drawing.Size(71, 16)
        Me.lblCrossing.TabIndex = 9
        Me.lblCrossing.Text = "passage(s)"
        '
        'lblSection7
        '
        Me.lblSection7.AutoSize = True
        Me.lblSection7.BackColor = System.Drawing.SystemColors.Control
        Me.lblSection7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSection7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSection7.Location = New System.Drawing.Point(4, 219)
        Me.lblSection7.Name = "lblSection7"
        Me.lblSection7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSection7.Size = New System.Drawing.Size(70, 16)
        Me.lblSection7.TabIndex = 28
        Me.lblSection7.Text = "Section 7 :"
        '
        'lblSection6
        '
        Me.lblSection6.AutoSize = True
        Me.lblSection6.BackColor = System.Drawing.SystemColors.Control
        Me.lblSection6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSection6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSection6.Location = New System.Drawing.Point(4, 186)
        Me.lblSection6.Name = "lblSection6"
        Me.lblSection6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSection6.Size = New System.Drawing.Size(70, 16)
        Me.lblSection6.TabIndex = 25
        Me.lblSection6.Text = "Section 6 :"
        '
        'lblSection5
        '
        Me.lblSection5.AutoSize = True
        Me.lblSection5.BackColor = System.Drawing.SystemColors.Control
        Me.lblSection5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSection5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSection5.Location = New System.Drawing.Point(4, 153)
        Me.lblSection5.Name = "lblSection5"
        Me.lblSection5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSection5.Size = New System.Drawing.Size(70, 16)
        Me.lblSection5.TabIndex = 22
        Me.lblSection5.Text = "Section 5 :"
        '
        'lblSection4
        '
        Me.lblSection4.AutoSize = True
        Me.lblSection4.BackColor = System.Drawing.SystemColors.Control
        Me.lblSection4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSection4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSection4.Location = New System.Drawing.Point(4, 120)
        Me.lblSection4.Name = "lblSection4"
        Me.lblSection4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSection4.Size = New System.Drawing.Size(70, 16)
        Me.lblSection4.TabIndex = 19
        Me.lblSection4.Text = "Section 4 :"
        '
        'lblSection3
        '
        Me.lblSection3.AutoSize = True
        Me.lblSection3.BackColor = System.Drawing.SystemColors.Control
        Me.lblSection3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSection3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSection3.Location = New System.Drawing.Point(4, 87)
        Me.lblSection3.Name = "lblSection3"
        Me.lblSection3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSection3.Size = New System.Drawing.Size(70, 16)
        Me.lblSection3.TabIndex = 16
        Me.lblSection3.Text = "Section 3 :"
        '
        'lblSection2
        '
        Me.lblSection2.AutoSize = True
        Me.lblSection2.BackColor = System.Drawing.SystemColors.Control
        Me.lblSection2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSection2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSection2.Location = New System.Drawing.Point(4, 54)
        Me.lblSection2.Name = "lblSection2"
        Me.lblSection2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSection2.Size = New System.Drawing.Size(70, 16)
        Me.lblSection2.TabIndex = 13
        Me.lblSection2.Text = "Section 2 :"
        '
        'lblSection1
        '
        Me.lblSection1.AutoSize = True
        Me.lblSection1.BackColor = System.Drawing.SystemColors.Control
        Me.lblSection1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSection1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSection1.Location = New System.Drawing.Point(4, 23)
        Me.lblSection1.Name = "lblSection1"
        Me.lblSection1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSection1.Size = New System.Drawing.Size(70, 16)
        Me.lblSection1.TabIndex = 10
        Me.lblSection1.Text = "Section 1 :"
        '
        'lblRefUnit
        '
        Me.lblRefUnit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRefUnit.AutoSize = True
        Me.lblRefUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefUnit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefUnit.Location = New System.Drawing.Point(3, 6)
        Me.lblRefUnit.Name = "lblRefUnit"
        Me.lblRefUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefUnit.Size = New System.Drawing.Size(88, 16)
        Me.lblRefUnit.TabIndex = 6
        Me.lblRefUnit.Text = "Expire après :"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 58)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(430, 281)
        Me.TableLayoutPanel1.TabIndex = 34
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GEcboRef)
        Me.Panel1.Controls.Add(Me.lblRefUnit)
        Me.Panel1.Controls.Add(Me.mskUnit)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(342, 28)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GcboSection1)
        Me.Panel2.Controls.Add(Me.lblSection1)
        Me.Panel2.Controls.Add(Me.lblSection2)
        Me.Panel2.Controls.Add(Me.lblSection3)
        Me.Panel2.Controls.Add(Me.lblSection4)
        Me.Panel2.Controls.Add(Me.lblSection5)
        Me.Panel2.Controls.Add(Me.GcboSection2)
        Me.Panel2.Controls.Add(Me.lblSection6)
        Me.Panel2.Controls.Add(Me.GcboSection3)
        Me.Panel2.Controls.Add(Me.lblSection7)
        Me.Panel2.Controls.Add(Me.GcboSection4)
        Me.Panel2.Controls.Add(Me.GcboSection7)
        Me.Panel2.Controls.Add(Me.GcboSection5)
        Me.Panel2.Controls.Add(Me.GcboSection6)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 37)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(342, 241)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblCrossing)
        Me.Panel3.Controls.Add(Me.mskCrossing1)
        Me.Panel3.Controls.Add(Me.mskCrossing7)
        Me.Panel3.Controls.Add(Me.mskCrossing6)
        Me.Panel3.Controls.Add(Me.mskCrossing5)
        Me.Panel3.Controls.Add(Me.mskCrossing4)
        Me.Panel3.Controls.Add(Me.mskCrossing3)
        Me.Panel3.Controls.Add(Me.mskCrossing2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(351, 37)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(76, 241)
        Me.Panel3.TabIndex = 2
        '
        'frmACSkiSectionCredit
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(450, 478)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.fraValidity)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.fraId)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(458, 512)
        Me.Name = "frmACSkiSectionCredit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crédit à passages -"
        CType(Me.GcboSection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskCrossing1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraValidity.ResumeLayout(False)
        CType(Me.GEcboPeriod1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GEcboPeriod2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraId.ResumeLayout(False)
        Me.fraId.PerformLayout()
        CType(Me.picSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskCrossing2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskCrossing3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskCrossing4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskCrossing5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskCrossing6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskCrossing7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcboSection2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcboSection3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcboSection4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcboSection5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcboSection6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcboSection7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents GcboSection1 As GXCombo.GCombo
    Public WithEvents mskCrossing1 As GXNumeric.GNumeric
    Public WithEvents GEcboPeriod1 As GXECombo.GECombo
    Public WithEvents GEcboPeriod2 As GXECombo.GECombo
    Public WithEvents fraValidity As System.Windows.Forms.GroupBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents picSection As System.Windows.Forms.PictureBox
    Public WithEvents lblDomain As System.Windows.Forms.Label
    Public WithEvents lblSDInternalRef As System.Windows.Forms.Label
    Public WithEvents lblNum As System.Windows.Forms.Label
    Public WithEvents lblSDDomain As System.Windows.Forms.Label
    Public WithEvents fraId As System.Windows.Forms.GroupBox
    Public WithEvents mskUnit As GXNumeric.GNumeric
    Public WithEvents GEcboRef As GXECombo.GECombo
    Public WithEvents mskCrossing2 As GXNumeric.GNumeric
    Public WithEvents mskCrossing3 As GXNumeric.GNumeric
    Public WithEvents mskCrossing4 As GXNumeric.GNumeric
    Public WithEvents mskCrossing5 As GXNumeric.GNumeric
    Public WithEvents mskCrossing6 As GXNumeric.GNumeric
    Public WithEvents mskCrossing7 As GXNumeric.GNumeric
    Public WithEvents GcboSection2 As GXCombo.GCombo
    Public WithEvents GcboSection3 As GXCombo.GCombo
    Public WithEvents GcboSection4 As GXCombo.GCombo
    Public WithEvents GcboSection5 As GXCombo.GCombo
    Public WithEvents GcboSection6 As GXCombo.GCombo
    Public WithEvents GcboSection7 As GXCombo.GCombo
    Public WithEvents lblCrossing As System.Windows.Forms.Label
    Public WithEvents lblSection7 As System.Windows.Forms.Label
    Public WithEvents lblSection6 As System.Windows.Forms.Label
    Public WithEvents lblSection5 As System.Windows.Forms.Label
    Public WithEvents lblSection4 As System.Windows.Forms.Label
    Public WithEvents lblSection3 As System.Windows.Forms.Label
    Public WithEvents lblSection2 As System.Windows.Forms.Label
    Public WithEvents lblSection1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Public WithEvents lblRefUnit As System.Windows.Forms.Label
#End Region
End Class

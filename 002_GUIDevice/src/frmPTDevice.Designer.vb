<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPTDevice
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents chkAutomatic As System.Windows.Forms.CheckBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents chkQuestion As System.Windows.Forms.CheckBox
	Public WithEvents cmdRemove As System.Windows.Forms.Button
	Public WithEvents cmdAdd As System.Windows.Forms.Button
	Public WithEvents cmbSerialPort As System.Windows.Forms.ComboBox
	Public WithEvents chkWait As System.Windows.Forms.CheckBox
	Public WithEvents lblAutomatic As System.Windows.Forms.Label
	Public WithEvents lblType As System.Windows.Forms.Label
	Public WithEvents fraAutomatic As System.Windows.Forms.GroupBox
	Friend WithEvents cmbPTType As System.Windows.Forms.ComboBox
	Friend WithEvents fraCommChannel As System.Windows.Forms.GroupBox
	Friend WithEvents optIPComm As System.Windows.Forms.RadioButton
	Friend WithEvents optSerialComm As System.Windows.Forms.RadioButton
	Friend WithEvents txtIPComm As System.Windows.Forms.TextBox
	Friend WithEvents txtOtherComm As System.Windows.Forms.TextBox
	Friend WithEvents optOtherComm As System.Windows.Forms.RadioButton
	Friend WithEvents lblIPPort As System.Windows.Forms.Label
	Friend WithEvents updIPPort As System.Windows.Forms.NumericUpDown
	Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
	Friend WithEvents Panel1 As Panel
	Friend WithEvents Panel2 As Panel
	Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
	Friend WithEvents cmdTestDebit As Button
	Friend WithEvents tdbgPayment As C1.Win.C1TrueDBGrid.C1TrueDBGrid

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPTDevice))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdHelp = New System.Windows.Forms.Button()
		Me.Picture1 = New System.Windows.Forms.PictureBox()
		Me.chkAutomatic = New System.Windows.Forms.CheckBox()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.fraAutomatic = New System.Windows.Forms.GroupBox()
		Me.cmdTestDebit = New System.Windows.Forms.Button()
		Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
		Me.tdbgPayment = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
		Me.cmdAdd = New System.Windows.Forms.Button()
		Me.cmdRemove = New System.Windows.Forms.Button()
		Me.fraCommChannel = New System.Windows.Forms.GroupBox()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.txtIPComm = New System.Windows.Forms.TextBox()
		Me.optIPComm = New System.Windows.Forms.RadioButton()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.updIPPort = New System.Windows.Forms.NumericUpDown()
		Me.lblIPPort = New System.Windows.Forms.Label()
		Me.txtOtherComm = New System.Windows.Forms.TextBox()
		Me.optOtherComm = New System.Windows.Forms.RadioButton()
		Me.optSerialComm = New System.Windows.Forms.RadioButton()
		Me.cmbSerialPort = New System.Windows.Forms.ComboBox()
		Me.cmbPTType = New System.Windows.Forms.ComboBox()
		Me.chkQuestion = New System.Windows.Forms.CheckBox()
		Me.chkWait = New System.Windows.Forms.CheckBox()
		Me.lblAutomatic = New System.Windows.Forms.Label()
		Me.lblType = New System.Windows.Forms.Label()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraAutomatic.SuspendLayout()
		Me.TableLayoutPanel2.SuspendLayout()
		CType(Me.tdbgPayment, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraCommChannel.SuspendLayout()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.Panel2.SuspendLayout()
		CType(Me.updIPPort, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdHelp
		'
		Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHelp.Location = New System.Drawing.Point(546, 407)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
		Me.cmdHelp.TabIndex = 4
		Me.cmdHelp.Text = "cmdHelp"
		Me.cmdHelp.UseVisualStyleBackColor = True
		'
		'Picture1
		'
		Me.Picture1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
		Me.Picture1.Location = New System.Drawing.Point(565, 27)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture1.Size = New System.Drawing.Size(32, 32)
		Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.Picture1.TabIndex = 13
		Me.Picture1.TabStop = False
		'
		'chkAutomatic
		'
		Me.chkAutomatic.BackColor = System.Drawing.SystemColors.Control
		Me.chkAutomatic.Checked = True
		Me.chkAutomatic.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAutomatic.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAutomatic.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAutomatic.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAutomatic.Location = New System.Drawing.Point(27, 12)
		Me.chkAutomatic.Name = "chkAutomatic"
		Me.chkAutomatic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAutomatic.Size = New System.Drawing.Size(18, 18)
		Me.chkAutomatic.TabIndex = 1
		Me.chkAutomatic.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(374, 409)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(80, 27)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "cmdOK"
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
		Me.cmdCancel.Location = New System.Drawing.Point(460, 407)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "cmdCancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'fraAutomatic
		'
		Me.fraAutomatic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.fraAutomatic.BackColor = System.Drawing.SystemColors.Control
		Me.fraAutomatic.Controls.Add(Me.cmdTestDebit)
		Me.fraAutomatic.Controls.Add(Me.TableLayoutPanel2)
		Me.fraAutomatic.Controls.Add(Me.fraCommChannel)
		Me.fraAutomatic.Controls.Add(Me.cmbPTType)
		Me.fraAutomatic.Controls.Add(Me.Picture1)
		Me.fraAutomatic.Controls.Add(Me.chkQuestion)
		Me.fraAutomatic.Controls.Add(Me.chkWait)
		Me.fraAutomatic.Controls.Add(Me.lblAutomatic)
		Me.fraAutomatic.Controls.Add(Me.lblType)
		Me.fraAutomatic.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraAutomatic.Location = New System.Drawing.Point(12, 12)
		Me.fraAutomatic.Name = "fraAutomatic"
		Me.fraAutomatic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraAutomatic.Size = New System.Drawing.Size(614, 385)
		Me.fraAutomatic.TabIndex = 0
		Me.fraAutomatic.TabStop = False
		Me.fraAutomatic.UseCompatibleTextRendering = True
		'
		'cmdTestDebit
		'
		Me.cmdTestDebit.Location = New System.Drawing.Point(422, 160)
		Me.cmdTestDebit.Name = "cmdTestDebit"
		Me.cmdTestDebit.Size = New System.Drawing.Size(172, 27)
		Me.cmdTestDebit.TabIndex = 15
		Me.cmdTestDebit.Text = "Test Debit"
		Me.cmdTestDebit.UseVisualStyleBackColor = True
		'
		'TableLayoutPanel2
		'
		Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel2.ColumnCount = 2
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
		Me.TableLayoutPanel2.Controls.Add(Me.tdbgPayment, 0, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.cmdAdd, 1, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.cmdRemove, 1, 1)
		Me.TableLayoutPanel2.Location = New System.Drawing.Point(19, 256)
		Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
		Me.TableLayoutPanel2.RowCount = 2
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel2.Size = New System.Drawing.Size(578, 114)
		Me.TableLayoutPanel2.TabIndex = 14
		'
		'tdbgPayment
		'
		Me.tdbgPayment.AllowColMove = False
		Me.tdbgPayment.AllowColSelect = False
		Me.tdbgPayment.AllowRowSelect = False
		Me.tdbgPayment.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		Me.tdbgPayment.AllowSort = False
		Me.tdbgPayment.CaptionHeight = 19
		Me.tdbgPayment.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tdbgPayment.ExtendRightColumn = True
		Me.tdbgPayment.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tdbgPayment.GroupByCaption = "Drag a column header here to group by that column"
		Me.tdbgPayment.Images.Add(CType(resources.GetObject("tdbgPayment.Images"), System.Drawing.Image))
		Me.tdbgPayment.Location = New System.Drawing.Point(3, 3)
		Me.tdbgPayment.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.FloatingEditor
		Me.tdbgPayment.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
		Me.tdbgPayment.Name = "tdbgPayment"
		Me.tdbgPayment.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.tdbgPayment.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.tdbgPayment.PreviewInfo.ZoomFactor = 75.0R
		Me.tdbgPayment.PrintInfo.PageSettings = CType(resources.GetObject("tdbgPayment.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.tdbgPayment.RecordSelectors = False
		Me.tdbgPayment.RowHeight = 15
		Me.TableLayoutPanel2.SetRowSpan(Me.tdbgPayment, 2)
		Me.tdbgPayment.Size = New System.Drawing.Size(492, 108)
		Me.tdbgPayment.TabIndex = 6
		Me.tdbgPayment.Text = "C1TrueDBGrid1"
		Me.tdbgPayment.PropBag = resources.GetString("tdbgPayment.PropBag")
		'
		'cmdAdd
		'
		Me.cmdAdd.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAdd.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAdd.Location = New System.Drawing.Point(501, 27)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAdd.Size = New System.Drawing.Size(74, 27)
		Me.cmdAdd.TabIndex = 7
		Me.cmdAdd.Text = "Add"
		Me.cmdAdd.UseVisualStyleBackColor = True
		'
		'cmdRemove
		'
		Me.cmdRemove.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.cmdRemove.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRemove.Enabled = False
		Me.cmdRemove.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRemove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRemove.Location = New System.Drawing.Point(501, 60)
		Me.cmdRemove.Name = "cmdRemove"
		Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRemove.Size = New System.Drawing.Size(74, 27)
		Me.cmdRemove.TabIndex = 8
		Me.cmdRemove.Text = "Remove"
		Me.cmdRemove.UseVisualStyleBackColor = True
		'
		'fraCommChannel
		'
		Me.fraCommChannel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.fraCommChannel.Controls.Add(Me.TableLayoutPanel1)
		Me.fraCommChannel.Controls.Add(Me.txtOtherComm)
		Me.fraCommChannel.Controls.Add(Me.optOtherComm)
		Me.fraCommChannel.Controls.Add(Me.optSerialComm)
		Me.fraCommChannel.Controls.Add(Me.cmbSerialPort)
		Me.fraCommChannel.Location = New System.Drawing.Point(23, 65)
		Me.fraCommChannel.Name = "fraCommChannel"
		Me.fraCommChannel.Size = New System.Drawing.Size(381, 122)
		Me.fraCommChannel.TabIndex = 3
		Me.fraCommChannel.TabStop = False
		Me.fraCommChannel.Text = "fraCommChannel"
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel1.ColumnCount = 2
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 0)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(5, 47)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 1
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(372, 32)
		Me.TableLayoutPanel1.TabIndex = 14
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.txtIPComm)
		Me.Panel1.Controls.Add(Me.optIPComm)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel1.Location = New System.Drawing.Point(3, 3)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(216, 26)
		Me.Panel1.TabIndex = 0
		'
		'txtIPComm
		'
		Me.txtIPComm.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtIPComm.Location = New System.Drawing.Point(118, 1)
		Me.txtIPComm.MaxLength = 15
		Me.txtIPComm.Name = "txtIPComm"
		Me.txtIPComm.Size = New System.Drawing.Size(93, 23)
		Me.txtIPComm.TabIndex = 3
		'
		'optIPComm
		'
		Me.optIPComm.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.optIPComm.AutoSize = True
		Me.optIPComm.Location = New System.Drawing.Point(4, 2)
		Me.optIPComm.Name = "optIPComm"
		Me.optIPComm.Size = New System.Drawing.Size(82, 20)
		Me.optIPComm.TabIndex = 2
		Me.optIPComm.TabStop = True
		Me.optIPComm.Text = "IpAddress"
		Me.optIPComm.UseVisualStyleBackColor = True
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.updIPPort)
		Me.Panel2.Controls.Add(Me.lblIPPort)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel2.Location = New System.Drawing.Point(225, 3)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(144, 26)
		Me.Panel2.TabIndex = 1
		'
		'updIPPort
		'
		Me.updIPPort.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.updIPPort.Location = New System.Drawing.Point(68, 1)
		Me.updIPPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
		Me.updIPPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.updIPPort.Name = "updIPPort"
		Me.updIPPort.Size = New System.Drawing.Size(72, 23)
		Me.updIPPort.TabIndex = 5
		Me.updIPPort.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'lblIPPort
		'
		Me.lblIPPort.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblIPPort.AutoSize = True
		Me.lblIPPort.Location = New System.Drawing.Point(7, 4)
		Me.lblIPPort.Name = "lblIPPort"
		Me.lblIPPort.Size = New System.Drawing.Size(54, 16)
		Me.lblIPPort.TabIndex = 4
		Me.lblIPPort.Text = "lblIPPort"
		'
		'txtOtherComm
		'
		Me.txtOtherComm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtOtherComm.Location = New System.Drawing.Point(126, 82)
		Me.txtOtherComm.Name = "txtOtherComm"
		Me.txtOtherComm.Size = New System.Drawing.Size(93, 23)
		Me.txtOtherComm.TabIndex = 7
		'
		'optOtherComm
		'
		Me.optOtherComm.AutoSize = True
		Me.optOtherComm.Location = New System.Drawing.Point(12, 83)
		Me.optOtherComm.Name = "optOtherComm"
		Me.optOtherComm.Size = New System.Drawing.Size(94, 20)
		Me.optOtherComm.TabIndex = 6
		Me.optOtherComm.TabStop = True
		Me.optOtherComm.Text = "OtherComm"
		Me.optOtherComm.UseVisualStyleBackColor = True
		'
		'optSerialComm
		'
		Me.optSerialComm.AutoSize = True
		Me.optSerialComm.Location = New System.Drawing.Point(12, 23)
		Me.optSerialComm.Name = "optSerialComm"
		Me.optSerialComm.Size = New System.Drawing.Size(58, 20)
		Me.optSerialComm.TabIndex = 0
		Me.optSerialComm.TabStop = True
		Me.optSerialComm.Text = "Serial"
		Me.optSerialComm.UseVisualStyleBackColor = True
		'
		'cmbSerialPort
		'
		Me.cmbSerialPort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbSerialPort.BackColor = System.Drawing.SystemColors.Window
		Me.cmbSerialPort.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbSerialPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSerialPort.Font = New System.Drawing.Font("Courier New", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbSerialPort.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbSerialPort.Location = New System.Drawing.Point(126, 22)
		Me.cmbSerialPort.Name = "cmbSerialPort"
		Me.cmbSerialPort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbSerialPort.Size = New System.Drawing.Size(93, 25)
		Me.cmbSerialPort.TabIndex = 1
		'
		'cmbPTType
		'
		Me.cmbPTType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbPTType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPTType.FormattingEnabled = True
		Me.cmbPTType.Location = New System.Drawing.Point(84, 31)
		Me.cmbPTType.Name = "cmbPTType"
		Me.cmbPTType.Size = New System.Drawing.Size(465, 24)
		Me.cmbPTType.TabIndex = 2
		'
		'chkQuestion
		'
		Me.chkQuestion.AutoSize = True
		Me.chkQuestion.BackColor = System.Drawing.SystemColors.Control
		Me.chkQuestion.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkQuestion.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkQuestion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkQuestion.Location = New System.Drawing.Point(22, 230)
		Me.chkQuestion.Name = "chkQuestion"
		Me.chkQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkQuestion.Size = New System.Drawing.Size(95, 20)
		Me.chkQuestion.TabIndex = 5
		Me.chkQuestion.Text = "chkQuestion"
		Me.chkQuestion.UseVisualStyleBackColor = False
		'
		'chkWait
		'
		Me.chkWait.AutoSize = True
		Me.chkWait.BackColor = System.Drawing.SystemColors.Control
		Me.chkWait.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkWait.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkWait.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkWait.Location = New System.Drawing.Point(22, 204)
		Me.chkWait.Name = "chkWait"
		Me.chkWait.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkWait.Size = New System.Drawing.Size(71, 20)
		Me.chkWait.TabIndex = 4
		Me.chkWait.Text = "chkWait"
		Me.chkWait.UseVisualStyleBackColor = False
		'
		'lblAutomatic
		'
		Me.lblAutomatic.AutoSize = True
		Me.lblAutomatic.BackColor = System.Drawing.SystemColors.Control
		Me.lblAutomatic.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAutomatic.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAutomatic.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAutomatic.Location = New System.Drawing.Point(34, 0)
		Me.lblAutomatic.Name = "lblAutomatic"
		Me.lblAutomatic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAutomatic.Size = New System.Drawing.Size(124, 16)
		Me.lblAutomatic.TabIndex = 0
		Me.lblAutomatic.Text = "TPE / LEC Automatic"
		'
		'lblType
		'
		Me.lblType.AutoSize = True
		Me.lblType.BackColor = System.Drawing.SystemColors.Control
		Me.lblType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblType.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblType.Location = New System.Drawing.Point(20, 34)
		Me.lblType.Name = "lblType"
		Me.lblType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblType.Size = New System.Drawing.Size(57, 16)
		Me.lblType.TabIndex = 1
		Me.lblType.Text = "lblType :"
		'
		'frmPTDevice
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(636, 446)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.chkAutomatic)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.fraAutomatic)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(181, 113)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(644, 480)
		Me.Name = "frmPTDevice"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "frmPTDevice"
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraAutomatic.ResumeLayout(False)
		Me.fraAutomatic.PerformLayout()
		Me.TableLayoutPanel2.ResumeLayout(False)
		CType(Me.tdbgPayment, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraCommChannel.ResumeLayout(False)
		Me.fraCommChannel.PerformLayout()
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		CType(Me.updIPPort, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class

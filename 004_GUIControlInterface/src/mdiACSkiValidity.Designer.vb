Option Strict Off
Option Explicit On
Partial Class mdiACSkiValidity
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

        '-> Set the MDI parent of the form.
        Me.MdiParent = GGlobal.MDIMainWindow

        '-> Perform other initializations.
        Form_Initialize_Renamed()

    End Sub

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents chkReload As System.Windows.Forms.CheckBox
    Public WithEvents chkTempo As System.Windows.Forms.CheckBox
    Public WithEvents chkMorning As System.Windows.Forms.CheckBox
    Public WithEvents chkAfternoon As System.Windows.Forms.CheckBox
    Public WithEvents chkEvening As System.Windows.Forms.CheckBox
    Public WithEvents fraHourPeriod As System.Windows.Forms.GroupBox
    Public WithEvents chkDeposit As System.Windows.Forms.CheckBox
    Public WithEvents cmdLawControl As System.Windows.Forms.Button
	Public WithEvents picValidity As System.Windows.Forms.PictureBox
	Public WithEvents lblSDLawControl As System.Windows.Forms.Label
    Public WithEvents lblLawControl As System.Windows.Forms.Label
    Public WithEvents lblSDInternalRef As System.Windows.Forms.Label
    Public WithEvents lblNum As System.Windows.Forms.Label
    Public WithEvents lblDomain As System.Windows.Forms.Label
    Public WithEvents lblSDDomain As System.Windows.Forms.Label
    Public WithEvents fraId As System.Windows.Forms.GroupBox
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents mskSDLeftCode As GXMask.GMask
    Public WithEvents mskSDLabel As GXMask.GMask
    Public WithEvents mskSDCode As GXMask.GMask
    Public WithEvents lblCode As System.Windows.Forms.Label
    Public WithEvents lblLeftCode As System.Windows.Forms.Label
    Public WithEvents lblLabel As System.Windows.Forms.Label
    Public WithEvents lblShortCode As System.Windows.Forms.Label
    Public WithEvents mskSDCodeBis As GXMask.GMask
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiACSkiValidity))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkReload = New System.Windows.Forms.CheckBox
        Me.chkTempo = New System.Windows.Forms.CheckBox
        Me.fraHourPeriod = New System.Windows.Forms.GroupBox
        Me.chkMorning = New System.Windows.Forms.CheckBox
        Me.chkAfternoon = New System.Windows.Forms.CheckBox
        Me.chkEvening = New System.Windows.Forms.CheckBox
        Me.chkDeposit = New System.Windows.Forms.CheckBox
        Me.cmdLawControl = New System.Windows.Forms.Button
        Me.fraId = New System.Windows.Forms.GroupBox
        Me.picValidity = New System.Windows.Forms.PictureBox
        Me.lblSDLawControl = New System.Windows.Forms.Label
        Me.lblLawControl = New System.Windows.Forms.Label
        Me.lblSDInternalRef = New System.Windows.Forms.Label
        Me.lblNum = New System.Windows.Forms.Label
        Me.lblDomain = New System.Windows.Forms.Label
        Me.lblSDDomain = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.mskSDLeftCode = New GXMask.GMask
        Me.mskSDLabel = New GXMask.GMask
        Me.mskSDCode = New GXMask.GMask
        Me.lblCode = New System.Windows.Forms.Label
        Me.lblLeftCode = New System.Windows.Forms.Label
        Me.lblLabel = New System.Windows.Forms.Label
        Me.mskSDCodeBis = New GXMask.GMask
        Me.lblShortCode = New System.Windows.Forms.Label
        Me.fraHourPeriod.SuspendLayout()
        Me.fraId.SuspendLayout()
        CType(Me.picValidity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskSDLeftCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskSDLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskSDCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskSDCodeBis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkReload
        '
        Me.chkReload.AutoSize = True
        Me.chkReload.BackColor = System.Drawing.SystemColors.Control
        Me.chkReload.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReload.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReload.Location = New System.Drawing.Point(308, 170)
        Me.chkReload.Name = "chkReload"
        Me.chkReload.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReload.Size = New System.Drawing.Size(110, 20)
        Me.chkReload.TabIndex = 7
        Me.chkReload.Text = "Rechargement"
        Me.chkReload.UseVisualStyleBackColor = False
        '
        'chkTempo
        '
        Me.chkTempo.AutoSize = True
        Me.chkTempo.BackColor = System.Drawing.SystemColors.Control
        Me.chkTempo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTempo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTempo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTempo.Location = New System.Drawing.Point(381, 305)
        Me.chkTempo.Name = "chkTempo"
        Me.chkTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTempo.Size = New System.Drawing.Size(109, 20)
        Me.chkTempo.TabIndex = 13
        Me.chkTempo.Text = "Temporisation"
        Me.chkTempo.UseVisualStyleBackColor = False
        '
        'fraHourPeriod
        '
        Me.fraHourPeriod.BackColor = System.Drawing.SystemColors.Control
        Me.fraHourPeriod.Controls.Add(Me.chkMorning)
        Me.fraHourPeriod.Controls.Add(Me.chkAfternoon)
        Me.fraHourPeriod.Controls.Add(Me.chkEvening)
        Me.fraHourPeriod.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraHourPeriod.Location = New System.Drawing.Point(213, 241)
        Me.fraHourPeriod.Name = "fraHourPeriod"
        Me.fraHourPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraHourPeriod.Size = New System.Drawing.Size(361, 55)
        Me.fraHourPeriod.TabIndex = 11
        Me.fraHourPeriod.TabStop = False
        Me.fraHourPeriod.Text = "Période horaire"
        Me.fraHourPeriod.UseCompatibleTextRendering = True
        '
        'chkMorning
        '
        Me.chkMorning.BackColor = System.Drawing.SystemColors.Control
        Me.chkMorning.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMorning.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMorning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMorning.Location = New System.Drawing.Point(21, 21)
        Me.chkMorning.Name = "chkMorning"
        Me.chkMorning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMorning.Size = New System.Drawing.Size(79, 22)
        Me.chkMorning.TabIndex = 0
        Me.chkMorning.Text = "Matinée"
        Me.chkMorning.UseVisualStyleBackColor = False
        '
        'chkAfternoon
        '
        Me.chkAfternoon.BackColor = System.Drawing.SystemColors.Control
        Me.chkAfternoon.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAfternoon.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAfternoon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAfternoon.Location = New System.Drawing.Point(126, 21)
        Me.chkAfternoon.Name = "chkAfternoon"
        Me.chkAfternoon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAfternoon.Size = New System.Drawing.Size(100, 22)
        Me.chkAfternoon.TabIndex = 1
        Me.chkAfternoon.Text = "Après-midi"
        Me.chkAfternoon.UseVisualStyleBackColor = False
        '
        'chkEvening
        '
        Me.chkEvening.BackColor = System.Drawing.SystemColors.Control
        Me.chkEvening.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEvening.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEvening.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEvening.Location = New System.Drawing.Point(261, 21)
        Me.chkEvening.Name = "chkEvening"
        Me.chkEvening.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEvening.Size = New System.Drawing.Size(82, 22)
        Me.chkEvening.TabIndex = 2
        Me.chkEvening.Text = "Soirée"
        Me.chkEvening.UseVisualStyleBackColor = False
        '
        'chkDeposit
        '
        Me.chkDeposit.AutoSize = True
        Me.chkDeposit.BackColor = System.Drawing.SystemColors.Control
        Me.chkDeposit.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDeposit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeposit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDeposit.Location = New System.Drawing.Point(213, 305)
        Me.chkDeposit.Name = "chkDeposit"
        Me.chkDeposit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDeposit.Size = New System.Drawing.Size(110, 20)
        Me.chkDeposit.TabIndex = 12
        Me.chkDeposit.Text = "Dépôt autorisé"
        Me.chkDeposit.UseVisualStyleBackColor = False
        '
        'cmdLawControl
        '
        Me.cmdLawControl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLawControl.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLawControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLawControl.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLawControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLawControl.Location = New System.Drawing.Point(440, 96)
        Me.cmdLawControl.Name = "cmdLawControl"
        Me.cmdLawControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLawControl.Size = New System.Drawing.Size(133, 40)
        Me.cmdLawControl.TabIndex = 8
        Me.cmdLawControl.Text = "Paramètres loi de contrôle"
        Me.cmdLawControl.UseVisualStyleBackColor = True
        '
        'fraId
        '
        Me.fraId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraId.BackColor = System.Drawing.SystemColors.Control
        Me.fraId.Controls.Add(Me.picValidity)
        Me.fraId.Controls.Add(Me.lblSDLawControl)
        Me.fraId.Controls.Add(Me.lblLawControl)
        Me.fraId.Controls.Add(Me.lblSDInternalRef)
        Me.fraId.Controls.Add(Me.lblNum)
        Me.fraId.Controls.Add(Me.lblDomain)
        Me.fraId.Controls.Add(Me.lblSDDomain)
        Me.fraId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraId.Location = New System.Drawing.Point(9, 0)
        Me.fraId.Name = "fraId"
        Me.fraId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraId.Size = New System.Drawing.Size(589, 76)
        Me.fraId.TabIndex = 0
        Me.fraId.TabStop = False
        Me.fraId.Text = "Identification"
        Me.fraId.UseCompatibleTextRendering = True
        '
        'picValidity
        '
        Me.picValidity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picValidity.BackColor = System.Drawing.SystemColors.Control
        Me.picValidity.Cursor = System.Windows.Forms.Cursors.Default
        Me.picValidity.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picValidity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picValidity.Image = CType(resources.GetObject("picValidity.Image"), System.Drawing.Image)
        Me.picValidity.Location = New System.Drawing.Point(551, 25)
        Me.picValidity.Name = "picValidity"
        Me.picValidity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picValidity.Size = New System.Drawing.Size(31, 31)
        Me.picValidity.TabIndex = 7
        Me.picValidity.TabStop = False
        '
        'lblSDLawControl
        '
        Me.lblSDLawControl.AutoSize = True
        Me.lblSDLawControl.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDLawControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDLawControl.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDLawControl.ForeColor = System.Drawing.Color.Navy
        Me.lblSDLawControl.Location = New System.Drawing.Point(186, 48)
        Me.lblSDLawControl.Name = "lblSDLawControl"
        Me.lblSDLawControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDLawControl.Size = New System.Drawing.Size(98, 16)
        Me.lblSDLawControl.TabIndex = 5
        Me.lblSDLawControl.Text = "SDLawControl"
        '
        'lblLawControl
        '
        Me.lblLawControl.AutoSize = True
        Me.lblLawControl.BackColor = System.Drawing.SystemColors.Control
        Me.lblLawControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLawControl.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLawControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLawControl.Location = New System.Drawing.Point(16, 48)
        Me.lblLawControl.Name = "lblLawControl"
        Me.lblLawControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLawControl.Size = New System.Drawing.Size(101, 16)
        Me.lblLawControl.TabIndex = 4
        Me.lblLawControl.Text = "Loi de contrôle :"
        '
        'lblSDInternalRef
        '
        Me.lblSDInternalRef.AutoSize = True
        Me.lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDInternalRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDInternalRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDInternalRef.ForeColor = System.Drawing.Color.Navy
        Me.lblSDInternalRef.Location = New System.Drawing.Point(296, 24)
        Me.lblSDInternalRef.Name = "lblSDInternalRef"
        Me.lblSDInternalRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDInternalRef.Size = New System.Drawing.Size(99, 16)
        Me.lblSDInternalRef.TabIndex = 3
        Me.lblSDInternalRef.Text = "SDInternalRef"
        '
        'lblNum
        '
        Me.lblNum.AutoSize = True
        Me.lblNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNum.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNum.Location = New System.Drawing.Point(264, 24)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum.Size = New System.Drawing.Size(31, 16)
        Me.lblNum.TabIndex = 2
        Me.lblNum.Text = "N° :"
        '
        'lblDomain
        '
        Me.lblDomain.AutoSize = True
        Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDomain.Location = New System.Drawing.Point(15, 24)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDomain.Size = New System.Drawing.Size(67, 16)
        Me.lblDomain.TabIndex = 0
        Me.lblDomain.Text = "Domaine :"
        '
        'lblSDDomain
        '
        Me.lblSDDomain.AutoSize = True
        Me.lblSDDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDDomain.ForeColor = System.Drawing.Color.Navy
        Me.lblSDDomain.Location = New System.Drawing.Point(87, 24)
        Me.lblSDDomain.Name = "lblSDDomain"
        Me.lblSDDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDDomain.Size = New System.Drawing.Size(72, 16)
        Me.lblSDDomain.TabIndex = 1
        Me.lblSDDomain.Text = "SDDomain"
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(518, 352)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
        Me.cmdHelp.TabIndex = 16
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
        Me.cmdCancel.Location = New System.Drawing.Point(432, 352)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
        Me.cmdCancel.TabIndex = 15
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
        Me.cmdOK.Location = New System.Drawing.Point(346, 352)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 27)
        Me.cmdOK.TabIndex = 14
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'mskSDLeftCode
        '
        Me.mskSDLeftCode.BackColor = System.Drawing.SystemColors.Window
        Me.mskSDLeftCode.BorderStyle = CType(1, Short)
        Me.mskSDLeftCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskSDLeftCode.FontBold = False
        Me.mskSDLeftCode.FontSize = CType(10, Short)
        Me.mskSDLeftCode.ForeColor = System.Drawing.Color.Black
        Me.mskSDLeftCode.GEnabled = True
        Me.mskSDLeftCode.Location = New System.Drawing.Point(213, 169)
        Me.mskSDLeftCode.Mask = "###"
        Me.mskSDLeftCode.MaxLength = CType(0, Short)
        Me.mskSDLeftCode.Name = "mskSDLeftCode"
        Me.mskSDLeftCode.PasswordChar = ""
        Me.mskSDLeftCode.PromptInclude = False
        Me.mskSDLeftCode.Size = New System.Drawing.Size(88, 23)
        Me.mskSDLeftCode.TabIndex = 6
        Me.mskSDLeftCode.UpperLower = False
        '
        'mskSDLabel
        '
        Me.mskSDLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mskSDLabel.BackColor = System.Drawing.SystemColors.Window
        Me.mskSDLabel.BorderStyle = CType(1, Short)
        Me.mskSDLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskSDLabel.FontBold = False
        Me.mskSDLabel.FontSize = CType(10, Short)
        Me.mskSDLabel.GEnabled = True
        Me.mskSDLabel.Location = New System.Drawing.Point(213, 209)
        Me.mskSDLabel.Mask = Nothing
        Me.mskSDLabel.MaxLength = CType(40, Short)
        Me.mskSDLabel.Name = "mskSDLabel"
        Me.mskSDLabel.PasswordChar = ""
        Me.mskSDLabel.PromptInclude = False
        Me.mskSDLabel.Size = New System.Drawing.Size(362, 23)
        Me.mskSDLabel.TabIndex = 10
        Me.mskSDLabel.UpperLower = True
        '
        'mskSDCode
        '
        Me.mskSDCode.BackColor = System.Drawing.SystemColors.Window
        Me.mskSDCode.BorderStyle = CType(1, Short)
        Me.mskSDCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskSDCode.FontBold = False
        Me.mskSDCode.FontSize = CType(10, Short)
        Me.mskSDCode.ForeColor = System.Drawing.Color.Black
        Me.mskSDCode.GEnabled = True
        Me.mskSDCode.Location = New System.Drawing.Point(213, 91)
        Me.mskSDCode.Mask = Nothing
        Me.mskSDCode.MaxLength = CType(6, Short)
        Me.mskSDCode.Name = "mskSDCode"
        Me.mskSDCode.PasswordChar = ""
        Me.mskSDCode.PromptInclude = False
        Me.mskSDCode.Size = New System.Drawing.Size(90, 23)
        Me.mskSDCode.TabIndex = 2
        Me.mskSDCode.UpperLower = False
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCode.Location = New System.Drawing.Point(16, 94)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCode.Size = New System.Drawing.Size(90, 16)
        Me.lblCode.TabIndex = 1
        Me.lblCode.Text = "Code abrégé :"
        '
        'lblLeftCode
        '
        Me.lblLeftCode.AutoSize = True
        Me.lblLeftCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblLeftCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLeftCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeftCode.Location = New System.Drawing.Point(16, 172)
        Me.lblLeftCode.Name = "lblLeftCode"
        Me.lblLeftCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLeftCode.Size = New System.Drawing.Size(91, 16)
        Me.lblLeftCode.TabIndex = 5
        Me.lblLeftCode.Text = "Code gauche :"
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabel.Location = New System.Drawing.Point(16, 212)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabel.Size = New System.Drawing.Size(53, 16)
        Me.lblLabel.TabIndex = 9
        Me.lblLabel.Text = "Libellé :"
        '
        'mskSDCodeBis
        '
        Me.mskSDCodeBis.BackColor = System.Drawing.SystemColors.Window
        Me.mskSDCodeBis.BorderStyle = CType(1, Short)
        Me.mskSDCodeBis.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskSDCodeBis.FontBold = False
        Me.mskSDCodeBis.FontSize = CType(10, Short)
        Me.mskSDCodeBis.ForeColor = System.Drawing.Color.Black
        Me.mskSDCodeBis.GEnabled = True
        Me.mskSDCodeBis.Location = New System.Drawing.Point(213, 130)
        Me.mskSDCodeBis.Mask = Nothing
        Me.mskSDCodeBis.MaxLength = CType(6, Short)
        Me.mskSDCodeBis.Name = "mskSDCodeBis"
        Me.mskSDCodeBis.PasswordChar = ""
        Me.mskSDCodeBis.PromptInclude = False
        Me.mskSDCodeBis.Size = New System.Drawing.Size(90, 23)
        Me.mskSDCodeBis.TabIndex = 4
        Me.mskSDCodeBis.UpperLower = False
        '
        'lblShortCode
        '
        Me.lblShortCode.AutoSize = True
        Me.lblShortCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblShortCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShortCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShortCode.Location = New System.Drawing.Point(16, 133)
        Me.lblShortCode.Name = "lblShortCode"
        Me.lblShortCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShortCode.Size = New System.Drawing.Size(133, 16)
        Me.lblShortCode.TabIndex = 3
        Me.lblShortCode.Text = "Code abrégé lecteur :"
        '
        'mdiACSkiValidity
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(607, 398)
        Me.Controls.Add(Me.mskSDCodeBis)
        Me.Controls.Add(Me.lblShortCode)
        Me.Controls.Add(Me.chkReload)
        Me.Controls.Add(Me.chkTempo)
        Me.Controls.Add(Me.fraHourPeriod)
        Me.Controls.Add(Me.chkDeposit)
        Me.Controls.Add(Me.cmdLawControl)
        Me.Controls.Add(Me.fraId)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.mskSDLeftCode)
        Me.Controls.Add(Me.mskSDLabel)
        Me.Controls.Add(Me.mskSDCode)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.lblLeftCode)
        Me.Controls.Add(Me.lblLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MinimumSize = New System.Drawing.Size(615, 425)
        Me.Name = "mdiACSkiValidity"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Validité -"
        Me.fraHourPeriod.ResumeLayout(False)
        Me.fraId.ResumeLayout(False)
        Me.fraId.PerformLayout()
        CType(Me.picValidity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskSDLeftCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskSDLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskSDCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskSDCodeBis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class

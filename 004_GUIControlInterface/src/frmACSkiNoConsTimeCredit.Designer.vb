Option Strict Off
Option Explicit On
Partial Class frmACSkiNoConsTimeCredit
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACSkiNoConsTimeCredit))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me.lblHour = New System.Windows.Forms.Label
        Me.lblEndValidity = New System.Windows.Forms.Label
        Me.lblOn = New System.Windows.Forms.Label
        Me.lblRefUnit = New System.Windows.Forms.Label
        Me.mskHour = New GXNumeric.GNumeric
        Me.mskUnitOn = New GXNumeric.GNumeric
        Me.GEcboRef = New GXECombo.GECombo
        Me.mskUnit = New GXNumeric.GNumeric
        Me.GEcboEndValidity = New GXECombo.GECombo
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me.mskRate = New GXNumeric.GNumeric
        Me.lblDailyInvoicingRate = New System.Windows.Forms.Label
        Me.lblExample = New System.Windows.Forms.Label
        Me.lblSill = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.fraId = New System.Windows.Forms.GroupBox
        Me.picNoTime = New System.Windows.Forms.PictureBox
        Me.lblSDDomain = New System.Windows.Forms.Label
        Me.lblDomain = New System.Windows.Forms.Label
        Me.lblNum = New System.Windows.Forms.Label
        Me.lblSDInternalRef = New System.Windows.Forms.Label
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        CType(Me.mskHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskUnitOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GEcboEndValidity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage1.SuspendLayout()
        CType(Me.mskRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraId.SuspendLayout()
        CType(Me.picNoTime, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.SSTab1.Location = New System.Drawing.Point(7, 77)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(473, 175)
        Me.SSTab1.TabIndex = 6
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me.lblHour)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblEndValidity)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblOn)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblRefUnit)
        Me._SSTab1_TabPage0.Controls.Add(Me.mskHour)
        Me._SSTab1_TabPage0.Controls.Add(Me.mskUnitOn)
        Me._SSTab1_TabPage0.Controls.Add(Me.GEcboRef)
        Me._SSTab1_TabPage0.Controls.Add(Me.mskUnit)
        Me._SSTab1_TabPage0.Controls.Add(Me.GEcboEndValidity)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(465, 149)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "&1- Contrôle"
        '
        'lblHour
        '
        Me.lblHour.AutoSize = True
        Me.lblHour.BackColor = System.Drawing.SystemColors.Control
        Me.lblHour.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHour.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHour.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHour.Location = New System.Drawing.Point(9, 67)
        Me.lblHour.Name = "lblHour"
        Me.lblHour.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHour.Size = New System.Drawing.Size(107, 16)
        Me.lblHour.TabIndex = 12
        Me.lblHour.Text = "Heures par jour :"
        '
        'lblEndValidity
        '
        Me.lblEndValidity.AutoSize = True
        Me.lblEndValidity.BackColor = System.Drawing.SystemColors.Control
        Me.lblEndValidity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEndValidity.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndValidity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndValidity.Location = New System.Drawing.Point(9, 108)
        Me.lblEndValidity.Name = "lblEndValidity"
        Me.lblEndValidity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndValidity.Size = New System.Drawing.Size(122, 16)
        Me.lblEndValidity.TabIndex = 14
        Me.lblEndValidity.Text = "Periode de validité :"
        '
        'lblOn
        '
        Me.lblOn.AutoSize = True
        Me.lblOn.BackColor = System.Drawing.SystemColors.Control
        Me.lblOn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOn.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOn.Location = New System.Drawing.Point(214, 28)
        Me.lblOn.Name = "lblOn"
        Me.lblOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOn.Size = New System.Drawing.Size(35, 16)
        Me.lblOn.TabIndex = 9
        Me.lblOn.Text = "sur :"
        '
        'lblRefUnit
        '
        Me.lblRefUnit.AutoSize = True
        Me.lblRefUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefUnit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefUnit.Location = New System.Drawing.Point(9, 28)
        Me.lblRefUnit.Name = "lblRefUnit"
        Me.lblRefUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefUnit.Size = New System.Drawing.Size(113, 16)
        Me.lblRefUnit.TabIndex = 7
        Me.lblRefUnit.Text = "Durée de validité :"
        '
        'mskHour
        '
        Me.mskHour.BackColor = System.Drawing.SystemColors.Window
        Me.mskHour.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskHour.FontSize = CType(10, Short)
        Me.mskHour.GAllowEmpty = False
        Me.mskHour.GEnabled = True
        Me.mskHour.Location = New System.Drawing.Point(141, 64)
        Me.mskHour.Name = "mskHour"
        Me.mskHour.Negative = False
        Me.mskHour.Size = New System.Drawing.Size(64, 23)
        Me.mskHour.TabIndex = 13
        Me.mskHour.ViewFormat = ""
        '
        'mskUnitOn
        '
        Me.mskUnitOn.BackColor = System.Drawing.SystemColors.Window
        Me.mskUnitOn.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskUnitOn.FontSize = CType(10, Short)
        Me.mskUnitOn.GAllowEmpty = False
        Me.mskUnitOn.GEnabled = True
        Me.mskUnitOn.Location = New System.Drawing.Point(254, 25)
        Me.mskUnitOn.Name = "mskUnitOn"
        Me.mskUnitOn.Negative = False
        Me.mskUnitOn.Size = New System.Drawing.Size(64, 23)
        Me.mskUnitOn.TabIndex = 10
        Me.mskUnitOn.ViewFormat = ""
        '
        'GEcboRef
        '
        Me.GEcboRef.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GEcboRef.BoundText = ""
        Me.GEcboRef.DatabaseName = Nothing
        Me.GEcboRef.Domain = "0"
        Me.GEcboRef.EmptyAllowed = False
        Me.GEcboRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GEcboRef.FontSize = 10
        Me.GEcboRef.GEnabled = True
        Me.GEcboRef.Language = Nothing
        Me.GEcboRef.Location = New System.Drawing.Point(326, 24)
        Me.GEcboRef.Name = "GEcboRef"
        Me.GEcboRef.Size = New System.Drawing.Size(136, 24)
        Me.GEcboRef.TabIndex = 11
        '
        'mskUnit
        '
        Me.mskUnit.BackColor = System.Drawing.SystemColors.Window
        Me.mskUnit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskUnit.FontSize = CType(10, Short)
        Me.mskUnit.GAllowEmpty = False
        Me.mskUnit.GEnabled = True
        Me.mskUnit.Location = New System.Drawing.Point(141, 25)
        Me.mskUnit.Name = "mskUnit"
        Me.mskUnit.Negative = False
        Me.mskUnit.Size = New System.Drawing.Size(64, 23)
        Me.mskUnit.TabIndex = 8
        Me.mskUnit.ViewFormat = ""
        '
        'GEcboEndValidity
        '
        Me.GEcboEndValidity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GEcboEndValidity.BoundText = ""
        Me.GEcboEndValidity.DatabaseName = Nothing
        Me.GEcboEndValidity.Domain = "0"
        Me.GEcboEndValidity.EmptyAllowed = False
        Me.GEcboEndValidity.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GEcboEndValidity.FontSize = 10
        Me.GEcboEndValidity.GEnabled = True
        Me.GEcboEndValidity.Language = Nothing
        Me.GEcboEndValidity.Location = New System.Drawing.Point(141, 104)
        Me.GEcboEndValidity.Name = "GEcboEndValidity"
        Me.GEcboEndValidity.Size = New System.Drawing.Size(208, 24)
        Me.GEcboEndValidity.TabIndex = 15
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me.mskRate)
        Me._SSTab1_TabPage1.Controls.Add(Me.lblDailyInvoicingRate)
        Me._SSTab1_TabPage1.Controls.Add(Me.lblExample)
        Me._SSTab1_TabPage1.Controls.Add(Me.lblSill)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(465, 149)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "&2- Facturation"
        '
        'mskRate
        '
        Me.mskRate.BackColor = System.Drawing.SystemColors.Window
        Me.mskRate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskRate.FontSize = CType(10, Short)
        Me.mskRate.GAllowEmpty = True
        Me.mskRate.GEnabled = True
        Me.mskRate.Location = New System.Drawing.Point(200, 45)
        Me.mskRate.Name = "mskRate"
        Me.mskRate.Negative = False
        Me.mskRate.Size = New System.Drawing.Size(49, 23)
        Me.mskRate.TabIndex = 17
        Me.mskRate.ViewFormat = "#.#"
        '
        'lblDailyInvoicingRate
        '
        Me.lblDailyInvoicingRate.AutoSize = True
        Me.lblDailyInvoicingRate.BackColor = System.Drawing.SystemColors.Control
        Me.lblDailyInvoicingRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDailyInvoicingRate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDailyInvoicingRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDailyInvoicingRate.Location = New System.Drawing.Point(7, 48)
        Me.lblDailyInvoicingRate.Name = "lblDailyInvoicingRate"
        Me.lblDailyInvoicingRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDailyInvoicingRate.Size = New System.Drawing.Size(182, 16)
        Me.lblDailyInvoicingRate.TabIndex = 16
        Me.lblDailyInvoicingRate.Text = "&Taux de facturation jounalier :"
        '
        'lblExample
        '
        Me.lblExample.AutoSize = True
        Me.lblExample.BackColor = System.Drawing.SystemColors.Control
        Me.lblExample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExample.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExample.Location = New System.Drawing.Point(279, 39)
        Me.lblExample.Name = "lblExample"
        Me.lblExample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExample.Size = New System.Drawing.Size(123, 13)
        Me.lblExample.TabIndex = 18
        Me.lblExample.Text = "exemple : 1 = 1 journée"
        '
        'lblSill
        '
        Me.lblSill.AutoSize = True
        Me.lblSill.BackColor = System.Drawing.SystemColors.Control
        Me.lblSill.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSill.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSill.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSill.Location = New System.Drawing.Point(260, 56)
        Me.lblSill.Name = "lblSill"
        Me.lblSill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSill.Size = New System.Drawing.Size(163, 13)
        Me.lblSill.TabIndex = 19
        Me.lblSill.Text = "(seuil mini = 0.1 / seuil maxi = 2)"
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(400, 263)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
        Me.cmdHelp.TabIndex = 22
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
        Me.cmdCancel.Location = New System.Drawing.Point(314, 263)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
        Me.cmdCancel.TabIndex = 21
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
        Me.cmdOK.Location = New System.Drawing.Point(228, 263)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 27)
        Me.cmdOK.TabIndex = 20
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'fraId
        '
        Me.fraId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraId.BackColor = System.Drawing.SystemColors.Control
        Me.fraId.Controls.Add(Me.picNoTime)
        Me.fraId.Controls.Add(Me.lblSDDomain)
        Me.fraId.Controls.Add(Me.lblDomain)
        Me.fraId.Controls.Add(Me.lblNum)
        Me.fraId.Controls.Add(Me.lblSDInternalRef)
        Me.fraId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraId.Location = New System.Drawing.Point(6, 0)
        Me.fraId.Name = "fraId"
        Me.fraId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraId.Size = New System.Drawing.Size(474, 64)
        Me.fraId.TabIndex = 0
        Me.fraId.TabStop = False
        Me.fraId.Text = "Identification"
        Me.fraId.UseCompatibleTextRendering = True
        '
        'picNoTime
        '
        Me.picNoTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picNoTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.picNoTime.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picNoTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picNoTime.Image = CType(resources.GetObject("picNoTime.Image"), System.Drawing.Image)
        Me.picNoTime.Location = New System.Drawing.Point(434, 20)
        Me.picNoTime.Name = "picNoTime"
        Me.picNoTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picNoTime.Size = New System.Drawing.Size(32, 32)
        Me.picNoTime.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picNoTime.TabIndex = 5
        Me.picNoTime.TabStop = False
        '
        'lblSDDomain
        '
        Me.lblSDDomain.AutoSize = True
        Me.lblSDDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDDomain.ForeColor = System.Drawing.Color.Navy
        Me.lblSDDomain.Location = New System.Drawing.Point(213, 28)
        Me.lblSDDomain.Name = "lblSDDomain"
        Me.lblSDDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDDomain.Size = New System.Drawing.Size(72, 16)
        Me.lblSDDomain.TabIndex = 4
        Me.lblSDDomain.Text = "SDDomain"
        '
        'lblDomain
        '
        Me.lblDomain.AutoSize = True
        Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDomain.Location = New System.Drawing.Point(147, 28)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDomain.Size = New System.Drawing.Size(67, 16)
        Me.lblDomain.TabIndex = 3
        Me.lblDomain.Text = "Domaine :"
        '
        'lblNum
        '
        Me.lblNum.AutoSize = True
        Me.lblNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNum.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNum.Location = New System.Drawing.Point(12, 28)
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
        Me.lblSDInternalRef.Location = New System.Drawing.Point(40, 28)
        Me.lblSDInternalRef.Name = "lblSDInternalRef"
        Me.lblSDInternalRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDInternalRef.Size = New System.Drawing.Size(99, 16)
        Me.lblSDInternalRef.TabIndex = 2
        Me.lblSDInternalRef.Text = "SDInternalRef"
        '
        'frmACSkiNoConsTimeCredit
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(486, 302)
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
        Me.MinimumSize = New System.Drawing.Size(494, 336)
        Me.Name = "frmACSkiNoConsTimeCredit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crédit temps non consécutif -"
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage0.PerformLayout()
        CType(Me.mskHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskUnitOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GEcboEndValidity, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage1.PerformLayout()
        CType(Me.mskRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraId.ResumeLayout(False)
        Me.fraId.PerformLayout()
        CType(Me.picNoTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lblHour As System.Windows.Forms.Label
    Public WithEvents lblEndValidity As System.Windows.Forms.Label
    Public WithEvents lblOn As System.Windows.Forms.Label
    Public WithEvents lblRefUnit As System.Windows.Forms.Label
    Public WithEvents mskHour As GXNumeric.GNumeric
    Public WithEvents mskUnitOn As GXNumeric.GNumeric
    Public WithEvents GEcboRef As GXECombo.GECombo
    Public WithEvents mskUnit As GXNumeric.GNumeric
    Public WithEvents GEcboEndValidity As GXECombo.GECombo
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents mskRate As GXNumeric.GNumeric
    Public WithEvents lblDailyInvoicingRate As System.Windows.Forms.Label
    Public WithEvents lblExample As System.Windows.Forms.Label
    Public WithEvents lblSill As System.Windows.Forms.Label
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents picNoTime As System.Windows.Forms.PictureBox
    Public WithEvents lblSDDomain As System.Windows.Forms.Label
    Public WithEvents lblDomain As System.Windows.Forms.Label
    Public WithEvents lblNum As System.Windows.Forms.Label
    Public WithEvents lblSDInternalRef As System.Windows.Forms.Label
    Public WithEvents fraId As System.Windows.Forms.GroupBox
#End Region 
End Class

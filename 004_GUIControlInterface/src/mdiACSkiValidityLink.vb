' Edits validity links between a unit, a usage count and an optional product type, as an MDI child
' form with two modes. In Create mode the user picks an existing validity reference and OK adds
' one link after checking the Ticket table. In auto-generate mode the user picks a domain and law
' control, and OK expands the Ticket rows into links. For each link not already present, OK also
' creates a validity, its credit record and the link, all inside transactions on GGSDC and
' GGSD370. The caller sets Create, bAutoGenerate and VSDDomainCode after construction and before
' the form loads, because Load and LoadMessage read them. Every change handler is ignored until
' bLoadComplete is set; after that each one marks the form modified and recomputes whether OK is
' enabled.
Imports GXCheckBox
Imports GXMask.GMask
Imports GXCombo.GCombo
Imports GXComboBox.GComboBox
Imports GData
Imports GData.GDeclaration
Imports GSDControl
Imports GSDControl.GDeclaration

Partial Friend Class mdiACSkiValidityLink
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Message indices passed with MyDomain to FindMessage for captions and prompts; the values are
	''' message numbers, not a dense sequence, so gaps must be kept.
	''' </summary>
	Private Enum ELabel
		ETitle = 0
		ETitleNew = 1
		ELlblUnit = 2
		ELlblUsage = 3
		ELlblSDInternalRef = 4
		ELlblAutoSDInternalRef = 5
		ELlblDomain = 6
		ELlblLawControl = 7
		MsgExist = 9
		ELlblProductType = 16
		ELmsgValidityNotFound = 17
		ELmsgValidityAlreadyExist = 18
		ELmsgGenerate = 19
	End Enum
	
	''' <summary>
	''' Message domain used for every FindMessage lookup of this form's own texts.
	''' </summary>
	Private Const MyDomain As Short = 18
	''' <summary>
	''' Maximum length of a generated validity label; MakeSDLabel cuts longer labels to this many
	''' characters.
	''' </summary>
	Private Const SDLABELMAX As Integer = 40
	''' <summary>
	''' Validity domain set by the caller; it filters the reference combo, picks the default domain
	''' and scopes the duplicate check in the single-link path.
	''' </summary>
	Public VSDDomainCode As Short
	''' <summary>
	''' Mode flags read at load time: Create shows the reference combo; bAutoGenerate shows domain
	''' and law control and makes OK run AutoGenerate.
	''' </summary>
	Public Create As Boolean
	Public bAutoGenerate As Boolean
	
	''' <summary>
	''' Key under which this instance is registered in the main window's MDI collection; Closed
	''' removes it with the same key.
	''' </summary>
	Private MDIKey As String
	''' <summary>
	''' Set by any change handler after load; it gates saving in the single-link path and the
	''' lost-changes prompt on closing.
	''' </summary>
	Private Modify As Boolean
	''' <summary>
	''' Set only by Cancel, so the lost-changes prompt appears when closing through Cancel and not
	''' after OK.
	''' </summary>
	Private Cal As Boolean
	''' <summary>
	''' Permission from the cashier check; OK stays disabled without it.
	''' </summary>
	Private AllowUp As Boolean
	
	'Filter Company
	Private FilterCompany As GCompany
	''' <summary>
	''' Nothing in FilterCompany means no company filter; it and FilterWithSuppliers are refreshed
	''' by LoadComboGData and feed the SQL in GetValidityLinks and ValidityInG7.
	''' </summary>
	Private FilterWithSuppliers As Boolean
	''' <summary>
	''' Sentinel "all companies" entry for the company combo, recognised by reference comparison
	''' rather than by its contents.
	''' </summary>
	Private AllCompanies As New GCompany
	
	''' <summary>
	''' Guards the change handlers so the programmatic setup done during Load does not mark the form
	''' modified or run reloads early.
	''' </summary>
	Private bLoadComplete As Boolean = False
	
	Private ListProductType As GBasic.GItemList
	Private ListUnit As GBasic.GItemList
	
	Public Sub New()
		MyBase.New()
		
		InitializeComponent()
		' Registration must follow InitializeComponent, and Form_Initialize_Renamed reads and
		' advances the main window's MDI counter.
		MdiParent = GGlobal.MDIMainWindow
        
        Form_Initialize_Renamed()
	End Sub
	
	''' <summary>
	''' Domain chosen in auto-generate mode, or Nothing when the combo has no selection.
	''' </summary>
	Private ReadOnly Property SelectedDomain As GACSkiDomain
		Get
			Return CType(cboDomain.SelectedItem, GACSkiDomain)
		End Get
	End Property
	
	''' <summary>
	''' Law control of the selected message item; with no selection it returns Nothing, which for an
	''' enum is its zero value.
	''' </summary>
	Private ReadOnly Property SelectedLawControl As ELawControl
		Get
			If cboLawControl.SelectedItem Is Nothing Then
				Return Nothing
			Else
				Return CType(CType(cboLawControl.SelectedItem, GBasic.GMessage).Code, ELawControl)
			End If
		End Get
	End Property
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' Marks the close as a cancel so the Closing handler can ask about lost modifications.
		Cal = True
		Me.Close()
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIControlInterface_ValidityLink.htm")
	End Sub
	
	''' <summary>
	''' In Create mode a link is saved only when something changed; in auto-generate mode the Modify
	''' flag is not consulted. The form closes in every case, including after an error message.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		
		If Not bAutoGenerate Then
			
			If Modify Then
				' The link is built from the current combo and mask values; unit and product type
				' each store a code and the company suffix of the selected item.
				Dim ACSkiValidityLink As New GSDControl.GACSkiValidityLink
				ACSkiValidityLink.GUnit_Code.Value = GcboUnit.GetSelectedCode
				ACSkiValidityLink.GUnit_CompanyCode.Value = GcboUnit.GetSelectedSuffix
				ACSkiValidityLink.GUsage = mskUsage.Text
				ACSkiValidityLink.GProductType_Code.Value = gcboProductType.GetSelectedCode
				ACSkiValidityLink.GProductType_CompanyCode.Value = gcboProductType.GetSelectedSuffix
				ACSkiValidityLink.ACSkiValidity_SDInternalRef = GcboSDInternalRef.BoundText
				
				
				' The link is only added when a Ticket row covers this unit, product type and
				' usage, and when no identical link exists in the domain.
				If ValidityInG7(ACSkiValidityLink) Then
					
					If UpgradeSupport.GGSDC.IsExistValidityLink(VSDDomainCode, ACSkiValidityLink) Then
						MsgBox(GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELmsgValidityAlreadyExist), MsgBoxStyle.Information, Me.Text)
					Else
						' A failed insert reports the shared GGSDC error; the form still closes
						' afterwards.
						If Not ACSkiValidityLink.AddNew(True) Then
							GUI.GErrorMessage.Display(GGSDC.Error, True, "", "", Nothing)
						End If
					End If
                Else
                    MsgBox(GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELmsgValidityNotFound), MsgBoxStyle.Information, Me.Text)
                End If
            End If
        Else
            AutoGenerate()
        End If
        
        GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.Default
        Me.Close()
	End Sub
	
	Private Sub Form_Initialize_Renamed()
		
        ' Str puts a leading space before positive numbers, so Trim is needed; with a counter of 7
        ' the key becomes "7". The counter is then incremented so the next form gets a different
        ' key.
        MDIKey = Trim(Str(GGlobal.MDIMainWindow.MDIKey))
		
		GGlobal.MDIMainWindow.MDIs.Add(Me, MDIKey, Nothing, Nothing)
		GGlobal.MDIMainWindow.MDIKey = GGlobal.MDIMainWindow.MDIKey + 1
	End Sub
	
	Private Sub mdiACSkiValidityLink_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Mode-dependent layout comes first, then the company combo; bLoadComplete is set just
		' before the company selection so that exactly that selection runs LoadComboGData.
		GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.WaitCursor
        
        'center MDI
        GGlobal.MDIMainWindow.CenterMDI(Me)
        
        'cashier
        AllowUp = GGlobal.UI.Cashier.Allow("SCDACSkiValidityLinkUpd")

        LoadMessage()

        picVLink.BackColor = System.Drawing.SystemColors.Control
        
        ' Create mode hides domain and law control, moves the reference row up to the domain row
        ' and lifts the buttons to where the reference row was.
        If Create Then
            LoadComboControl()
            lblSDInternalRef.Visible = True
            GcboSDInternalRef.Visible = True
            lblDomain.Visible = False
            cboDomain.Visible = False
            lblLawControl.Visible = False
            cboLawControl.Visible = False
            cmdOK.Top = lblSDInternalRef.Top
            cmdCancel.Top = cmdOK.Top
            cmdHelp.Top = cmdOK.Top
            lblSDInternalRef.Top = lblDomain.Top
            GcboSDInternalRef.Top = cboDomain.Top
        ElseIf bAutoGenerate Then
            lblSDInternalRef.Visible = False
            GcboSDInternalRef.Visible = False
            lblDomain.Visible = True
            cboDomain.Visible = True
            lblLawControl.Visible = True
            cboLawControl.Visible = True
            cmdOK.Top = lblLawControl.Top
            cmdCancel.Top = cmdOK.Top
            cmdHelp.Top = cmdOK.Top
            lblLawControl.Top = lblSDInternalRef.Top
            cboLawControl.Top = GcboSDInternalRef.Top
            cboDomain.Items.AddRange(GACSkiDomain.GetAllDomains)
            Dim defaultDomain As GACSkiDomain = GACSkiDomain.GetDomainByCode(VSDDomainCode)
            If defaultDomain IsNot Nothing Then
                cboDomain.SelectedItem = defaultDomain
            End If
            UpdateComboLawControl()
        End If
        
        ' The height follows whichever button position the chosen mode set, plus a fixed margin.
        Me.Height = cmdOK.Top + cmdOK.Height + 45
        
        AllCompanies.Name.Value = GGlobal.MMessage.FindMessage(46, 0)
        cboCompany.Items.Add(AllCompanies)
		Dim companies() As GData.GCompany = GData.GCompany.GetAllCompanies()
		' The "all" entry is always first; individual companies are added only when there are at
		' least two, otherwise the combo is disabled with just the sentinel.
		If companies.Length > 1 Then
			cboCompany.Items.AddRange(companies)
		Else
			' only one company - we don't need to display the combobox
			cboCompany.Enabled = False
		End If
		' Reset after the setup above so that no load-time value counts as a user modification.
		Modify = False
		Cal = False
		
		bLoadComplete = True
		' Load Gdata classes after bLoadComplete to prevent this.load event
		cboCompany.SelectedIndex = 0
		UpdateContext()
		GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	
	Private Sub mdiACSkiValidityLink_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        
        ' Unregisters using the key added in Form_Initialize_Renamed.
        GGlobal.MDIMainWindow.MDIs.Remove(MDIKey)
		
		' When the list should be shown again and no other instance of this form is open, the form
		' hides and opens the validity link list modally.
		If GGlobal.UI.ReturnList Then
			If Not GGlobal.MDIMainWindow.IsOpen("mdiACSkiValidityLink") Then
				Me.Hide()
				Dim LstVLink As New frmACSkiValidityLinkList
				LstVLink.ShowDialog()
				LstVLink.Dispose()
			End If
		End If
        
        ' Closes the connection used by the reference combo, whose DSN and SQL were set in
        ' LoadComboControl.
        GcboSDInternalRef.GConnectClose()
		
    End Sub
	
	
	''' <summary>
	''' The reference label gets a different text per mode; when neither flag is set it keeps its
	''' designer text.
	''' </summary>
	Private Sub LoadMessage()
		If Create Then
            Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ETitleNew)
		Else
            Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ETitle)
		End If
		
        lblUnit.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblUnit)
        lblUsage.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblUsage)
        lblProductType.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblProductType)
		
        lblDomain.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblDomain)
        lblLawControl.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblLawControl)
		
        If Create Then
            lblSDInternalRef.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblSDInternalRef)
        ElseIf bAutoGenerate Then
            lblSDInternalRef.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblAutoSDInternalRef)
        End If

			
		' Company filter texts come from message domain 46, the same domain as the "all companies"
		' name set in Load.
		lblFilterCompany.Text = GGlobal.MMessage.FindMessage(46, 2)
		chkWithSuppliers.Text = GGlobal.MMessage.FindMessage(46, 1)
        cmdOK.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGMOk)
        cmdCancel.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGMCancel)
        cmdHelp.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGMHelp)
	End Sub
	
	Private Sub LoadComboGData()
		
		' Reads the current filter, then rebuilds both item lists; choosing the sentinel or
		' nothing clears FilterCompany and loads every company's units and product types.
		FilterWithSuppliers = chkWithSuppliers.Checked
		FilterCompany = CType(cboCompany.SelectedItem, GCompany)
		If FilterCompany Is Nothing Or FilterCompany Is AllCompanies Then
			FilterCompany = Nothing
			ListProductType = GProductType.MakeItemListAllCompanies
			ListUnit = GUnit.MakeItemListAllCompanies
		Else
			ListProductType = GProductType.MakeItemList(FilterCompany, FilterWithSuppliers)
			ListUnit = GUnit.MakeItemList(FilterCompany, FilterWithSuppliers)
		End If
		
		gcboProductType.SetItemList(ListProductType)
		GcboUnit.SetItemList(ListUnit)
	End Sub
	
	''' <summary>
	''' The bound value is the trimmed internal reference; the shown text is the code padded to six
	''' characters, a space and the label, so code "AB" displays as "AB" plus four spaces, a space
	''' and the label. Only validities of VSDDomainCode are listed.
	''' </summary>
	Private Sub LoadComboControl()
		Dim sSQL As String
		sSQL = "SELECT LTRIM(rtrim(SDInternalRef)) AS InternalRef, Left(SDCode + '     ', 6) + ' ' + SDLabel AS Label"
		
		sSQL = sSQL & " FROM ACSkiValidity"
		
		sSQL = sSQL & " WHERE SDDomainCode=" & VSDDomainCode
		
		sSQL = sSQL & " ORDER BY SDInternalRef"
		GcboSDInternalRef.DSN = GGSDC.DSN
		GcboSDInternalRef.SQL = sSQL
		GcboSDInternalRef.BoundColumn = "InternalRef"
		GcboSDInternalRef.ListField = "Label"
	End Sub
	
	''' <summary>
	''' Auto-generate accepts typed unit text and a non-blank usage that may hold wildcards, because
	''' GetValidityLinks treats both as patterns. Create mode needs a picked unit, a chosen
	''' reference and a numeric usage. OK also requires permission and connect mode.
	''' </summary>
	Private Sub UpdateContext()
        Dim Complete As Boolean
		
		Complete = True
		If bAutoGenerate Then
			If Trim(GcboUnit.Text) = "" Then
				Complete = False
			End If
			If cboDomain.SelectedIndex < 0 Then
				Complete = False
			End If
			If cboLawControl.SelectedIndex < 0 Then
				Complete = False
			End If
			If Trim(mskUsage.Text) = "" Then
				Complete = False
			End If
		Else
			If GcboUnit.SelectedIndex < 0 Then
				Complete = False
			End If
			If GcboSDInternalRef.BoundText = "" Then
				Complete = False
			End If
			If Not IsNumeric(mskUsage.Text) Then
				Complete = False
			End If
		End If
		cmdOK.Enabled = Complete And AllowUp And (GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect)
	End Sub

    ''' <summary>
    ''' A new domain may switch between OCC and standard law controls, so the list is rebuilt before
    ''' completeness is checked.
    ''' </summary>
    Private Sub cboDomain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDomain.SelectedIndexChanged
        If bLoadComplete Then
            Modify = True
            UpdateComboLawControl()
            UpdateContext()
        End If
    End Sub

    Private Sub UpdateComboLawControl()
        ' The OCC law controls are used only when OCC is on and the selected domain has a region
        ' equal to the configured region and a usage domain.
        Dim useOccLawcontrol = (GGSDC.UseOcc AndAlso SelectedDomain IsNot Nothing AndAlso
                                SelectedDomain.RegionId IsNot Nothing AndAlso
                                SelectedDomain.RegionId = GGSDC.CommonConfig.RegionId AndAlso
                                SelectedDomain.UsageDomain IsNot Nothing)
        ' Clearing the items resets the selection, so the old index is kept first; an index of 3
        ' survives only when the new list has at least four entries, otherwise the first entry is
        ' selected.
        Dim currentSelectedIndex = cboLawControl.SelectedIndex
        cboLawControl.Items.Clear()
        cboLawControl.Items.AddRange(GGlobal.GetAllLawControls(useOccLawcontrol))
        If currentSelectedIndex >= 0 And currentSelectedIndex < cboLawControl.Items.Count Then
            cboLawControl.SelectedIndex = currentSelectedIndex
        Else
            cboLawControl.SelectedIndex = 0
        End If
    End Sub
	
	Private Sub GcboSDInternalRef_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboSDInternalRef.Change
        If bLoadComplete Then
            Modify = True
            UpdateContext()
        End If
    End Sub
	
	Private Sub GcboUnit_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboUnit.Change
        If bLoadComplete Then
            Modify = True
            UpdateContext()
        End If
    End Sub
	
	Private Sub gcboProductType_Change(ByVal Sender As Object, ByVal e As System.EventArgs) Handles gcboProductType.Change
        If bLoadComplete Then
            Modify = True
            UpdateContext()
        End If
    End Sub

    Private Sub cboLawControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLawControl.SelectedIndexChanged
        If bLoadComplete Then
            Modify = True
            UpdateContext()
        End If
    End Sub
	
	Private Sub mskUsage_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskUsage.Change
        If bLoadComplete Then
            Modify = True
            UpdateContext()
        End If
    End Sub
	
	''' <summary>
	''' Builds distinct unit, usage and product type combinations from Ticket rows and adds each to
	''' collLink once. A usage containing "*" or "?" is a pattern expanded over each row's MinUnit
	''' to MaxUnit range; otherwise the number must fall inside that range.
	''' </summary>
	Private Sub GetValidityLinks(ByVal collLink As GCollectionGGenValidityLink)
		Dim FilterByProductType As Boolean
		Dim AllUsages As Boolean
		Dim My_Usage As Short
		
		Dim Sql As String
		Dim rs As GBasic.GMDBResultSet
        
		'full link or not
		FilterByProductType = (gcboProductType.Text.Trim <> "")
		AllUsages = (InStr(mskUsage.Text, "*") <> 0 Or InStr(mskUsage.Text, "?") <> 0)
		If Not AllUsages Then
			' Implicit conversion of the mask text to a Short; only reached when the text has no
			' wildcard.
			My_Usage = mskUsage.Text
		End If
		
		'query
		Sql = "SELECT DISTINCT Unit_Code,Unit_CompanyCode"
        ' The range columns are needed only to expand a usage pattern, and product type columns
        ' only when filtering by it; keeping the select list minimal lets DISTINCT merge rows that
        ' differ only elsewhere.
        If AllUsages Then Sql &= ",MinUnit,MaxUnit"
        If FilterByProductType Then Sql &= ",ProductType_Code,ProductType_CompanyCode"

        Sql &= " FROM Ticket" & " WHERE "
		
		' join with Unit table
		If GcboUnit.SelectedIndex >= 0 Then
			'if item is selected, use it
			Sql = Sql & " Unit_Code" & GBasic.GBString.VBtoSQLEgal(GcboUnit.GetSelectedCode)
			Sql = Sql & " AND Unit_CompanyCode" & GBasic.GBString.VBtoSQLEgal(GcboUnit.GetSelectedSuffix)
		Else
			'if we just enter some text,
			Sql = Sql & " Unit_Code LIKE " & GBasic.GBString.TranslateLikeCriteria(GcboUnit.Text, False)
			If FilterCompany IsNot Nothing Then
				Sql = Sql & " AND Unit_CompanyCode" & FilterCompany.ConfigCodeToSQLEgal(FilterWithSuppliers)
			End If
		End If
		' Filter by company
		If Not FilterCompany Is Nothing Then
			Sql = Sql & " AND CompanyCode" & FilterCompany.ConfigCodeToSQLEgal(FilterWithSuppliers)
		End If
		
		'if not link for all minunit and maxunit
		If Not AllUsages Then
			' For a fixed usage, only rows whose range contains it are returned, e.g. usage 3
			' matches MinUnit 1 and MaxUnit 5.
			Sql = Sql & " AND MinUnit" & " <= " & My_Usage
			Sql = Sql & " AND MaxUnit" & " >= " & My_Usage
		End If
		
		'if not is link for all producttype
		If FilterByProductType Then
			If gcboProductType.SelectedIndex >= 0 Then
				Sql = Sql & " AND ProductType_Code" & GBasic.GBString.VBtoSQLEgal(gcboProductType.GetSelectedCode)
				Sql = Sql & " AND ProductType_CompanyCode" & GBasic.GBString.VBtoSQLEgal(gcboProductType.GetSelectedSuffix)
			Else
				Sql = Sql & " AND ProductType_Code LIKE " & GBasic.GBString.TranslateLikeCriteria(gcboProductType.Text, False)
				If FilterCompany IsNot Nothing Then
					Sql = Sql & " AND ProductType_CompanyCode" & FilterCompany.ConfigCodeToSQLEgal(FilterWithSuppliers)
				End If
			End If
		End If
		
		rs = Nothing

		If UpgradeSupport.GD.ExecuteQueryWithResultNoNbr(Sql, rs) Then
			With rs
				Do While Not .EOF
					Dim link As New GGenValidityLink

					link.Unit_Code = GBasic.GBString.ConvertFromSQL(.rdoColumns("Unit_Code").Value)
					link.Unit_CompanyCode = GBasic.GBString.ConvertFromSQL(.rdoColumns("Unit_CompanyCode").Value)

                    If FilterByProductType Then
                        link.ProductType_Code = GBasic.GBString.ConvertFromSQL(.rdoColumns("ProductType_Code").Value)
                        link.ProductType_CompanyCode = GBasic.GBString.ConvertFromSQL(.rdoColumns("ProductType_CompanyCode").Value)
                    Else
                        link.ProductType_Code = String.Empty
                        link.ProductType_CompanyCode = String.Empty
                    End If
					
					If AllUsages Then
						Dim MinUnit As Integer = (.rdoColumns("MinUnit").Value)
						Dim MaxUnit As Integer = (.rdoColumns("MaxUnit").Value)
						
						' Each integer of the range is tested with VB Like against the typed
						' pattern: "1?" over 5 to 12 yields 10, 11 and 12, since single-digit
						' values cannot match two characters.
						For usage As Integer = MinUnit To MaxUnit
							If usage.ToString Like mskUsage.Text Then
								link.Usage = usage
								' A clone is added because the same link object has its Usage
								' overwritten on the next pass.
								collLink.AddIfNotExist(link.Clone)
							End If
						Next usage
					Else
						link.Usage = My_Usage
						' Here link is a fresh object for each row, so it is added directly.
						collLink.AddIfNotExist(link)
					End If
					
					.MoveNext()
				Loop
				.Close()
			End With
		End If
	End Sub
	
	''' <summary>
	''' Collects candidate links, then creates them in one transaction pair. The next internal
	''' reference is taken after the domain's last one, and links that already exist are skipped
	''' without using a number. Any failing step stops the loop and ends both transactions with the
	''' failure flag.
	''' </summary>
	Private Function AutoGenerate() As Boolean
		Dim collLink As New GCollectionGGenValidityLink
		GetValidityLinks(collLink)
		
		' Nothing matched in Ticket: the user is told and nothing is written.
		If collLink.Count = 0 Then
			MsgBox(GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELmsgValidityNotFound), MsgBoxStyle.Information, Me.Text)
			Return False
		End If
		'link for each usage
		Dim DomainCode As Short = SelectedDomain.SDDomainCode
		Dim SDInternalRef As Integer
        Dim ret As Boolean = GGSD370.FindLastSDInternalRef(DomainCode, GSDControl.GDeclaration.ESDCode.ValidityCode, SDInternalRef)
		If Not ret Then
			GUI.GErrorMessage.Display(GGSDC.Error, True, "", "", Nothing)
			Return False
		End If
		
		GGSDC.BeginTransaction()
		GGSD370.BeginTransaction()
		
		Dim validlinkCount As Integer = 0
		For Each link As GGenValidityLink In collLink.Values
			Dim validityLink As New GACSkiValidityLink
			validityLink.GProductType_Code.Value = link.ProductType_Code
			validityLink.GProductType_CompanyCode.Value = link.ProductType_CompanyCode
			validityLink.GUnit_Code.Value = link.Unit_Code
			validityLink.GUnit_CompanyCode.Value = link.Unit_CompanyCode
			validityLink.GUsage = link.Usage

            ' For each new link, the chain is validity record, then credit for the selected law
            ' control, then the link itself, all using the same internal reference.
            If Not GGSDC.IsExistValidityLink(DomainCode, validityLink) Then
                Dim sdCode As New GBasic.GBString
                Dim sdLabel As New GBasic.GBString
                SDInternalRef += 1
                validityLink.ACSkiValidity_SDInternalRef = SDInternalRef
                sdCode.Value = MakeVSDCode(validityLink)
                sdLabel.Value = MakeSDLabel(validityLink)
                ret = CreateControlValidity(DomainCode, sdCode, sdLabel, validityLink.ACSkiValidity_SDInternalRef)
                If ret Then ret = MajCredit(SelectedLawControl, validityLink)
                If ret Then ret = validityLink.AddNew(False)
                If ret Then validlinkCount += 1 Else Exit For
            End If
        Next
		
		' Both transactions end with the last step's result, so a failure in any link is applied
		' to the whole batch.
		GGSDC.EndTransaction(ret)
		GGSD370.EndTransaction(ret)
		If ret Then
			Dim msg As String
			' When some links already existed, the exist message is prefixed and the result shows
			' created out of found, e.g. 3 / 5 when two of five were present.
			If validlinkCount = collLink.Count Then
				msg = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELmsgGenerate) & " " & validlinkCount
			Else
				msg = GGlobal.MMessage.FindMessage(MyDomain, ELabel.MsgExist) & GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELmsgGenerate) & " " & validlinkCount & " / " & collLink.Count
			End If
			MsgBox(msg, MsgBoxStyle.Information, Me.Text)
		Else
			'Erreur
			GUI.GErrorMessage.Display(GGSDC.Error, True, "", "", Nothing)
		End If
	End Function
	
    ''' <summary>
    ''' True when a Ticket row for this unit has a MinUnit..MaxUnit range containing the usage. The
    ''' product type is matched only when set, and the company filter applies when one is chosen.
    ''' With rows (1,3) and (5,7) and usage 6, the second row gives True. A failed query, or no row
    ''' covering the usage, gives False.
    ''' </summary>
    Private Function ValidityInG7(ByVal ACSkiValidityLink As GACSkiValidityLink) As Boolean
        Dim MinUnit As Integer
        Dim MaxUnit As Integer

        Dim sql As String
        sql = "SELECT MinUnit,MaxUnit"
        sql = sql & " FROM Ticket"
        sql = sql & " WHERE Unit_Code" & ACSkiValidityLink.GUnit_Code.VBtoSQLEgal
        sql = sql & " AND Unit_CompanyCode" & ACSkiValidityLink.GUnit_CompanyCode.VBtoSQLEgal

        If ACSkiValidityLink.GProductType_Code.Value <> "" Then
            sql = sql & " AND ProductType_Code" & ACSkiValidityLink.GProductType_Code.VBtoSQLEgal
            sql = sql & " AND ProductType_CompanyCode" & ACSkiValidityLink.GProductType_CompanyCode.VBtoSQLEgal
        End If

        ' Filter by company
        If Not FilterCompany Is Nothing Then
            sql = sql & " AND CompanyCode" & FilterCompany.ConfigCodeToSQLEgal(FilterWithSuppliers)
        End If

        Dim rs As GBasic.GMDBResultSet = Nothing
        If Not UpgradeSupport.GD.ExecuteQueryWithResultNoNbr(sql, rs) Then
            ValidityInG7 = False
            Exit Function
        End If

        Do While Not rs.EOF
            MinUnit = rs.rdoColumns("MinUnit").Value
            MaxUnit = rs.rdoColumns("MaxUnit").Value
            If MinUnit <= ACSkiValidityLink.GUsage And ACSkiValidityLink.GUsage <= MaxUnit Then
                ValidityInG7 = True
                Exit Do
            End If
            rs.MoveNext()
        Loop

        rs.Close()
    End Function
	
	''' <summary>
	''' Label is the product type label, or its code in parentheses, then the usage and the unit
	''' label, or its code in parentheses, cut to SDLABELMAX; e.g. "Adult 3 Day". The product part
	''' is left out when no product type is set.
	''' </summary>
	Private Function MakeSDLabel(ByVal V As GACSkiValidityLink) As String
		Dim MaUnit As GData.GUnit
		MaUnit = New GData.GUnit
        Dim Ptype As GData.GProductType = New GData.GProductType
		MakeSDLabel = ""
		If V.GProductType_Code.Value <> "" Then
			If UpgradeSupport.GD.FindProductType(V.GProductType_CompanyCode, V.GProductType_Code, Ptype) Then
				MakeSDLabel = Ptype.Label.Value
			Else
				MakeSDLabel = "(" & V.GProductType_Code.Value & ")"
			End If
			MakeSDLabel = MakeSDLabel & " "
		End If
		MakeSDLabel = MakeSDLabel & V.GUsage.ToString & " "
		If UpgradeSupport.GD.FindUnit(V.GUnit_CompanyCode, V.GUnit_Code, MaUnit) Then
			MakeSDLabel = MakeSDLabel & MaUnit.Label.Value
		Else
			MakeSDLabel = MakeSDLabel & "(" & V.GUnit_Code.Value & ")"
		End If
        MakeSDLabel = Strings.Left(MakeSDLabel, SDLABELMAX)
	End Function
	
	''' <summary>
	''' Creates a validity record in both stores with the next left code of the domain, using the
	''' same value for code and second code. The law control comes from the combo, with a 24-hour
	''' period and immediate tempo.
	''' </summary>
	Private Function CreateControlValidity(ByVal SDDomainCode As Short, ByVal SDCode As GBasic.GBString, ByVal SDLabel As GBasic.GBString, ByVal SDInternalRef As Integer) As Boolean
		Dim LastSDLeftCode As Short
		Dim ret As Boolean
		Dim myControlValidity As GACSkiValidity
		
		myControlValidity = New GACSkiValidity
		ret = True
		
		myControlValidity.SDDomainCode = SDDomainCode
		myControlValidity.SDCode.Value = SDCode.Value
		myControlValidity.SDCodeBis.Value = SDCode.Value
		myControlValidity.SDLabel.Value = SDLabel.Value
		
		ret = GGSD370.FindLastSDLeftCode(myControlValidity.SDDomainCode, LastSDLeftCode)
		If ret Then
			LastSDLeftCode = LastSDLeftCode + 1
			' The left code must not exceed 255; when it would, an error is recorded on
			' GGSDC.Error for the caller to display, and nothing is saved.
			If LastSDLeftCode > 255 Then
				GGSDC.Error.InitWithString("Left code is greater than 255", GBasic.GDeclaration.EErrorLevel.ERLError, Me.GetType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, LastSDLeftCode.ToString, "", 0, "")
				Return False
			End If
		End If
		
		If ret Then
			myControlValidity.SDLeftCode = LastSDLeftCode
			myControlValidity.SDInternalRef = SDInternalRef
            myControlValidity.SDLawControl = SelectedLawControl
            myControlValidity.SDHourPeriod = ESDHourPeriod.H24
            myControlValidity.SDTempo = ESDTempo.Immediate
			ret = myControlValidity.AddNew(False)
			' The second store is written only after the first insert succeeds.
			If ret Then ret = GGSD370.AddNewValidity(myControlValidity, False)
		End If
		
		Me.Cursor = System.Windows.Forms.Cursors.Default
		CreateControlValidity = ret
	End Function
	
	''' <summary>
	''' The code is the product type code, unit code and usage concatenated without separators, e.g.
	''' "ADU", "D" and 3 give "ADUD3"; an empty product type just drops its part.
	''' </summary>
	Private Function MakeVSDCode(ByVal V As GACSkiValidityLink) As String
		MakeVSDCode = V.GProductType_Code.Value & V.GUnit_Code.Value & V.GUsage.ToString
	End Function
	
	''' <summary>
	''' Adds one credit record, of a type chosen by the law control, for the link's internal
	''' reference and saves it in both stores. An unknown unit returns False. A law control not
	''' handled here writes nothing and returns the unit lookup result.
	''' </summary>
	Private Function MajCredit(ByVal SDLawControl As ELawControl, ByVal ACSkiV As GACSkiValidityLink) As Boolean
		Dim MaUnit As GData.GUnit
		MaUnit = New GData.GUnit
		
		' Change NumberOfSame for unit that's not DAY
		' and generate NumberOfUnit for all product
		Dim TimeC As GACSkiTimeCredit
		Dim NoConsTimeC As GACSkiNoConsTimeCredit
		Dim MultiC As GACSkiMultiCredit
		Dim PointC As GACSkiPointCredit
		Dim sectionC As GACSkiSectionCredit
		TimeC = New GACSkiTimeCredit
		NoConsTimeC = New GACSkiNoConsTimeCredit
		PointC = New GACSkiPointCredit
		sectionC = New GACSkiSectionCredit
		MultiC = New GACSkiMultiCredit
		
		Dim ret As Boolean = UpgradeSupport.GD.FindUnit(ACSkiV.GUnit_CompanyCode, ACSkiV.GUnit_Code, MaUnit)
		If ret Then
			Select Case SDLawControl
				'Norway / sweden
                Case ELawControl.Gms, ELawControl.GSDCControlLaw_Sweden
                    TimeC.ACSkiValidity_SDInternalRef = ACSkiV.ACSkiValidity_SDInternalRef
                    ' Only day and hour reference units are mapped; other units leave SDRefUnit at
                    ' the value it had when the credit object was created.
                    Select Case MaUnit.RefUnit
                        Case GData.GDeclaration.ERefUnit.ERUDay
                            TimeC.SDRefUnit = ESDRefUnit.DAY
                        Case GData.GDeclaration.ERefUnit.ERUHour
                            TimeC.SDRefUnit = ESDRefUnit.HOUR
                    End Select
                    ' The credit size is usage times the unit's reference count, e.g. usage 3 of a
                    ' 2-day unit gives 6 days.
                    TimeC.SDNumberOfUnit = ACSkiV.GUsage * MaUnit.NumberOfRefUnit.Value
                    ret = TimeC.AddNew(False)
                    If ret Then ret = GGSD370.UpdateTimeCredit(TimeC, False)

                'Sweden
                Case ELawControl.Gsw, ELawControl.GSDCControlLaw_Sweden2000
                    NoConsTimeC.ACSkiValidity_SDInternalRef = ACSkiV.ACSkiValidity_SDInternalRef
                    NoConsTimeC.SDRefUnit = ESDRefUnit.SEASON
                    NoConsTimeC.SDTotalNumberOfUnit = 1
                    ' A day unit becomes one day with the usage as hours per day; any other unit
                    ' gives usage units over one season.
                    Select Case MaUnit.RefUnit
                        Case GData.GDeclaration.ERefUnit.ERUDay
                            NoConsTimeC.SDNumberOfUnit = 1
                            NoConsTimeC.SDHourByDay = ACSkiV.GUsage
                        Case Else
                            NoConsTimeC.SDNumberOfUnit = ACSkiV.GUsage
                    End Select
                    ret = NoConsTimeC.AddNew(False)
                    If ret Then ret = GGSD370.UpdateNoConsTimeCredit(NoConsTimeC, False)

                    'Slovenie
                Case ELawControl.Gsl, ELawControl.GSDCControlLaw_Slovenia
                    PointC.ACSkiValidity_SDInternalRef = ACSkiV.ACSkiValidity_SDInternalRef
                    ' Point credit: usage is the number of points, valid for one season.
                    PointC.SDNumberOfPoint = ACSkiV.GUsage
                    PointC.SDRefUnit = ESDRefUnit.SEASON
                    PointC.SDNumberOfUnit = 1
                    ret = PointC.AddNew(False)
                    If ret Then ret = GGSD370.UpdatePointCredit(PointC, False)

                    'Croatie
                Case ELawControl.GSDCControlLaw_Croatia
                    sectionC.ACSkiValidity_SDInternalRef = ACSkiV.ACSkiValidity_SDInternalRef
                    Select Case MaUnit.RefUnit
                        Case GData.GDeclaration.ERefUnit.ERUDay
                            sectionC.SDRefUnit = ESDRefUnit.DAY
                        Case GData.GDeclaration.ERefUnit.ERUHour
                            sectionC.SDRefUnit = ESDRefUnit.HOUR
                    End Select
                    ' Section credit uses the same usage times reference count as the time credit.
                    sectionC.SDNumberOfUnit = ACSkiV.GUsage * MaUnit.NumberOfRefUnit.Value

                    ret = sectionC.AddNew(False)
                    If ret Then ret = GGSD370.UpdateSectionCredit(sectionC, False)

                    'France crédit multi
                Case ELawControl.GSDCControlLaw_France
                    MultiC.ACSkiValidity_SDInternalRef = ACSkiV.ACSkiValidity_SDInternalRef
                    Select Case MaUnit.RefUnit
                        Case GData.GDeclaration.ERefUnit.ERUDay
                            MultiC.SDRefUnit = ESDRefUnit.DAY
                        Case GData.GDeclaration.ERefUnit.ERUHour
                            MultiC.SDRefUnit = ESDRefUnit.HOUR
                    End Select
                    ' Multi credit is sized the same way, usage times the unit's reference count.
                    MultiC.SDNumberOfUnit = ACSkiV.GUsage * MaUnit.NumberOfRefUnit.Value

                    ret = MultiC.AddNew(False)
                    If ret Then ret = GGSD370.UpdateMultiCredit(MultiC, False)
            End Select
        End If
        MajCredit = ret
    End Function
	
	Private Sub mdiACSkiValidityLink_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The prompt appears only after Cancel on a modified form outside Create mode; answering
        ' No keeps the form open and clears Cal, so a later close does not prompt unless Cancel is
        ' pressed again.
        If Modify And Cal And Not Create Then
            If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.ETMBModificationLost) = MsgBoxResult.No Then
                e.Cancel = True
                Cal = False
            End If
        End If
    End Sub

    Private Sub cboCompany_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCompany.SelectedIndexChanged
        If bLoadComplete Then
            ' With suppliers only applies to a specific company, so the checkbox is disabled for
            ' the sentinel.
            chkWithSuppliers.Enabled = (cboCompany.SelectedItem IsNot AllCompanies)
            LoadComboGData()
        End If
    End Sub

	''' <summary>
	''' Toggling suppliers changes the company filter, so both item lists are rebuilt.
	''' </summary>
	Private Sub chkWithSuppliers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWithSuppliers.CheckedChanged
		If bLoadComplete Then
			LoadComboGData()
		End If
	End Sub
End Class

' Maintains links that tie a combination of contract customer, price group, product type, customer
' type and more-info code/value to a control customer type in a given domain, in one of two modes
' picked by the caller before the form loads. With Create set, the user chooses an existing
' control customer type and one link is written per chosen price group. With bAutoGenerate set,
' every combination of the selected or pattern-matched items is tried, and a new control customer
' type plus its link is created for each one that appears in G7 and is not yet linked. Both modes
' share the company-filtered item lists built by LoadComboGData, and the Change handlers keep the
' OK button in step through UpdateContext. Closing asks for confirmation only after Cancel and
' removes the form from the MDI registry.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Friend Class mdiACSkiCustomerTypeLink
	Inherits System.Windows.Forms.Form
	'=======================================================================================
	'TITLE          : ACSkiCustomerTypeLinkForm
	'
	'DESCRIPTION    : Add / Modify "Control Customer Type" to the equivalence link "G7 with Control" in the database
	'               : Auto Generate EQ-CT Link
	'
	'UPDATE         : Autogeneration: Warning message if all combination
	'               : 2.40.013 Modify control customer type for display new translate
	'               : 2.40.013 Display "MsgNotFoundInG7" message in other language
	'=======================================================================================

	Private Enum ELabel
		''' <summary>
		''' Each value is a message number looked up with FindMessage in the MyDomain domain, so the
		''' explicit numbers must match the message table; None takes the next value after
		''' TitleSelectPriceGroup, that is 23.
		''' </summary>
		ETitle = 0
		ETitleNew
		ELlblContractCustomer
		ELlblPriceGroup
		ELlblProductType
		ELlblCustomerType
		ELlblMoreInfo
		ELlblValue
		ELlblSDInternalRef
		ELlblAutoSDInternalRef
		ELlblDomain
		MsgExist = 12
		MsgNotFoundInG7 = 14
		MsgAlreadyExist = 18
		MsgGenerate = 19
		chkMultPriceGroup = 20
		cmdSelectPriceGroup = 21
		TitleSelectPriceGroup = 22
		None
	End Enum

	''' <summary>
	''' Message domain passed to FindMessage for this form's own texts; the company filter texts use
	''' domain 46 instead.
	''' </summary>
	Private Const MyDomain As Short = 16 'myContryDomainCode
	Private Const SDLABELMAX As Integer = 40

	''' <summary>
	''' In Create mode this is the domain searched for existing links and used to filter the SD
	''' internal reference list; in auto-generate mode it only preselects the domain combo.
	''' </summary>
	Public CTSDDomainCode As Short 'Customer Type SDDomainCode
	''' <summary>
	''' Create and bAutoGenerate must be set before Load, which picks the layout from them; Create
	''' is tested first everywhere, and with neither set OK just closes the form.
	''' </summary>
	Public Create As Boolean
	Public bAutoGenerate As Boolean 'Tool for auto-generate EQ-CT Link

	''' <summary>
	''' Result of the cashier right check; OK stays disabled without it.
	''' </summary>
	Private AllowUp As Boolean
	Private MDIKey As String
	Private Modify As Boolean
	''' <summary>
	''' Set only by Cancel; together with Modify it makes Closing ask before discarding changes.
	''' </summary>
	Private Cal As Boolean
	''' <summary>
	''' Nothing means no company filter, which also drops the company clause from the
	''' CustomerTypeInG7 count.
	''' </summary>
	Private FilterCompany As GData.GCompany
	Private FilterWithSuppliers As Boolean
	''' <summary>
	''' Sentinel first entry of cboCompany, recognised by reference comparison rather than by value.
	''' </summary>
	Private AllCompanies As New GData.GCompany
	''' <summary>
	''' Stays False until Load has finished, so the Change handlers ignore events raised while the
	''' combos are being filled.
	''' </summary>
	Private bLoadComplete As Boolean
	''' <summary>
	''' These lists are kept so MakeListSelected can match typed patterns and the price group dialog
	''' can offer the full set.
	''' </summary>
	Private ListProductType As GBasic.GItemList
	Private ListCustomerType As GBasic.GItemList
	Private ListMoreInfo As GBasic.GItemList
	Private ListPriceGroup As GBasic.GItemList
	Private ListContractCustomer As GBasic.GItemList
	''' <summary>
	''' Empty code and suffix stand for "no price group"; it is what the price group loops use when
	''' nothing is chosen.
	''' </summary>
	Private _nonePriceGroup As New GBasic.GItem(String.Empty, String.Empty, GGlobal.MMessage.FindMessage(MyDomain, ELabel.None))

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		' The form attaches itself to the main MDI window and registers under a new key at
		' construction, before Load runs.
		Me.MdiParent = GGlobal.MDIMainWindow
		GGlobal.MDIMainWindow.Show()
		Form_Initialize_Renamed()
	End Sub

	Private Sub LoadDomain()
		Dim sSQL As String

		' The domain combo stores SDDomainCode as its bound value and shows SDLabel.
		sSQL = "SELECT SDDomainCode,SDLabel FROM ACSkiDomain"

		GcboDomain.DSN = GGSDC.DSN
		GcboDomain.SQL = sSQL
		GcboDomain.BoundColumn = "SDDomainCode"
		GcboDomain.ListField = "SDLabel"

	End Sub


	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' Cal must be set before Close so the Closing handler knows the close came from Cancel.
		Cal = True
		Me.Close()
	End Sub

	Private Sub cmdHelp_Click()
		GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32(), "GUIControlInterface_CustomerTypeLink.htm")
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.WaitCursor
		' Create is checked first, so if both flags were set only CreateNew runs.
		If Create Then
			CreateNew()

		ElseIf (bAutoGenerate) Then
			AutoGenerate()

		End If
		GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.Default
		' The form closes after either path, including after a failure message; Cal is False here
		' so no confirmation is asked.
		Me.Close()
	End Sub

	''' <summary>
	''' Builds a single link from the combos, checks that the customer type occurs in G7, then
	''' writes one link per selected price group inside one transaction.
	''' </summary>
	Private Sub CreateNew()
		Dim ACSkiCTLink As New GSDControl.GACSkiCustomerTypeLink
		Dim ctlinkReturn As GSDControl.GACSkiCustomerTypeLink

		ACSkiCTLink.GContractCustomer_Code.Value = GcboContractCustomer.GetSelectedCode()
		ACSkiCTLink.GContractCustomer_CompanyCode.Value = GcboContractCustomer.GetSelectedSuffix()
		ACSkiCTLink.GProductType_Code.Value = GcboProductType.GetSelectedCode()
		ACSkiCTLink.GProductType_CompanyCode.Value = GcboProductType.GetSelectedSuffix()
		ACSkiCTLink.GCustomerType_Code.Value = GcboCustomerType.GetSelectedCode()
		ACSkiCTLink.GCustomerType_CompanyCode.Value = GcboCustomerType.GetSelectedSuffix()
		ACSkiCTLink.GMoreInfo_Code.Value = GcboMoreInfo.GetSelectedCode()
		ACSkiCTLink.GMoreInfo_CompanyCode.Value = GcboMoreInfo.GetSelectedSuffix()
		ACSkiCTLink.GMoreInfo_Value.Value = mskValue.Text
		ACSkiCTLink.ACSkiCustomerType_SDInternalRef = GcboSDInternalRef.BoundText

		'Return if the Customer Type is not find in G7
		If CustomerTypeInG7(ACSkiCTLink) = False Then
			MsgBox(GGlobal.MMessage.FindMessage(MyDomain, ELabel.MsgNotFoundInG7), MsgBoxStyle.Information, Me.Text)
			Exit Sub
		End If

		' All price groups are written in one transaction; the first failed Update or AddNew jumps
		' to bye, which ends it without committing and shows GGSDC.Error.
		GGSDC.BeginTransaction()

		For Each pg As GBasic.GItem In GetSelectedPriceGroups()
			ACSkiCTLink.GPriceGroup_Code.Value = pg.Code
			ACSkiCTLink.GPriceGroup_CompanyCode.Value = pg.Suffix

			' The search compares every field, including the price group just set, so each price
			' group is checked on its own.
			ctlinkReturn = FindACSkiCustomerTypeLink(CTSDDomainCode, ACSkiCTLink)

			'Create new CT Link : EQ_CT_Link if not exist
			If Not ctlinkReturn Is Nothing Then
				' In multi price group mode an existing link is rewritten in place by copying its
				' InternalRef, so its SD internal reference becomes the one chosen now; in single
				' mode the user is told it exists and nothing is written for that group.
				If chkMultPriceGroup.Checked Then
					ACSkiCTLink.InternalRef = ctlinkReturn.InternalRef
					If Not ACSkiCTLink.Update(False) Then GoTo bye
				Else
					MsgBox(GGlobal.MMessage.FindMessage(MyDomain, ELabel.MsgAlreadyExist), MsgBoxStyle.Information, Me.Text)
				End If
			Else
				If Not ACSkiCTLink.AddNew(False) Then GoTo bye
			End If
		Next

		GGSDC.EndTransaction(True)
		Exit Sub

bye:
		GGSDC.EndTransaction(False)
		GUI.GErrorMessage.Display(GGSDC.Error, True, "", "", Nothing)
	End Sub

	Private Sub Form_Initialize_Renamed()
		' Str puts a leading space before a positive number, which Trim removes: a counter of 5
		' gives the key "5". The counter is then incremented so the next form gets a distinct key,
		' and Closing removes this one.
		MDIKey = Trim(Str(GGlobal.MDIMainWindow.MDIKey))
		GGlobal.MDIMainWindow.MDIs.Add(Me, MDIKey, Nothing, Nothing)
		GGlobal.MDIMainWindow.MDIKey = GGlobal.MDIMainWindow.MDIKey + 1
	End Sub


	Private Sub mdiACSkiCustomerTypeLink_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.WaitCursor

		GGlobal.MDIMainWindow.CenterMDI(Me)
		' The cashier right is read once here; UpdateContext combines it with the other
		' conditions.
		AllowUp = GGlobal.UI.Cashier.Allow("SCDACSkiCustomerTypeLinkUpd")

		picCTLink.BackColor = System.Drawing.SystemColors.Control
		LoadMessage()

		' In Create mode the domain row is hidden and the SD internal reference row moves up into
		' its place, while OK and Cancel take the row it left; in auto-generate mode the domain
		' row stays and the SD internal reference row is hidden.
		If Create = True Then

			LoadComboControl()
			lblSDInternalRef.Visible = True
			GcboSDInternalRef.Visible = True
			lblDomain.Visible = False
			GcboDomain.Visible = False

			cmdOK.Top = lblSDInternalRef.Top
			cmdCancel.Top = cmdOK.Top

			lblSDInternalRef.Top = lblDomain.Top
			GcboSDInternalRef.Top = GcboDomain.Top

		ElseIf (bAutoGenerate) Then
			LoadDomain()
			lblSDInternalRef.Visible = False
			GcboSDInternalRef.Visible = False
			lblDomain.Visible = True
			GcboDomain.Visible = True
			' Preselects the caller's domain; the user may still pick another one, and
			' AutoGenerate reads the combo, not CTSDDomainCode.
			GcboDomain.BoundText = CStr(CTSDDomainCode)

			cmdOK.Top = lblSDInternalRef.Top
			cmdCancel.Top = cmdOK.Top
		End If

		' The form height ends SDLABELMAX pixels below the OK button wherever the layout placed
		' it.
		Me.Height = cmdOK.Top + cmdOK.Height + SDLABELMAX

		AllCompanies.Name.Value = GGlobal.MMessage.FindMessage(46, 0)
		cboCompany.Items.Add(AllCompanies)
		Dim companies As GData.GCompany() = GData.GCompany.GetAllCompanies()
		' With a single company there is nothing to choose, so the combo keeps only the
		' all-companies entry and is disabled.
		If companies.Length > 1 Then
			Me.cboCompany.Items.AddRange(companies)
		Else
			Me.cboCompany.Enabled = False
		End If

		Modify = False
		Cal = False
		' bLoadComplete is set before selecting index 0 so that the SelectedIndexChanged handler
		' fills every item combo through LoadComboGData.
		bLoadComplete = True
		cboCompany.SelectedIndex = 0
		UpdateContext()

		GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' Sets captions from the message table; the title and the SD internal reference caption depend
	''' on the mode.
	''' </summary>
	Private Sub LoadMessage()
		If Create = True Then
			Me.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ETitleNew)
		Else
			Me.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ETitle)
		End If

		lblContractCustomer.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblContractCustomer)
		lblPriceGroup.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblPriceGroup)
		lblProductType.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblProductType)
		lblCustomerType.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblCustomerType)
		lblMoreInfo.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblMoreInfo)
		lblValue.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblValue)
		lblDomain.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblDomain)

		If Create = True Then
			lblSDInternalRef.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblSDInternalRef)
		ElseIf bAutoGenerate Then
			lblSDInternalRef.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblAutoSDInternalRef)

		End If

		lblFilterCompany.Text = GGlobal.MMessage.FindMessage(46, 2)
		chkWithSuppliers.Text = GGlobal.MMessage.FindMessage(46, 1)
		chkMultPriceGroup.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.chkMultPriceGroup)

		cmdSelectPriceGroup.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.cmdSelectPriceGroup)

		cmdOK.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.GGUIOK)
		cmdCancel.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.GGUICancel)

	End Sub

	''' <summary>
	''' Rebuilds all five item lists from the current company and supplier filter and pushes them
	''' into the combos; it runs whenever cboCompany or chkWithSuppliers changes after load.
	''' </summary>
	Private Sub LoadComboGData()

		FilterWithSuppliers = chkWithSuppliers.Checked
		FilterCompany = CType(cboCompany.SelectedItem, GData.GCompany)

		' Both a missing selection and the sentinel mean every company, and FilterCompany is
		' cleared so later G7 checks apply no company clause.
		If (FilterCompany Is Nothing) Or (FilterCompany Is AllCompanies) Then
			FilterCompany = Nothing
			ListProductType = GData.GProductType.MakeItemListAllCompanies()
			ListCustomerType = GData.GCustomerType.MakeItemListAllCompanies()
			ListMoreInfo = GData.GMoreInfo.MakeItemListAllCompanies()
			ListPriceGroup = GData.GPriceGroup.MakeItemListAllCompanies()
			ListContractCustomer = GData.GContractCustomer.MakeItemListAllCompanies()
		Else
			ListProductType = GData.GProductType.MakeItemList(FilterCompany, FilterWithSuppliers)
			ListCustomerType = GData.GCustomerType.MakeItemList(FilterCompany, FilterWithSuppliers)
			ListMoreInfo = GData.GMoreInfo.MakeItemList(FilterCompany, FilterWithSuppliers)
			ListPriceGroup = GData.GPriceGroup.MakeItemList(FilterCompany, FilterWithSuppliers)
			ListContractCustomer = GData.GContractCustomer.MakeItemList(FilterCompany, FilterWithSuppliers)
		End If

		GcboProductType.SetItemList(ListProductType)
		GcboCustomerType.SetItemList(ListCustomerType)
		GcboMoreInfo.SetItemList(ListMoreInfo)
		GcboPriceGroup.SetItemList(ListPriceGroup)
		GcboContractCustomer.SetItemList(ListContractCustomer)
	End Sub

	''' <summary>
	''' Load the SDInternal selection list
	''' </summary>
	''' <remarks></remarks>
	Private Sub LoadComboControl()
		' Fills the control customer type combo for CTSDDomainCode, ordered by label.
		Dim sSQL As String

		'select Control Customer Type Label
		sSQL = "SELECT LTRIM(rtrim(SDInternalRef)) AS InternalRef, Left(SDCode + '     ', 6) + ' ' + SDLabel AS Label"
		sSQL = sSQL & " FROM ACSkiCustomerType"
		sSQL = sSQL & " WHERE SDDomainCode=" & CTSDDomainCode
		sSQL = sSQL & " ORDER BY SDLabel"

		'load data on the combo
		GcboSDInternalRef.DSN = GGSDC.DSN
		GcboSDInternalRef.SQL = sSQL
		GcboSDInternalRef.BoundColumn = "InternalRef"
		GcboSDInternalRef.ListField = "Label"

	End Sub

	''' <summary>
	''' Enables OK only when the mode's required fields are filled, the user has the update right
	''' and the UI is in connected mode.
	''' </summary>
	Private Sub UpdateContext()
		Dim bEnabled As Boolean

		bEnabled = True

		' Auto-generate accepts typed text in the customer type combo because it may be a code
		' pattern; Create needs an actual list selection and a chosen control customer type.
		If bAutoGenerate Then
			If Trim(GcboCustomerType.Text) = "" Then bEnabled = False
			If GcboDomain.BoundText = "" Then bEnabled = False
		Else
			If GcboCustomerType.SelectedIndex < 0 Then bEnabled = False
			If GcboSDInternalRef.BoundText = "" Then bEnabled = False
		End If

		cmdOK.Enabled = bEnabled And AllowUp And (GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect)

	End Sub

	Private Sub GcboContractCustomer_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboContractCustomer.Change
		' Change events during loading are ignored, so only user edits set Modify.
		If bLoadComplete Then
			Modify = True
			UpdateContext()
		End If
	End Sub

	Private Sub GcboCustomerType_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboCustomerType.Change
		If bLoadComplete Then
			Modify = True
			UpdateContext()
		End If
	End Sub

	Private Sub GcboDomain_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboDomain.Change
		If bLoadComplete Then
			Modify = True
			UpdateContext()
		End If
	End Sub

	Private Sub GcboMoreInfo_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboMoreInfo.Change
		If bLoadComplete Then
			Modify = True
			' With no more-info selected the value is cleared and disabled, so no value is stored
			' without a more-info code.
			If GcboMoreInfo.SelectedIndex < 0 Then
				'"MoreInfo" is None : reset the value
				mskValue.Text = ""
				mskValue.GEnabled = False
			Else
				mskValue.GEnabled = True
			End If

			UpdateContext()
		End If
	End Sub

	Private Sub GcboPriceGroup_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboPriceGroup.Change
		If bLoadComplete Then
			Modify = True
			UpdateContext()
		End If
	End Sub

	Private Sub GcboProductType_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboProductType.Change
		If bLoadComplete Then
			Modify = True
			UpdateContext()
		End If
	End Sub

	Private Sub GcboSDInternalRef_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboSDInternalRef.Change
		If bLoadComplete Then
			Modify = True
			UpdateContext()
		End If
	End Sub

	Private Sub mskValue_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskValue.Change
		If bLoadComplete Then
			Modify = True
			UpdateContext()
		End If
	End Sub

	''' <summary>
	''' Turns a combo into the item list to iterate: a selected item gives a one-item list; empty
	''' text gives one blank item, so the generation loops still run once with empty codes; other
	''' text gives all items whose code matches it through GetItemsWithCodeLike.
	''' </summary>
	Private Function MakeListSelected(ByVal AllItems As GBasic.GItemList, ByVal gcbo As GXComboBox.GComboBox) As GBasic.GItemList
		Dim label As String
		Dim List As GBasic.GItemList

		If gcbo.SelectedItem Is Nothing Then
			label = gcbo.Text.Trim()

			If label = String.Empty Then
				List = New GBasic.GItemList(False, True)
				List.Add(New GBasic.GItem(String.Empty, String.Empty, Nothing))
			Else
				List = AllItems.GetItemsWithCodeLike(label)
			End If
		Else
			List = New GBasic.GItemList(False, True)
			List.Add(gcbo.SelectedItem)
		End If

		MakeListSelected = List
	End Function

	''' <summary>
	''' Never returns an empty array: with nothing chosen it returns the none price group, so
	''' callers' loops always run at least once.
	''' </summary>
	Private Function GetSelectedPriceGroups() As GBasic.GItem()
		If chkMultPriceGroup.Checked Then
			If lstPriceGroup.Items.Count > 0 Then
				' The array is sized to the list count and filled with CopyTo.
				Dim items As GBasic.GItem() = (New GBasic.GItem(lstPriceGroup.Items.Count - 1) {})
				lstPriceGroup.Items.CopyTo(items, 0)
				Return items
			Else
				Return (New GBasic.GItem() {_nonePriceGroup})
			End If
		Else
			If GcboPriceGroup.SelectedItem Is Nothing Then
				Return (New GBasic.GItem() {_nonePriceGroup})
			Else
				Return (New GBasic.GItem() {GcboPriceGroup.SelectedItem})
			End If
		End If
	End Function

	''' <summary>
	''' Walks every combination of contract customer, price group, product type, customer type and
	''' more-info. It counts in nbr those found in G7 and in nbrCreate those newly created. For
	''' example, 2 contract customers with 3 product types and single other entries give 6
	''' combinations; if 4 are in G7 and 1 is already linked, nbr is 4, nbrCreate is 3 and the
	''' message ends "3 / 4".
	''' </summary>
	Private Sub AutoGenerate()
		Dim nbr As Integer = 0
		Dim nbrCreate As Integer = 0
		' The domain combo's BoundText is converted to Short implicitly under Option Strict Off.
		Dim SDDomainCode As Short = GcboDomain.BoundText

		Dim ptLst As GBasic.GItemList = MakeListSelected(ListProductType, GcboProductType)
		Dim ctLst As GBasic.GItemList = MakeListSelected(ListCustomerType, GcboCustomerType)
		Dim miLst As GBasic.GItemList = MakeListSelected(ListMoreInfo, GcboMoreInfo)
		Dim ccLst As GBasic.GItemList = MakeListSelected(ListContractCustomer, GcboContractCustomer)
		Dim pgLst As GBasic.GItem() = GetSelectedPriceGroups()


		' One link object is reused, with its fields overwritten at every loop level before each
		' check and insert.
		Dim ACSCTLink As New GSDControl.GACSkiCustomerTypeLink

		' Two transactions are opened together and are committed or ended on failure together, so
		' a link and its control customer type stay consistent.
		GGSDC.BeginTransaction()
		GGSD370.BeginTransaction()

		'Create EQ-CT Link
		For Each CCCode As GBasic.GItem In ccLst
			ACSCTLink.GContractCustomer_Code.Value = CCCode.Code
			ACSCTLink.GContractCustomer_CompanyCode.Value = CCCode.Suffix

			For Each PGCode As GBasic.GItem In pgLst
				ACSCTLink.GPriceGroup_Code.Value = PGCode.Code
				ACSCTLink.GPriceGroup_CompanyCode.Value = PGCode.Suffix

				For Each PTCode As GBasic.GItem In ptLst
					ACSCTLink.GProductType_Code.Value = PTCode.Code
					ACSCTLink.GProductType_CompanyCode.Value = PTCode.Suffix

					For Each CTCode As GBasic.GItem In ctLst
						ACSCTLink.GCustomerType_Code.Value = CTCode.Code
						ACSCTLink.GCustomerType_CompanyCode.Value = CTCode.Suffix

						For Each MICode As GBasic.GItem In miLst
							ACSCTLink.GMoreInfo_Code.Value = MICode.Code
							ACSCTLink.GMoreInfo_CompanyCode.Value = MICode.Suffix
							ACSCTLink.GMoreInfo_Value.Value = mskValue.Text

							'Create Customer Type if not exist
							If CustomerTypeInG7(ACSCTLink) Then
								nbr = nbr + 1
								If Not IsExist(SDDomainCode, ACSCTLink) Then
									Dim SDCode As New GBasic.GBString
									Dim SDLabel As New GBasic.GBString
									Dim SDInternalRef As Integer

									SDCode.Value = MakeCTSDCode(ACSCTLink)
									SDLabel.Value = MakeSDLabel(CCCode, PGCode, PTCode, CTCode, MICode, ACSCTLink.GMoreInfo_Value.Value)

									' The next internal reference is read again for every new
									' record, so each insert inside the transaction gets the last
									' value plus one.
									If Not GGSD370.FindLastSDInternalRef(SDDomainCode, GSDControl.GDeclaration.ESDCode.ESDCodeALL, SDInternalRef) Then GoTo bye
									ACSCTLink.ACSkiCustomerType_SDInternalRef = SDInternalRef + 1

									' The control customer type is created before the link, so the
									' link's SDInternalRef points to a row that exists.
									If Not CreateControlCustomerType(SDDomainCode, SDCode, SDLabel, ACSCTLink.ACSkiCustomerType_SDInternalRef) Then GoTo bye
									If Not ACSCTLink.AddNew(False) Then GoTo bye
									nbrCreate = nbrCreate + 1
								End If
							End If
						Next
					Next
				Next

			Next
		Next

		GGSDC.EndTransaction(True)
		GGSD370.EndTransaction(True)

		' A count of zero means no combination appears in G7; nothing was created, and only the
		' not-found message is shown.
		If nbr = 0 Then
			MsgBox(GGlobal.MMessage.FindMessage(MyDomain, ELabel.MsgNotFoundInG7), MsgBoxStyle.Information, Me.Text)
			Exit Sub
		End If

		Dim message As String
		If nbr <> nbrCreate Then
			message = GGlobal.MMessage.FindMessage(MyDomain, ELabel.MsgExist) & vbNewLine & GGlobal.MMessage.FindMessage(MyDomain, ELabel.MsgGenerate) & " " & nbrCreate & " / " & nbr
		Else
			message = GGlobal.MMessage.FindMessage(MyDomain, ELabel.MsgGenerate) & " " & nbrCreate
		End If

		MsgBox(message, MsgBoxStyle.Information, Me.Text)

		Exit Sub

bye:
		GGSDC.EndTransaction(False)
		GGSD370.EndTransaction(False)
		GUI.GErrorMessage.Display(GGSDC.Error, True, "", "", Nothing)
	End Sub

	''' <summary>
	''' Joins the label text of each item whose code is not empty, each followed by a space, then
	''' appends the more-info value and cuts the result to 40 characters.
	''' </summary>
	Private Function MakeSDLabel(ByVal CCCode As GBasic.GItem, ByVal PGCode As GBasic.GItem, ByVal PTCode As GBasic.GItem, ByVal CTCode As GBasic.GItem, ByVal MICode As GBasic.GItem, ByVal MIValue As String) As String
		Dim label As String = String.Empty

		MakeLabelItem(label, CCCode)
		MakeLabelItem(label, PGCode)
		MakeLabelItem(label, PTCode)
		MakeLabelItem(label, CTCode)
		MakeLabelItem(label, MICode)

		MakeSDLabel = Strings.Left(label & MIValue, SDLABELMAX)
	End Function

	Private Sub MakeLabelItem(ByRef label As String, ByVal Item As GBasic.GItem)
		' Blank items such as the none price group add nothing, so unused dimensions leave no gaps
		' in the label.
		If Item.Code <> String.Empty Then
			label = label & Item.GetLabelWithoutCode() & " "
		End If
	End Sub

	''' <summary>
	''' Returns False with GGSDC.Error describing the failure, which AutoGenerate then displays.
	''' </summary>
	Private Function CreateControlCustomerType(ByVal SDDomainCode As Short, ByVal SDCode As GBasic.GBString, ByVal SDLabel As GBasic.GBString, ByVal SDInternalRef As Integer) As Boolean
		Dim CTSDRightCode As Short
		Dim ACSkiCT As New GSDControl.GACSkiCustomerType


		ACSkiCT.SDDomainCode = SDDomainCode
		ACSkiCT.SDCode.Value = SDCode.Value
		ACSkiCT.SDLabel.Value = SDLabel.Value

		'Find last SDRightCode
		If Not GGSD370.FindLastSDRightCode(ACSkiCT.SDDomainCode, CTSDRightCode) Then Return False
		' The new right code is the domain's last one plus one: a last value of 254 gives 255,
		' which is accepted, while 255 gives 256, which is rejected below.
		CTSDRightCode = CTSDRightCode + 1

		If CTSDRightCode > 255 Then
			GGSDC.Error.InitWithString("Right code is greater than 255", GBasic.GDeclaration.EErrorLevel.ERRORLEVELERROR, Me.GetType().Name, System.Reflection.MethodBase.GetCurrentMethod().Name, CTSDRightCode.ToString, "", 0, "")
			Return False
		End If

		ACSkiCT.SDRightCode = CTSDRightCode
		ACSkiCT.SDInternalRef = SDInternalRef

		' The record is added through ACSkiCT and then through GGSD370.AddNewCustomerType, and
		' either failure aborts the creation.
		If ACSkiCT.AddNew(False) = False Then Return False
		If GGSD370.AddNewCustomerType(ACSkiCT, False) = False Then Return False

		CreateControlCustomerType = True

	End Function

	Private Function IsExist(ByVal SDDomainCode As Short, ByVal ACSkiCustomerTypeLink As GSDControl.GACSkiCustomerTypeLink) As Boolean
		Return Not FindACSkiCustomerTypeLink(SDDomainCode, ACSkiCustomerTypeLink) Is Nothing
	End Function

	''' <summary>
	''' Scans every link of the domain with FindFirst and FindNext, comparing all eleven key fields,
	''' and returns the matching record or Nothing. The returned object is the same instance that
	''' FindNext refills.
	''' </summary>
	Private Function FindACSkiCustomerTypeLink(ByVal SDDomainCode As Short, ByVal ACSkiCustomerTypeLink As GSDControl.GACSkiCustomerTypeLink) As GSDControl.GACSkiCustomerTypeLink
		Dim retreive As New GSDControl.GACSkiCustomerTypeLink
		Dim res As Boolean

		res = GGSDC.FindFirstCustomerTypeLink(SDDomainCode, retreive)

		While res
			If retreive.GContractCustomer_Code.Value = ACSkiCustomerTypeLink.GContractCustomer_Code.Value And retreive.GContractCustomer_CompanyCode.Value = ACSkiCustomerTypeLink.GContractCustomer_CompanyCode.Value And retreive.GPriceGroup_Code.Value = ACSkiCustomerTypeLink.GPriceGroup_Code.Value And retreive.GPriceGroup_CompanyCode.Value = ACSkiCustomerTypeLink.GPriceGroup_CompanyCode.Value And retreive.GProductType_Code.Value = ACSkiCustomerTypeLink.GProductType_Code.Value And retreive.GProductType_CompanyCode.Value = ACSkiCustomerTypeLink.GProductType_CompanyCode.Value And retreive.GCustomerType_Code.Value = ACSkiCustomerTypeLink.GCustomerType_Code.Value And retreive.GCustomerType_CompanyCode.Value = ACSkiCustomerTypeLink.GCustomerType_CompanyCode.Value And retreive.GMoreInfo_Code.Value = ACSkiCustomerTypeLink.GMoreInfo_Code.Value And retreive.GMoreInfo_CompanyCode.Value = ACSkiCustomerTypeLink.GMoreInfo_CompanyCode.Value And retreive.GMoreInfo_Value.Value = ACSkiCustomerTypeLink.GMoreInfo_Value.Value Then
				Return retreive
			End If

			res = GGSDC.FindNextCustomerTypeLink(retreive)
		End While

		Return Nothing

	End Function

	''' <summary>
	''' Counts matching rows in the Ticket table: customer type code and company always, the company
	''' filter when set, and the product type only when one is given. A failed query returns False,
	''' which callers treat as not found.
	''' </summary>
	Private Function CustomerTypeInG7(ByVal ACSkiCustomerTypeLink As GSDControl.GACSkiCustomerTypeLink) As Boolean
		Dim RdoTmp As GBasic.GMDBResultSet
		Dim sSQL As String

		RdoTmp = Nothing
		sSQL = "SELECT count(*) as NBR"

		sSQL = sSQL & " FROM Ticket"
		sSQL = sSQL & " WHERE CustomerType_Code" & ACSkiCustomerTypeLink.GCustomerType_Code.VBtoSQLEgal()
		sSQL = sSQL & " AND CustomerType_CompanyCode" & ACSkiCustomerTypeLink.GCustomerType_CompanyCode.VBtoSQLEgal()

		If Not FilterCompany Is Nothing Then
			sSQL = sSQL & " AND CompanyCode" & FilterCompany.ConfigCodeToSQLEgal(FilterWithSuppliers)
		End If

		If ACSkiCustomerTypeLink.GProductType_Code.Value <> "" Then
			sSQL = sSQL & " AND ProductType_Code" & ACSkiCustomerTypeLink.GProductType_Code.VBtoSQLEgal()
			sSQL = sSQL & " AND ProductType_CompanyCode" & ACSkiCustomerTypeLink.GProductType_CompanyCode.VBtoSQLEgal()
		End If

		If Not GD.ExecuteQueryWithResultNoNbr(sSQL, RdoTmp) Then Return False

		CustomerTypeInG7 = RdoTmp.rdoColumns("NBR").Value > 0
		RdoTmp.Close()

	End Function

	Private Function MakeCTSDCode(ByRef ACSkiCTLink As GSDControl.GACSkiCustomerTypeLink) As String
		'Fields of table "ACSkiCustomerType"
		'SDInternalRef    :  ACSkiCustomerTypeLink.ACSkiCustomerType_SDInternalRef (autoincrement, primary key)
		'SDCode           :  built from the first characters of the link codes and value
		'SDLabel          : Automatic label from parameters
		'SDRightCode      : From table "ACSkiRight"


		Dim CCCode As String = Strings.Left(ACSkiCTLink.GContractCustomer_Code.Value, 1)

		Dim PGCode As String = Strings.Left(ACSkiCTLink.GPriceGroup_Code.Value, 1)

		Dim PTCode As String = ACSkiCTLink.GProductType_Code.Value

		Dim CTCode As String = ACSkiCTLink.GCustomerType_Code.Value

		Dim MICode As String = Strings.Left(ACSkiCTLink.GMoreInfo_Code.Value, 1)

		Dim MIVValue As String = Strings.Left(ACSkiCTLink.GMoreInfo_Value.Value, 1)

		' Only the first character of contract customer, price group, more-info code and value is
		' kept, while product type and customer type stay whole. For example, codes "ABC", "P1",
		' "SKI", "AD" with no more-info give "APSKIAD".
		Return CCCode & PGCode & PTCode & CTCode & MICode & MIVValue
	End Function

	Private Sub mdiACSkiCustomerTypeLink_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Confirmation is asked only when Cancel was pressed after an edit and not in Create mode;
		' answering No keeps the form open and resets Cal so a later close does not ask again
		' unless Cancel is pressed.
		If Modify And Cal And Not Create Then
			If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.ECancelModifications) = MsgBoxResult.No Then
				e.Cancel = True
				Cal = False
				Exit Sub
			End If
		End If

		' The MDI registration from construction is removed with the same key.
		GGlobal.MDIMainWindow.MDIs.Remove(MDIKey)

		If GGlobal.UI.ReturnList = True Then
			' When the list form is requested, it is shown modally only once no other instance of
			' this form remains open.
			If Not GGlobal.MDIMainWindow.IsOpen("mdiACSkiCustomerTypeLink") Then
				Me.Hide()
				Dim ctlfrm As New frmACSkiCustomerTypeLinkList
				ctlfrm.ShowDialog()
				ctlfrm.Dispose()
			End If
		End If

		' Errors while closing the combo's connection are ignored so closing always completes.
		On Error Resume Next
		GcboSDInternalRef.GConnectClose()
		On Error GoTo 0

	End Sub

	Private Sub cboCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCompany.SelectedIndexChanged
		If bLoadComplete Then
			' The suppliers option only applies to a single company, so it is disabled for the
			' all-companies entry.
			chkWithSuppliers.Enabled = (cboCompany.SelectedItem IsNot AllCompanies)
			LoadComboGData()
		End If
	End Sub
	Private Sub chkWithSuppliers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWithSuppliers.CheckedChanged
		If bLoadComplete Then LoadComboGData()
	End Sub
	''' <summary>
	''' Switches between the single price group combo and the multi-select list with its selection
	''' button; GetSelectedPriceGroups reads whichever one this checkbox selects.
	''' </summary>
	Private Sub chkMultPriceGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultPriceGroup.CheckedChanged
		Dim isMult As Boolean = chkMultPriceGroup.Checked
		lstPriceGroup.Visible = isMult
		cmdSelectPriceGroup.Visible = isMult
		GcboPriceGroup.Visible = Not isMult
	End Sub
	Private Sub cmdSelectPriceGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectPriceGroup.Click
		' The dialog offers the none price group followed by every price group of the current
		' company filter, with the current list preselected.
		Dim List As New List(Of GBasic.GItem)
		List.Add(_nonePriceGroup)
		List.AddRange(ListPriceGroup.ToArray())

		Dim params As New GUI.AskItemsParams
		params.List = List
		params.DefaultSelectedItems = lstPriceGroup.Items
		params.AllowEmptyLine = False
		params.FormTitle = GGlobal.MMessage.FindMessage(MyDomain, ELabel.TitleSelectPriceGroup)
		params.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		params.ShowFilter = False
		params.SortList = True
		Dim selection As Object() = GU.AskItems(params)
		' The list is replaced only on a non-empty result, so cancelling the dialog keeps the
		' previous selection.
		If Not selection Is Nothing AndAlso selection.Length > 0 Then
			lstPriceGroup.Items.Clear()
			lstPriceGroup.Items.AddRange(selection)
		End If
	End Sub
End Class

' Lists the links between ski customer types and contract customer, price group, product type,
' customer type and more-info codes for one ski domain, and lets the user filter, sort, delete,
' print or open them. Filter boxes and the domain combo feed MakeReq, which builds the grid SQL
' and the report sort key, and RefreshList reloads the grid and writes a row count to the status
' bar. The Shared CTLink fields and sort fields outlive the form: Closing writes the filters into
' them and Load reads them back, so a reopened list shows the same criteria and order. Each
' command handler rebuilds or refreshes the list and then calls UpdateContext to re-enable
' buttons.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmACSkiCustomerTypeLinkList
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Message domain for this form's captions and status texts; MyDomainReport is the separate
	''' domain the printed report's titles and headings are read from.
	''' </summary>
	Private Const MyDomain As GDeclaration.EUIControlDomain = GDeclaration.EUIControlDomain.EUICDACSkiCustomerTypeLinkList
	Private Const MyDomainReport As GDeclaration.EUIControlDomain = GDeclaration.EUIControlDomain.EUICDReportACSkiCustomerTypeLink
	Private MyForm As New GUI.GForm
	Private MyList As New GUI.GTDBGrid
	''' <summary>
	''' The grid itself, taken from MyList.List during Load; every column access goes through it
	''' using the Col indices.
	''' </summary>
	Private TL As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	''' <summary>
	''' Set once at Load from the cashier's right to update links; it gates New, Auto and Delete.
	''' </summary>
	Dim AllowUpd As Boolean
	''' <summary>
	''' True from Load until the first GcboDomain Change event, which is then skipped so that
	''' choosing the domain during Load does not rebuild the list before the grid is set up.
	''' </summary>
	Dim First As Boolean
	''' <summary>
	''' Report sort field produced by MakeReq alongside the SQL, prefixed with + or - for the
	''' direction; cmdPrint passes it to the report.
	''' </summary>
	Dim ReportSort As String
	''' <summary>
	''' Filter values kept across form instances: Closing stores each box's text here and Load
	''' copies them back. A CTLinkDomain of 0 means no domain was saved, so Load falls back to
	''' FindDefaultDomain.
	''' </summary>
	Public Shared CTLinkDomain As Short
	Public Shared CTLinkCC As String
	Public Shared CTLinkCC_Comp As String
	Public Shared CTLinkPG As String
	Public Shared CTLinkPG_Comp As String
	Public Shared CTLinkP As String
	Public Shared CTLinkP_Comp As String
	Public Shared CTLinkC As String
	Public Shared CTLinkC_Comp As String
	Public Shared CTLinkMI As String
	Public Shared CTLinkMI_Comp As String

	''' <summary>
	''' Saved bound value of the customer-type combo GcboCC, restored by LoadCombo.
	''' </summary>
	Public Shared CTLinkCCT As String
	Public Shared CTLinkSDCode As String
	
	''' <summary>
	''' Grid column positions; Load binds each index to a result field, so the values must match the
	''' grid's column order. COTHER is not a column and selects the default multi-column order in
	''' MakeReq.
	''' </summary>
	Public Enum Col
		CCCUST = 0
		CCCUST_COMP = 1
		CPGROU = 2
		CPGROU_COMP = 3
		CPTYPE = 4
		CPTYPE_COMP = 5
		CCTYPE = 6
		CCTYPE_COMP = 7
		CMINFO = 8
		CMINFO_COMP = 9
		CSDCODE = 10
		CLABEL = 11
		CNUM = 12
		CSDNUM = 13
		COTHER = 999
	End Enum
	
	''' <summary>
	''' Current sort column and direction, Shared so a reopened list keeps the last header-click
	''' order. They start at COTHER and ascending.
	''' </summary>
	Private Shared colOrder As Col = Col.COTHER
	Private Shared descOrder As Boolean = False
	
	''' <summary>
	''' Message numbers looked up in MyDomain for captions and status texts; the values are keys,
	''' not positions.
	''' </summary>
	Private Enum ELabel
		EColContractCustomer = 0
		EColPriceGroup = 1
		EColProductType = 2
		EColCustomerType = 3
		EColMoreInfo = 4
		EColLabel = 5
		ETitle = 6
		EStatus = 7
		EStatusOn = 8
		EcmdAuto = 9
		ElblDomain = 21
		EColSDCode = 22
	End Enum
	
	''' <summary>
	''' Message numbers in MyDomainReport for the report title, edit stamp and column headings.
	''' </summary>
	Private Enum ECTLReport
		ECTLRTitle = 0
		ECTLREdit = 1
		ECTLRGCC = 2
		ECTLRGPG = 3
		ECTLRGPT = 4
		ECTLRGCT = 5
		ECTLRGMI = 6
		ECTLRGCTC = 7
		ECTLRTicketing = 8
		ECTLRControl = 9
	End Enum
	
	''' <summary>
	''' Enables buttons from the update right, the visible row count and the connection mode. Delete
	''' needs all three; Print needs only rows. Called after every list change and on each row or
	''' column change.
	''' </summary>
	Private Sub UpdateContext()
		Dim rate As Double
		
		' Reads the hidden reference of the current row into rate; an empty cell leaves it at 0.
		If TL.Columns(Col.CNUM).Text <> "" Then
			rate = TL.Columns(Col.CNUM).Text
		End If
		
		
		cmdDelete.Enabled = AllowUpd And (TL.VisibleRows > 0)
		cmdNew.Enabled = AllowUpd
		cmdPrint.Enabled = TL.VisibleRows > 0
		cmdAuto.Enabled = AllowUpd
		
		' Delete stays off unless UI.CurrentMode is connect mode, even when the user may update
		' and rows are shown.
		cmdDelete.Enabled = cmdDelete.Enabled And (UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect)
	End Sub
	
	
	''' <summary>
	''' Opens the link editor in auto-generate mode for the chosen domain and closes this list;
	''' closing runs the Closing handler, so the filters are saved first.
	''' </summary>
	Private Sub cmdAuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAuto.Click
		Dim FormSelected As New mdiACSkiCustomerTypeLink
		
		FormSelected.Create = False
		FormSelected.bAutoGenerate = True
		FormSelected.CTSDDomainCode = CShort(GcboDomain.BoundText)
		FormSelected.Show()
		Close()
	End Sub
	
	''' <summary>
	''' Empties every filter box and the customer-type combo, then rebuilds and reloads the list
	''' unfiltered except for the domain, which is kept.
	''' </summary>
	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
		mskCC.Text = ""
		mskPG.Text = ""
		mskP.Text = ""
		mskC.Text = ""
		mskMI.Text = ""
		mskCC_Comp.Text = ""
		mskPG_Comp.Text = ""
		mskP_Comp.Text = ""
		mskC_Comp.Text = ""
		mskMI_Comp.Text = ""
		mskSDCode.Text = ""
		GcboCC.BoundText = ""
		MyList.Req = MakeReq()
		
		RefreshList()
		UpdateContext()
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Close()
	End Sub
	
	''' <summary>
	''' Deletes every selected row after one confirmation. Each row's hidden CNUM reference is
	''' looked up through GGSDC and then deleted; the loop stops at the first failed lookup or
	''' delete, so rows after it stay.
	''' </summary>
	Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		Dim CustomerTypeLink As GSDControl.GACSkiCustomerTypeLink
		Dim ACSkiCustomerTypeLinkNum As Double
		Dim bookmark As Object
		Dim MsgBoxResult As Microsoft.VisualBasic.MsgBoxResult
		
		Dim OK As Boolean
		
		CustomerTypeLink = New GSDControl.GACSkiCustomerTypeLink
		
		OK = True
		MsgBoxResult = GUI.GMessageBox.Display()
		If MsgBoxResult = Microsoft.VisualBasic.MsgBoxResult.Yes Then
			Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			For	Each bookmark In MyList.SelBookmarks
				' A blank reference becomes 0; if that row fails, the error message below is not
				' shown.
				If TL.Columns(Col.CNUM).CellText(bookmark) = "" Then
					ACSkiCustomerTypeLinkNum = 0
				Else
					ACSkiCustomerTypeLinkNum = TL.Columns(Col.CNUM).CellText(bookmark)
				End If
				OK = GGSDC.FindCustomerTypeLink(ACSkiCustomerTypeLinkNum, CustomerTypeLink)
				If OK Then
					OK = CustomerTypeLink.Delete(True)
				End If
				If Not OK Then Exit For
			Next bookmark 
			' ACSkiCustomerTypeLinkNum holds the reference of the row that stopped the loop, so
			' the error is reported only for a failure on a real reference.
			If Not OK And ACSkiCustomerTypeLinkNum <> 0 Then
				Call GUI.GErrorMessage.Display(GGSDC.Error)
			End If
			' Saves the current bookmark as the row to return to before the list is reloaded;
			' RefreshList then moves back near it.
			ChangeCurRows(MyDomain, TL.Bookmark)
			Call RefreshList()
			UpdateContext()
			Cursor = System.Windows.Forms.Cursors.Default
		End If
	End Sub
	
	
	''' <summary>
	''' Runs the filters: clears the saved position so the reload starts at the first row, rebuilds
	''' the SQL from the boxes and reloads. RefreshList disables List again until a filter changes.
	''' </summary>
	Private Sub cmdList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdList.Click
		Call ChangeCurRows(MyDomain, "")
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		MyList.Req = MakeReq()
		RefreshList()
		UpdateContext()
		Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' Same hand-off as cmdAuto but in create mode without auto-generation.
	''' </summary>
	Private Sub CmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
		Dim FormSelected As New mdiACSkiCustomerTypeLink
		FormSelected.Create = True
		FormSelected.bAutoGenerate = False
		FormSelected.CTSDDomainCode = CShort(GcboDomain.BoundText)
		FormSelected.Show()
		Close()
	End Sub
	
	
	''' <summary>
	''' Prints the list through a report document. The selection formula repeats the domain and box
	''' filters in the report's own field syntax, and the sort is the ReportSort last set by
	''' MakeReq.
	''' </summary>
	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		Dim Report As New GUI.GReportDoc
		Dim SelectionFormula As String
		Dim ReportFile As String = Nothing
		
		
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		Report.Reset()
		
		' Each non-empty box adds one AND term. Code fields use LIKE with the raw text,
		' company-code fields use equality, and single quotes are doubled so a value such as
		' O'Neil stays inside the quoted literal. The customer-type combo adds no term here.
		SelectionFormula = "{ACSkiCustomerType.SDDomainCode} = " & CInt(GcboDomain.BoundText)
		If mskCC.Text <> "" Then SelectionFormula = SelectionFormula & " AND {ACSkiCustomerTypeLink.GContractCustomer_Code} LIKE '" & Replace(mskCC.Text, "'", "''") & "'"
		If mskCC_Comp.Text <> "" Then SelectionFormula = SelectionFormula & " AND {ACSkiCustomerTypeLink.GContractCustomer_CompanyCode} = '" & Replace(mskCC_Comp.Text, "'", "''") & "'"
		If mskPG.Text <> "" Then SelectionFormula = SelectionFormula & " AND {ACSkiCustomerTypeLink.GPriceGroup_Code} LIKE '" & Replace(mskPG.Text, "'", "''") & "'"
		If mskPG_Comp.Text <> "" Then SelectionFormula = SelectionFormula & " AND {ACSkiCustomerTypeLink.GPriceGroup_CompanyCode} = '" & Replace(mskPG_Comp.Text, "'", "''") & "'"
		If mskP.Text <> "" Then SelectionFormula = SelectionFormula & " AND {ACSkiCustomerTypeLink.GProductType_Code} LIKE '" & Replace(mskP.Text, "'", "''") & "'"
		If mskP_Comp.Text <> "" Then SelectionFormula = SelectionFormula & " AND {ACSkiCustomerTypeLink.GProductType_CompanyCode} = '" & Replace(mskP_Comp.Text, "'", "''") & "'"
		If mskC.Text <> "" Then SelectionFormula = SelectionFormula & " AND {ACSkiCustomerTypeLink.GCustomerType_Code} LIKE '" & Replace(mskC.Text, "'", "''") & "'"
		If mskC_Comp.Text <> "" Then SelectionFormula = SelectionFormula & " AND {ACSkiCustomerTypeLink.GCustomerType_CompanyCode} = '" & Replace(mskC_Comp.Text, "'", "''") & "'"
		If mskMI.Text <> "" Then SelectionFormula = SelectionFormula & " AND {ACSkiCustomerTypeLink.GMoreInfo_Code} LIKE '" & Replace(mskMI.Text, "'", "''") & "'"
		If mskMI_Comp.Text <> "" Then SelectionFormula = SelectionFormula & " AND {ACSkiCustomerTypeLink.GMoreInfo_CompanyCode} = '" & Replace(mskMI_Comp.Text, "'", "''") & "'"
		If mskSDCode.Text <> "" Then SelectionFormula = SelectionFormula & " AND {ACSkiCustomerType.SDCode} LIKE '" & Replace(mskSDCode.Text, "'", "''") & "'"
		Report.SelectionFormula = SelectionFormula
		
		Report.WindowTitle = MMessage.FindMessage(MyDomainReport, ECTLReport.ECTLRTitle)
		Report.ReportTitle = MMessage.FindMessage(MyDomainReport, ECTLReport.ECTLRTitle)
		
		' The first parameter carries PMulti, the company's IsOtherConfigSuppliers flag, and True,
		' separated by semicolons.
		Report.ParameterFields(0) = "PMulti;" & UI.Company.IsOtherConfigSuppliers.ToString & ";True"
		
		' Formula texts are single-quoted, so every message passes through GB.VBtoCR first. The
		' first one joins the edit label with the current date and time.
		Report.Formulas(0) = "FRHNow='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, ECTLReport.ECTLREdit)) & " " & Now & "'"
		Report.Formulas(1) = "FHRGCC='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, ECTLReport.ECTLRGCC)) & "'"
		Report.Formulas(2) = "FHRGPG='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, ECTLReport.ECTLRGPG)) & "'"
		Report.Formulas(3) = "FHRGPT='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, ECTLReport.ECTLRGPT)) & "'"
		Report.Formulas(4) = "FHRGCT='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, ECTLReport.ECTLRGCT)) & "'"
		Report.Formulas(5) = "FHRGMI='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, ECTLReport.ECTLRGMI)) & "'"
		Report.Formulas(6) = "FHRGCTC='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, ECTLReport.ECTLRGCTC)) & "'"
		Report.Formulas(7) = "FHRTicketing='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, ECTLReport.ECTLRTicketing)) & "'"
		Report.Formulas(8) = "FHRControl='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, ECTLReport.ECTLRControl)) & "'"
		Report.Formulas(9) = "FPFCopyRight='" & GB.VBtoCR(GGPL.GetCopyright) & "'"
		
		' The report file name is read from configuration under ACSkiCustomerTypeLinkList/Report
		' and placed in the G7Path folder.
		Call Config.ReadString("ACSkiCustomerTypeLinkList", "Report", "", ReportFile)
		Report.ReportFileName = GB.G7Path & "\" & ReportFile
		
		Report.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Report.Destination = GUI.GReportViewer.DestinationEnum.Screen
		
		' Connect is assigned twice, with SubreportToChange set to Company in between and cleared
		' afterwards, so the two connection strings use different DSNs. These four assignments
		' must stay in this order.
		Report.Connect = "DSN=" & GGSDC.DSN & ";UID=" & GB.UserName & ";PWD=" & GB.Password & ";"
		Report.SubreportToChange = "Company"
		Report.Connect = "DSN=" & GD.DSN & ";UID=" & GB.UserName & ";PWD=" & GB.Password & ";"
		Report.SubreportToChange = ""
		
		Report.SortFields(0) = ReportSort
		
		' Action is set last, after every property the output depends on.
		Report.Action = 1
		
		Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	
	
	Private Sub frmACSkiCustomerTypeLinkList_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
		cmdAuto.Focus()
	End Sub
	
	''' <summary>
	''' Reloads the grid from MyList.Req, shows a count in the status bar and moves back to the
	''' saved row.
	''' </summary>
	Private Sub RefreshList()
		Dim AllReq As Integer
		Dim Msg As New GBasic.GBString
		
		MyList.Refresh()
		
		' CountReq counts all links of the domain without the box filters, so the %all% figure is
		' the domain total, not the filtered total.
		AllReq = (CountReq())

        ' A RowCount of -1 is replaced by the total before the comparison below.
        If MyList.RowCount = -1 Then
            MyList.RowCount = AllReq
        End If

		' Picks the status text. With 500 links in the domain and 200 rows loaded, the EStatusOn
		' text is used and %nb% becomes 200 and %all% 500; with 500 of 500 the plain EStatus text
		' is used.
		If AllReq > MyList.RowCount Then
			Msg.Value = MMessage.FindMessage(MyDomain, ELabel.EStatusOn)
		Else
			Msg.Value = MMessage.FindMessage(MyDomain, ELabel.EStatus)
		End If
		Msg.Replace("%nb%", MyList.RowCount)
		Msg.Replace("%all%", AllReq)
		
		MDIMainWindow.MyStatusBar.State(GUI.GStatusBarPanel.PanelNumberEnum.Window, Msg.Value)
		
		If MyList.RowCount > 0 Then
			' An empty saved position, as set by cmdList and a domain change, means start at the
			' first row. Otherwise the saved bookmark is tried, and if moving there raises an
			' error the handler at not_ok steps back one row.
			If GetCurRows(MyDomain) = "" Then
				TL.MoveFirst()
			Else
				On Error GoTo not_ok
				TL.MoveRelative(0, GetCurRows(MyDomain))
			End If
		End If
		' The list now matches the boxes, so List stays off until a filter Change event enables it
		' again.
		cmdList.Enabled = False
		Exit Sub
		
not_ok: 
		TL.MovePrevious()
	End Sub
	
	''' <summary>
	''' Saves the row count and current bookmark so the position can be restored later, and clears
	''' the status text this form wrote.
	''' </summary>
	Private Sub frmACSkiCustomerTypeLinkList_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		Call SaveCurRows(MyDomain, MyList.RowCount, CStr(TL.Bookmark))
		MDIMainWindow.MyStatusBar.State(GUI.GStatusBarPanel.PanelNumberEnum.Window, "")
	End Sub
	
	''' <summary>
	''' Order matters here: the domain must be set before LoadCombo and MakeReq, because both read
	''' GcboDomain.BoundText, and MyList.Req must be set before MyList.Init loads the grid.
	''' </summary>
	Private Sub frmACSkiCustomerTypeLinkList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim CodeFilters(6) As System.Windows.Forms.Control
		Dim Col2(6) As System.Windows.Forms.Control
		Dim GridColumns(6) As SCol
		MyForm.Frm = Me
		MyForm.CenterScreen()
		Cursor = Cursors.WaitCursor
		
		AllowUpd = UI.Cashier.Allow("SCDACSkiCustomerTypeLinkUpd")
		
		First = True
		
		LoadDomain()
		' A domain saved by an earlier instance wins; otherwise FindDefaultDomain chooses one.
		If CTLinkDomain <> 0 Then
			GcboDomain.BoundText = CStr(CTLinkDomain)
		Else
			GcboDomain.BoundText = CStr(FindDefaultDomain())
		End If
		
		LoadCombo()
		
		' Restores the filter text left by the last Closing; on first use the Shared strings are
		' still unset.
		mskCC.Text = CTLinkCC
		mskPG.Text = CTLinkPG
		mskP.Text = CTLinkP
		mskC.Text = CTLinkC
		mskMI.Text = CTLinkMI
		mskCC_Comp.Text = CTLinkCC_Comp
		mskPG_Comp.Text = CTLinkPG_Comp
		mskP_Comp.Text = CTLinkP_Comp
		mskC_Comp.Text = CTLinkC_Comp
		mskMI_Comp.Text = CTLinkMI_Comp
		mskSDCode.Text = CTLinkSDCode
		
		cmdList.Enabled = False
		MyList.List = TDBGrid1
		TL = MyList.List
		' Several rows can be selected, which CmdDelete relies on through SelBookmarks.
		MyList.MultipleSelect = True
		MyList.Req = MakeReq()
		MyList.Init(GGSDC.DSN)
		
		' Binds each grid column to a field of the MakeReq result. MoreInfo is the alias built in
		' MakeReq from code and value, not a table column.
		TL.Columns.Item(Col.CCCUST).DataField = "GContractCustomer_Code"
		TL.Columns.Item(Col.CPGROU).DataField = "GPriceGroup_Code"
		TL.Columns.Item(Col.CPTYPE).DataField = "GProductType_Code"
		TL.Columns.Item(Col.CCTYPE).DataField = "GCustomerType_Code"
		TL.Columns.Item(Col.CMINFO).DataField = "MoreInfo"
		
		TL.Columns.Item(Col.CCCUST_COMP).DataField = "GContractCustomer_CompanyCode"
		TL.Columns.Item(Col.CPGROU_COMP).DataField = "GPriceGroup_CompanyCode"
		TL.Columns.Item(Col.CPTYPE_COMP).DataField = "GProductType_CompanyCode"
		TL.Columns.Item(Col.CCTYPE_COMP).DataField = "GCustomerType_CompanyCode"
		TL.Columns.Item(Col.CMINFO_COMP).DataField = "GMoreInfo_CompanyCode"
		
		TL.Columns.Item(Col.CSDCODE).DataField = "SDCode"
		TL.Columns.Item(Col.CLABEL).DataField = "SDLabel"
		TL.Columns.Item(Col.CNUM).DataField = "InternalRef"
		TL.Columns.Item(Col.CSDNUM).DataField = "ACSkiCustomerType_SDInternalRef"
		
		TL.HeadingStyle.WrapText = True
		TL.Splits(0).ColumnCaptionHeight = 40
		
		
		' CodeFilters, Col2 and GridColumns are parallel arrays: entry n of each describes one
		' displayed column group. The first five groups pair a code box with a company box, while
		' the SD code group (5) and the combo group (6) have no company box, so their Col2 entries
		' are Nothing.
		CodeFilters(0) = mskCC
		CodeFilters(1) = mskPG
		CodeFilters(2) = mskP
		CodeFilters(3) = mskC
		CodeFilters(4) = mskMI
		CodeFilters(5) = mskSDCode
		CodeFilters(6) = GcboCC
		
		Col2(0) = mskCC_Comp
		Col2(1) = mskPG_Comp
		Col2(2) = mskP_Comp
		Col2(3) = mskC_Comp
		Col2(4) = mskMI_Comp
		Col2(5) = Nothing
		Col2(6) = Nothing
		
		GridColumns(0) = New SCol(True, 84, Blue)
		GridColumns(1) = New SCol(True, 84, Blue1)
		GridColumns(2) = New SCol(True, 84, Blue2)
		GridColumns(3) = New SCol(True, 90, Blue3)
		GridColumns(4) = New SCol(True, 126, Blue4)
		GridColumns(5) = New SCol(False, 60, Orange)
		GridColumns(6) = New SCol(False, 140, Orange)
		
		' The two reference columns are hidden but still loaded; CSDNUM feeds the double-click and
		' CNUM feeds UpdateContext and CmdDelete.
		TL.Splits(0).DisplayColumns(Col.CSDNUM).Visible = False
		TL.Splits(0).DisplayColumns(Col.CNUM).Visible = False
		
		Call MakeColumnsAndFilters(TL, GridColumns, CodeFilters, Col2)
		
		LoadMessage()
		
		RefreshList()
		UpdateContext()
		
		Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' Binds the domain combo to ACSkiDomain, showing each domain's label and returning its
	''' SDDomainCode as BoundText.
	''' </summary>
	Private Sub LoadDomain()
		Dim sql As String
		
		sql = "SELECT SDDomainCode,SDLabel FROM ACSkiDomain"
		GcboDomain.DSN = GGSDC.DSN
		GcboDomain.SQL = sql
		GcboDomain.BoundColumn = "SDDomainCode"
		GcboDomain.ListField = "SDLabel"
	End Sub
	
	''' <summary>
	''' Sets the form, button and grid captions: form-specific texts come from MyDomain, shared ones
	''' from the global translator. The hidden CNUM and CSDNUM columns and the company columns get
	''' no caption here.
	''' </summary>
	Private Sub LoadMessage()
		Me.Text = MMessage.FindMessage(MyDomain, ELabel.ETitle)
		lblDomain.Text = MMessage.FindMessage(MyDomain, ELabel.ElblDomain)
		fraList.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGMGCriteria)
		cmdList.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGMGList)
		cmdClear.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGMGClear)
		TL.Columns(Col.CCCUST).Caption = MMessage.FindMessage(MyDomain, ELabel.EColContractCustomer)
		TL.Columns(Col.CPGROU).Caption = MMessage.FindMessage(MyDomain, ELabel.EColPriceGroup)
		TL.Columns(Col.CPTYPE).Caption = MMessage.FindMessage(MyDomain, ELabel.EColProductType)
		TL.Columns(Col.CCTYPE).Caption = MMessage.FindMessage(MyDomain, ELabel.EColCustomerType)
		TL.Columns(Col.CMINFO).Caption = MMessage.FindMessage(MyDomain, ELabel.EColMoreInfo)
		TL.Columns(Col.CLABEL).Caption = MMessage.FindMessage(MyDomain, ELabel.EColLabel)
		TL.Columns(Col.CSDCODE).Caption = MMessage.FindMessage(MyDomain, ELabel.EColSDCode)
		cmdNew.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGMGNew)
		cmdAuto.Text = MMessage.FindMessage(MyDomain, ELabel.EcmdAuto)
		cmdDelete.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGMGDelete)
		cmdPrint.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGMGPrint)
		cmdClose.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGMGClose)
	End Sub
	
	''' <summary>
	''' Fills the customer-type combo with the types of the current domain, so it must run again
	''' whenever the domain changes.
	''' </summary>
	Private Sub LoadCombo()
		Dim sql As String
		
		
		sql = "SELECT LTRIM(rtrim(SDInternalRef)) AS InternalRef,LTRIM(rtrim(SDLabel)) AS Label"
		
		sql = sql & " FROM ACSkiCustomerType"
		
		sql = sql & " WHERE SDDomainCode=" & CShort(GcboDomain.BoundText)
		
		' The UNION adds one row with a single space as reference and an empty label, which sorts
		' first under ORDER BY Label and lets the user pick no customer type. MakeReq trims
		' BoundText, so that space counts as no filter.
		sql = sql & " UNION SELECT ' ' AS InternalRef, '' AS Label"
		
		sql = sql & " FROM ACSkiCustomerType"
		
		sql = sql & " ORDER BY Label"
		
		GcboCC.DSN = GGSDC.DSN
		GcboCC.SQL = sql
		GcboCC.BoundColumn = "InternalRef"
		GcboCC.ListField = "Label"
		' Restores the value saved by Closing; CTLinkCCT is only set when a form instance closes.
		GcboCC.BoundText = CTLinkCCT
	End Sub
	
	''' <summary>
	''' Builds the grid SQL from the domain, the filter boxes and the sort state, and also sets
	''' ReportSort, so a call is needed whenever any of those changes.
	''' </summary>
	Private Function MakeReq() As String
		Dim sql As String
		Dim Query As String
		Dim where As String
		Dim filter As New GBasic.GBString
		Dim orderCol As String
		Dim colcomporder As String
		
		sql = "SELECT GContractCustomer_Code,GContractCustomer_CompanyCode" _
		 & ",GPriceGroup_Code,GPriceGroup_CompanyCode" _
		 & ",GProductType_Code,GProductType_CompanyCode" _
		 & ",GCustomerType_Code,GCustomerType_CompanyCode" _
		 & ",ACSkiCustomerType_SDInternalRef,SDLabel,InternalRef,GMoreInfo_CompanyCode, SDCode"
		
		' The join and domain condition are kept in where so the same FROM/WHERE text can be
		' reused in both halves of the UNION below.
		where = " FROM ACSkiCustomerTypeLink,ACSkiCustomerType" _
		 & " WHERE ACSkiCustomerTypeLink.ACSkiCustomerType_SDInternalRef=ACSkiCustomerType.SDInternalRef" _
		 & " AND ACSkiCustomerType.SDDomainCode=" & CShort(GcboDomain.BoundText)
		
		
		' Contract customer, price group, more-info and SD code boxes are matched with LIKE via
		' TranslateLikeCriteria; product type, customer type and every company-code box use
		' VBtoSQLEgal equality.
		If Trim(mskCC.Text) <> "" Then
			filter.Value = Trim(mskCC.Text)
			where = where & " AND GContractCustomer_Code LIKE " & filter.TranslateLikeCriteria(False)
		End If
		
		If Trim(mskCC_Comp.Text) <> "" Then
			filter.Value = Trim(mskCC_Comp.Text)
			where = where & " AND GContractCustomer_CompanyCode" & filter.VBtoSQLEgal()
		End If
		
		If Trim(mskPG.Text) <> "" Then
			filter.Value = Trim(mskPG.Text)
			where = where & " AND GPriceGroup_Code LIKE " & filter.TranslateLikeCriteria(False)
		End If
		
		If Trim(mskPG_Comp.Text) <> "" Then
			filter.Value = Trim(mskPG_Comp.Text)
			where = where & " AND GPriceGroup_CompanyCode" & filter.VBtoSQLEgal()
		End If
		
		If Trim(mskP.Text) <> "" Then
			filter.Value = Trim(mskP.Text)
			where = where & " AND GProductType_Code" & filter.VBtoSQLEgal()
		End If
		
		If Trim(mskP_Comp.Text) <> "" Then
			filter.Value = Trim(mskP_Comp.Text)
			where = where & " AND GProductType_CompanyCode" & filter.VBtoSQLEgal()
		End If
		
		If Trim(mskC.Text) <> "" Then
			filter.Value = Trim(mskC.Text)
			where = where & " AND GCustomerType_Code" & filter.VBtoSQLEgal()
		End If
		
		If Trim(mskC_Comp.Text) <> "" Then
			filter.Value = Trim(mskC_Comp.Text)
			where = where & " AND GCustomerType_CompanyCode" & filter.VBtoSQLEgal()
		End If
		
		If Trim(mskMI.Text) <> "" Then
			filter.Value = Trim(mskMI.Text)
			where = where & " AND GMoreInfo_Code LIKE " & filter.TranslateLikeCriteria(False)
		End If
		
		If Trim(mskMI_Comp.Text) <> "" Then
			filter.Value = Trim(mskMI_Comp.Text)
			where = where & " AND GMoreInfo_CompanyCode" & filter.VBtoSQLEgal()
		End If
		
		If Trim(GcboCC.BoundText) <> "" Then
			' The combo value is converted with CInt and inserted as a number; the blank row was
			' already excluded by the Trim test.
			where = where & " AND ACSkiCustomerType_SDInternalRef=" & CInt(Trim(GcboCC.BoundText))
		End If
		
		If Trim(mskSDCode.Text) <> "" Then
			' Unlike the other boxes, the SD code text is not trimmed before it is matched.
			filter.Value = mskSDCode.Text
			where = where & " AND SDCode LIKE " & filter.TranslateLikeCriteria(False)
		End If
		
		' The two UNION halves differ only in MoreInfo: rows with a value show code:value, for
		' example code AGE and value 65 give AGE:65, and rows with a NULL value show just the
		' code. Every filter is repeated in both halves.
		Query = sql & ",GMoreInfo_Code + ':' + GMoreInfo_Value as MoreInfo" & where _
		 & " AND GMoreInfo_Value IS NOT NULL" _
		 & " UNION " & sql & ",GMoreInfo_Code as MoreInfo" & where _
		 & " AND GMoreInfo_Value IS NULL"
		
		orderCol = ""
		colcomporder = ""
		
		
		' Sorting by a code column also sorts by its company code second. Company-code, SD code
		' and label columns sort on one field. Any other index, including COTHER and the hidden
		' columns, falls to Case Else.
		Select Case colOrder
			Case Col.CCCUST
				orderCol = "GContractCustomer_Code"
				colcomporder = "GContractCustomer_CompanyCode"
				ReportSort = "{@FContractCustomer}"
			Case Col.CCCUST_COMP
				orderCol = "GContractCustomer_CompanyCode"
				ReportSort = "{ACSKiCustomerTypeLink.GContractCustomer_CompanyCode}"
			Case Col.CPGROU
				orderCol = "GPriceGroup_Code"
				colcomporder = "GPriceGroup_CompanyCode"
				ReportSort = "{@FPriceGroup}"
			Case Col.CPGROU_COMP
				orderCol = "GPriceGroup_CompanyCode"
				ReportSort = "{ACSKiCustomerTypeLink.GPriceGroup_CompanyCode}"
			Case Col.CPTYPE
				orderCol = "GProductType_Code"
				colcomporder = "GProductType_CompanyCode"
				ReportSort = "{@FProductType}"
			Case Col.CPTYPE_COMP
				orderCol = "GProductType_CompanyCode"
				ReportSort = "{ACSKiCustomerTypeLink.GProductType_CompanyCode}"
			Case Col.CCTYPE
				orderCol = "GCustomerType_Code"
				colcomporder = "GCustomerType_CompanyCode"
				ReportSort = "{@FCustomerType}"
			Case Col.CCTYPE_COMP
				orderCol = "GCustomerType_CompanyCode"
				ReportSort = "{ACSKiCustomerTypeLink.GCustomerType_CompanyCode}"
			Case Col.CMINFO
				orderCol = "MoreInfo"
				colcomporder = "GMoreInfo_CompanyCode"
				ReportSort = "{@FMoreInfo}"
			Case Col.CMINFO_COMP
				orderCol = "GMoreInfo_CompanyCode"
				ReportSort = "{ACSKiCustomerTypeLink.GMoreInfo_CompanyCode}"
			Case Col.CSDCODE
				orderCol = "SDCode"
				ReportSort = "{ACSKiCustomerType.SDCode}"
			Case Col.CLABEL
				orderCol = "SDLabel"
				
				ReportSort = "{ACSKiCustomerType.SDLabel}"
			' The default order is fixed and always ascending, because orderCol stays empty and no
			' DESC is added; only the ReportSort sign still follows descOrder.
			Case Else
				Query = Query & " ORDER BY GProductType_Code,GCustomerType_Code" _
				 & ",GContractCustomer_Code,GPriceGroup_Code,MoreInfo"
				
				ReportSort = "{ACSKiCustomerTypeLink.GProductType_Code}"
		End Select
		
		' Example: a first click on the price group header gives ORDER BY
		' GPriceGroup_Code,GPriceGroup_CompanyCode and ReportSort +{@FPriceGroup}; a second click
		' gives ORDER BY GPriceGroup_Code DESC,GPriceGroup_CompanyCode DESC and -{@FPriceGroup}.
		If orderCol <> "" Then
			If descOrder Then
				Query = Query & " ORDER BY " & orderCol & " DESC"
			Else
				Query = Query & " ORDER BY " & orderCol
			End If
		End If
		
		If colcomporder <> "" Then
			If descOrder Then
				Query = Query & "," & colcomporder & " DESC"
			Else
				Query = Query & "," & colcomporder
			End If
		End If
		
		If descOrder Then
			ReportSort = "-" & ReportSort
		Else
			ReportSort = "+" & ReportSort
		End If
		
		
		MakeReq = Query
	End Function
	
	''' <summary>
	''' Returns the number of links in the chosen domain without the filter boxes, or 0 when the
	''' query fails; RefreshList shows it as the %all% total.
	''' </summary>
	Private Function CountReq() As Integer
		Dim count As Integer
		Dim sql As String
		Dim rs As GBasic.GMDBResultSet = Nothing
		Dim where As New GBasic.GBString
		
		sql = "SELECT COUNT(*) AS Nbr "
		
		sql = sql & " FROM ACSkiCustomerTypeLink,ACSkiCustomerType"
		sql = sql & " WHERE ACSkiCustomerTypeLink.ACSkiCustomerType_SDInternalRef=ACSkiCustomerType.SDInternalRef"
		sql = sql & " AND ACSkiCustomerType.SDDomainCode=" & CShort(GcboDomain.BoundText)
		
		If GGSDC.ExecuteQueryWithResult(sql, rs) Then
			count = rs.rdoColumns("Nbr").Value
		Else
			count = 0
		End If
		rs.Close()
		
		CountReq = count
	End Function
	
	''' <summary>
	''' Saves the row position and copies every filter box and the combo into the Shared fields, so
	''' the next instance's Load can restore them. Runs on every close, including the ones started
	''' by New, Auto and double-click.
	''' </summary>
	Private Sub frmACSkiCustomerTypeLinkList_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Call SaveCurRows(MyDomain, MyList.RowCount, CStr(TL.Bookmark))
		' CShort needs a numeric BoundText here; Load always gives the domain combo a value.
		CTLinkDomain = CShort(GcboDomain.BoundText)
		CTLinkCC = mskCC.Text
		CTLinkPG = mskPG.Text
		CTLinkP = mskP.Text
		CTLinkC = mskC.Text
		CTLinkMI = mskMI.Text
		CTLinkCC_Comp = mskCC_Comp.Text
		CTLinkPG_Comp = mskPG_Comp.Text
		CTLinkP_Comp = mskP_Comp.Text
		CTLinkC_Comp = mskC_Comp.Text
		CTLinkMI_Comp = mskMI_Comp.Text
		CTLinkSDCode = mskSDCode.Text
		
		CTLinkCCT = GcboCC.BoundText
	End Sub
	
	''' <summary>
	''' Closes the two combos' connections, ignoring any error so the status text is still cleared.
	''' </summary>
	Private Sub frmACSkiCustomerTypeLinkList_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		On Error Resume Next
		GcboCC.GConnectClose()
		GcboDomain.GConnectClose()
		On Error GoTo 0
		MDIMainWindow.MyStatusBar.State(GUI.GStatusBarPanel.PanelNumberEnum.Window, "")
	End Sub
	
	''' <summary>
	''' Any change to a filter re-enables List, and entering a filter makes List the default button
	''' so Enter runs the filter. The handlers below repeat this pair for each box.
	''' </summary>
	Private Sub GcboCC_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboCC.Change
		cmdList.Enabled = True
	End Sub
	
	Private Sub GcboCC_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboCC.Enter
		Support.SetDefault(cmdList, True)
	End Sub
	
	''' <summary>
	''' Changing the domain resets the saved position, rebuilds and reloads the list, then reloads
	''' the customer-type combo for the new domain. The event raised while Load sets the domain is
	''' skipped through First.
	''' </summary>
	Private Sub GcboDomain_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboDomain.Change
		
		If Not First Then
			
			Call ChangeCurRows(MyDomain, "")
			Cursor = Cursors.WaitCursor
			MyList.Req = MakeReq()
			RefreshList()
			UpdateContext()
			LoadCombo()
			Cursor = Cursors.Default
			
		End If
		
		First = False
	End Sub
	
	Private Sub mskC_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskC.Change
		cmdList.Enabled = True
	End Sub
	
	Private Sub mskC_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskC.Enter
		Support.SetDefault(cmdList, True)
	End Sub
	
	Private Sub mskC_Comp_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskC_Comp.Change
		cmdList.Enabled = True
	End Sub
	
	Private Sub mskC_Comp_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskC_Comp.Enter
		Support.SetDefault(cmdList, True)
	End Sub
	
	Private Sub mskCC_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCC.Change
		cmdList.Enabled = True
	End Sub
	
	Private Sub mskCC_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCC.Enter
		Support.SetDefault(cmdList, True)
	End Sub
	
	Private Sub mskCC_Comp_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCC_Comp.Change
		cmdList.Enabled = True
	End Sub

	Private Sub mskCC_Comp_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCC_Comp.Enter
		Support.SetDefault(cmdList, True)
	End Sub
	
	Private Sub mskMI_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskMI.Change
		cmdList.Enabled = True
	End Sub
	
	Private Sub mskMI_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskMI.Enter
		Support.SetDefault(cmdList, True)
	End Sub
	
	Private Sub mskMI_Comp_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskMI_Comp.Change
		cmdList.Enabled = True
	End Sub

	Private Sub mskMI_Comp_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskMI_Comp.Enter
		Support.SetDefault(cmdList, True)
	End Sub
	Private Sub mskP_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskP.Change
		cmdList.Enabled = True
	End Sub
	
	Private Sub mskP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskP.Enter
		Support.SetDefault(cmdList, True)
	End Sub
	
	Private Sub mskP_Comp_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskP_Comp.Change
		cmdList.Enabled = True
	End Sub
	
	Private Sub mskP_Comp_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskP_Comp.Enter
		Support.SetDefault(cmdList, True)
	End Sub
	
	Private Sub mskPG_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskPG.Change
		cmdList.Enabled = True
	End Sub
	
	Private Sub mskPG_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskPG.Enter
		Support.SetDefault(cmdList, True)
	End Sub
	
	Private Sub mskPG_Comp_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskPG_Comp.Change
		cmdList.Enabled = True
	End Sub

	Private Sub mskPG_Comp_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskPG_Comp.Enter
		Support.SetDefault(cmdList, True)
	End Sub
	
    Private Sub mskSDCode_Change(ByVal Sender As Object, ByVal e As System.EventArgs) Handles mskSDCode.Change
        cmdList.Enabled = True
    End Sub

    Private Sub mskSDCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskSDCode.Enter
        Support.SetDefault(cmdList, True)
    End Sub

	''' <summary>
	''' Opens the customer type of the row under the mouse, using the hidden CSDNUM reference, then
	''' closes this list. A click not on a data row gives a negative index and opens nothing.
	''' </summary>
	Private Sub TDBGrid1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid1.DoubleClick
		Dim pt As System.Drawing.Point
		Dim RowContainingMouse As Integer
		
		pt = TDBGrid1.PointToClient(New System.Drawing.Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y))
		RowContainingMouse = TDBGrid1.RowContaining(pt.Y)
		
		If RowContainingMouse >= 0 Then 
			Call frmACSkiCustomerTypeList.OpenMdiACSkiCustomerType(CInt(TL.Columns(Col.CSDNUM).CellText(RowContainingMouse)), True)
			Close()
		End If
	End Sub
	
	''' <summary>
	''' A click on the current sort column flips the direction; a new column starts ascending. The
	''' shared sort state is updated before MakeReq reads it. Only MyList.Refresh runs, so the
	''' status text and the saved position are not updated.
	''' </summary>
	Private Sub TDBGrid1_HeadClick(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGrid1.HeadClick
		'if it's already ordering by this column reverse order
		If eventArgs.ColIndex = colOrder Then
			descOrder = Not descOrder
		Else
			descOrder = False
		End If
		colOrder = eventArgs.ColIndex
		MyList.Req = MakeReq()
		MyList.Refresh()
	End Sub
	
	Private Sub TDBGrid1_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles TDBGrid1.RowColChange
		UpdateContext()
	End Sub
	
	''' <summary>
	''' Ctrl+A selects all rows; Delete with no modifier runs the Delete button only when it is
	''' enabled. Either key is marked handled even when nothing happens, so the grid does not
	''' process it.
	''' </summary>
	Private Sub TDBGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TDBGrid1.KeyDown
		If e.KeyCode = System.Windows.Forms.Keys.A And e.Modifiers = System.Windows.Forms.Keys.Control Then
			MyList.SelectAllRows()
			UpdateContext()
			e.Handled = True
		ElseIf e.KeyCode = System.Windows.Forms.Keys.Delete And e.Modifiers = System.Windows.Forms.Keys.None Then
			If cmdDelete.Enabled Then
				CmdDelete_Click(cmdDelete, New System.EventArgs())
			End If
			e.Handled = True
		End If
	End Sub
End Class

' A list form that shows, filters, sorts, deletes and prints the links between product types or
' units and ski validities within one selected domain. Load restores the last filter values from
' the shared VLink fields, binds the grid and builds the query with MakeReq, and Closing writes
' those values back so the next instance reopens with the same criteria. Every path that changes
' the data or the criteria rebuilds MyList.Req with MakeReq, then calls RefreshList and
' UpdateContext, in that order. RefreshList repositions the grid from the row saved through
' GGlobal under MyDomain, which Deactivate, Closing and CmdDelete_Click store. Printing reuses the
' same filters as a report selection formula and the sort that MakeReq left in ReportSort.
Imports GBasic.GGBasic
Imports GData.GCashier
Imports GDta
Imports Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' The controls referenced here (grid, filter boxes, combos, buttons) are declared in the designer
''' part of this partial form class.
''' </summary>
Friend Class frmACSkiValidityLinkList
    Inherits System.Windows.Forms.Form

    Const MyDomain As GDeclaration.EUIControlDomain = GDeclaration.EUIControlDomain.EUICDACSkiValidityLinkList
    Const MyDomainReport As GDeclaration.EUIControlDomain = GDeclaration.EUIControlDomain.EUICDReportACSkiValidityLink

    ''' <summary>
    ''' Grid wrapper holding the SQL in Req; TL is its underlying TrueDBGrid and is only set in
    ''' Load, so every handler that touches TL assumes Load has already run.
    ''' </summary>
    Dim MyList As New GUI.GTDBGrid
    Dim TL As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    ''' <summary>
    ''' Set once in Load from the cashier right; it gates delete, new and auto-generate in
    ''' UpdateContext.
    ''' </summary>
    Dim AllowUpd As Boolean
    ''' <summary>
    ''' Set True in Load before the domain is assigned, so the first GcboDomain Change is ignored
    ''' and only later user changes rebuild the list.
    ''' </summary>
    Dim First As Boolean
    ''' <summary>
    ''' Crystal sort field with a leading + or - for direction, written only by MakeReq and read by
    ''' cmdPrint_Click.
    ''' </summary>
    Dim ReportSort As String
    ''' <summary>
    ''' These shared fields outlive the form: Closing copies the filter boxes into them and Load
    ''' copies them back. A VLinkDomain of 0 means no domain has been saved yet.
    ''' </summary>
    Public Shared VLinkDomain As Short
    Public Shared VLinkUsage As String
    Public Shared VLinkUnit As String
    Public Shared VLinkUnitCompany As String
    Public Shared VLinkProductType As String
    Public Shared VLinkProductTypeCompany As String
    Public Shared VLinkVC As String
    Public Shared VLinkSDCode As String

    ''' <summary>
    ''' Message indexes passed to FindMessage with MyDomain; the gaps in the numbering are indexes
    ''' this form does not use.
    ''' </summary>
    Private Enum ELabel
        EColUnit = 0
        EColUsage = 1
        EColLabel = 2
        ETitle = 3
        EStatus = 4
        EcmdAuto = 5

        ElblDomain = 12

        EStatusOn = 14

        EColProductType = 15
        EColSDCode = 16

    End Enum

    ''' <summary>
    ''' Message indexes passed to FindMessage with MyDomainReport for the report captions, in
    ''' declaration order from 0.
    ''' </summary>
    Private Enum EVLReport
        EVLRTitle
        EVLREdit
        EVLRGUC
        EVLRGU
        EVLRVC
        EVLRTicketing
        EVLRControl
        EVLRProductType

    End Enum


    ''' <summary>
    ''' Grid column positions; they must match the DataField assignments in Load and are also the
    ''' sort keys tested in MakeReq. COTHER means no header has been clicked and the default order
    ''' applies.
    ''' </summary>
    Private Enum Col
        CPTYPE = 0
        CPTYPE_COMP = 1
        CUNIT = 2
        CUNIT_COMP = 3
        CUSAGE = 4
        CSDCODE = 5
        CLABEL = 6
        CSDNUM = 7
        CNUM = 8
        COTHER = 999
    End Enum

    ''' <summary>
    ''' Shared, so the chosen sort column and direction carry over to the next instance of the form.
    ''' </summary>
    Private Shared colOrder As Col = Col.COTHER
    Private Shared descOrder As Boolean = False

    Private Sub UpdateContext()
        ' Delete needs both the right and at least one visible row; printing needs only rows.
        cmdDelete.Enabled = AllowUpd And (TL.VisibleRows > 0)
        cmdNew.Enabled = AllowUpd
        cmdPrint.Enabled = TL.VisibleRows > 0
        cmdAuto.Enabled = AllowUpd
    End Sub

    Private Sub cmdAuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAuto.Click
        ' The edit form opens with auto-generation on and creation off for the current domain;
        ' this list then closes, and Closing saves its filters.
        Dim MyForm As New mdiACSkiValidityLink
        MyForm.Create = False
        MyForm.bAutoGenerate = True
        MyForm.VSDDomainCode = GcboDomain.BoundText
        MyForm.Show()
        Me.Close()
    End Sub

    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
        mskUnit.Text = ""
        mskUnitCompany.Text = ""
        mskUsage.Text = ""
        mskProductType.Text = ""
        mskProductTypeCompany.Text = ""
        GcboVC.BoundText = ""
        mskSDCode.Text = ""
        ' After blanking every filter the query keeps only the domain condition.
        MyList.Req = MakeReq()
        RefreshList()
        UpdateContext()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click

        Dim MyValidityLink As New GSDControl.GACSkiValidityLink
        Dim LinkCode As Double
        Dim Success As Boolean
        Dim Bookm As Object
        Success = True
        ' Nothing is deleted unless the user confirms with Yes.
        If GUI.GMessageBox.Display() = MsgBoxResult.Yes Then
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' Each selected row is handled in turn, and the loop stops at the first failed lookup
            ' or delete, leaving later rows untouched.
            For Each Bookm In MyList.SelBookmarks
                ' The link key is read from the hidden CNUM column; a blank cell becomes 0.
                If TL.Columns(Col.CNUM).CellText(Bookm) = "" Then
                    LinkCode = 0
                Else
                    LinkCode = CDbl(TL.Columns(Col.CNUM).CellText(Bookm))
                End If
                Success = UpgradeSupport.GGSDC.FindValidityLink(LinkCode, MyValidityLink)
                If Success Then
                    Success = MyValidityLink.Delete()
                End If
                If Not Success Then
                    Exit For
                End If
            Next Bookm
            ' The error is shown only when the row that failed had a non-zero key, so a blank-key
            ' row stops the loop without a message.
            If Not Success And LinkCode <> 0 Then
                GUI.GErrorMessage.Display(UpgradeSupport.GGSDC.Error, False, "", "", Nothing)
            End If
            ' The current bookmark is stored so RefreshList can move back near the same position
            ' after the rows are reloaded.
            GGlobal.ChangeCurRows(CStr(MyDomain), CStr(TL.Bookmark))
            RefreshList()
            UpdateContext()
            Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub

    Private Sub cmdList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdList.Click
        ' Clearing the saved row makes RefreshList start at the first row of the new result.
        GGlobal.ChangeCurRows(CStr(MyDomain), "")
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        MyList.Req = MakeReq()
        RefreshList()
        UpdateContext()
        Cursor = System.Windows.Forms.Cursors.Default
        ' The button stays disabled until a filter Change handler enables it again.
        cmdList.Enabled = False
    End Sub

    Private Sub CmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        Dim MyForm As New mdiACSkiValidityLink
        ' Same hand-off as cmdAuto, but the edit form opens to create a new link.
        MyForm.Create = True
        MyForm.bAutoGenerate = False
        MyForm.VSDDomainCode = GcboDomain.BoundText
        MyForm.Show()
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Dim ReportName As String = Nothing
        Dim SelForm As String
        Dim MyRep As New GUI.GReportDoc

        Cursor = System.Windows.Forms.Cursors.WaitCursor
        MyRep.Reset()

        ' The report selection mirrors the grid filters in Crystal formula syntax. Text values
        ' have single quotes doubled so they stay inside the quoted literal; usage and validity
        ' are appended as bare numbers.
        SelForm = "{ACSkiValidity.SDDomainCode} = " & CStr(CInt(GcboDomain.BoundText))
        If mskProductType.Text <> "" Then
            SelForm = SelForm & " AND {ACSkiValidityLink.GProductType_Code} LIKE '" & Replace(mskProductType.Text, "'", "''") & "'"
        End If
        If mskProductTypeCompany.Text <> "" Then
            SelForm = SelForm & " AND {ACSkiValidityLink.GProductType_CompanyCode} = '" & Replace(mskProductTypeCompany.Text, "'", "''") & "'"
        End If
        If mskUnit.Text <> "" Then
            SelForm = SelForm & " AND {ACSkiValidityLink.GUnit_Code} LIKE '" & Replace(mskUnit.Text, "'", "''") & "'"
        End If
        If mskUnitCompany.Text <> "" Then
            SelForm = SelForm & " AND {ACSkiValidityLink.GUnit_CompanyCode} = '" & Replace(mskUnitCompany.Text, "'", "''") & "'"
        End If
        If mskUsage.Text <> "" Then
            SelForm = SelForm & " AND {ACSkiValidityLink.GUsage}=" & mskUsage.Text
        End If
        If GcboVC.BoundText <> "" Then
            SelForm = SelForm & " AND {ACSkiValidityLink.ACSkiValidity_SDInternalRef}=" & GcboVC.BoundText
        End If
        If mskSDCode.Text <> "" Then
            SelForm = SelForm & " AND {ACSkiValidity.SDCode} LIKE '" & Replace(mskSDCode.Text, "'", "''") & "'"
        End If
        MyRep.SelectionFormula = SelForm

        ' ReportSort comes from the last MakeReq call, so the printed order follows the grid's
        ' header sort and direction.
        MyRep.SortFields(0) = ReportSort
        ' The parameter value is the string PMulti;X;True, where X is the company's
        ' IsOtherConfigSuppliers result as True or False.
        MyRep.ParameterFields(0) = "PMulti;" & GGlobal.UI.Company.IsOtherConfigSuppliers().ToString & ";True"

        MyRep.WindowTitle = GGlobal.MMessage.FindMessage(MyDomainReport, EVLReport.EVLRTitle)
        MyRep.ReportTitle = GGlobal.MMessage.FindMessage(MyDomainReport, EVLReport.EVLRTitle)

        ' Each caption formula wraps its message in single quotes, after VBtoCR converts the text
        ' for the report; the first one appends the current date and time.
        MyRep.Formulas(0) = "FRHNow='" & UpgradeSupport.GB.VBtoCR(GGlobal.MMessage.FindMessage(MyDomainReport, EVLReport.EVLREdit)) & " " & CStr(Now) & "'"
        MyRep.Formulas(1) = "FHRGUC='" & UpgradeSupport.GB.VBtoCR(GGlobal.MMessage.FindMessage(MyDomainReport, EVLReport.EVLRGUC)) & "'"
        MyRep.Formulas(2) = "FHRGU='" & UpgradeSupport.GB.VBtoCR(GGlobal.MMessage.FindMessage(MyDomainReport, EVLReport.EVLRGU)) & "'"
        MyRep.Formulas(3) = "FHRVC='" & UpgradeSupport.GB.VBtoCR(GGlobal.MMessage.FindMessage(MyDomainReport, EVLReport.EVLRVC)) & "'"
        MyRep.Formulas(4) = "FHRTicketing='" & UpgradeSupport.GB.VBtoCR(GGlobal.MMessage.FindMessage(MyDomainReport, EVLReport.EVLRTicketing)) & "'"
        MyRep.Formulas(5) = "FHRControl='" & UpgradeSupport.GB.VBtoCR(GGlobal.MMessage.FindMessage(MyDomainReport, EVLReport.EVLRControl)) & "'"
        MyRep.Formulas(6) = "FPFCopyRight='" & UpgradeSupport.GB.VBtoCR(UpgradeSupport.GGPL.GetCopyright()) & "'"
        MyRep.Formulas(7) = "FRHProductCode='" & UpgradeSupport.GB.VBtoCR(GGlobal.MMessage.FindMessage(MyDomainReport, EVLReport.EVLRProductType)) & "'"

        ' The report file name comes from the Report key of the ACSkiValidityLinkList config
        ' section and is resolved under G7Path.
        GGlobal.Config.ReadString("ACSkiValidityLinkList", "Report", "", ReportName, False)
        MyRep.ReportFileName = UpgradeSupport.GB.G7Path & "\" & ReportName
        MyRep.WindowState = FormWindowState.Maximized
        MyRep.Destination = GUI.GReportViewer.DestinationEnum.crptToWindow
        ' Connect is set once for the main report, then again after SubreportToChange selects
        ' Company, with a different DSN; SubreportToChange is cleared afterwards.
        MyRep.Connect = "DSN=" & UpgradeSupport.GGSDC.DSN & ";UID=" & UpgradeSupport.GB.UserName & ";PWD=" & UpgradeSupport.GB.Password & ";"
        MyRep.SubreportToChange = "Company"
        MyRep.Connect = "DSN=" & UpgradeSupport.GD.DSN & ";UID=" & UpgradeSupport.GB.UserName & ";PWD=" & UpgradeSupport.GB.Password & ";"
        MyRep.SubreportToChange = ""
        ' crptToWindow sends the report to a window, and Action 1 runs it.
        MyRep.Action = 1
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub frmACSkiValidityLinkList_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' A Static local keeps its value between activations, so focus moves to cmdAuto only the
        ' first time the form is activated.
        Static FirstActive As Boolean = True

        If FirstActive Then
            FirstActive = False
            cmdAuto.Focus()
        End If

    End Sub

    Private Sub RefreshList()

        Dim NbTot As Integer
        Dim MyStatus As New GBasic.GBString

        ' The grid reloads with the Req already stored, so callers must assign MyList.Req before
        ' calling this.
        MyList.Refresh()
        ' The total counts every link in the domain and ignores the text filters, so %all% is the
        ' domain total, not the filtered total.
        NbTot = CountReq()
        ' A RowCount of -1 means the grid has not reported a count, so the domain total is used
        ' instead.
        If MyList.RowCount = -1 Then MyList.RowCount = NbTot

        ' The partial message is chosen when fewer rows are loaded than the domain holds; for
        ' example 200 loaded of 500 gives the EStatusOn text with %nb% as 200 and %all% as 500.
        If NbTot > MyList.RowCount Then
            MyStatus.Value = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EStatusOn)
        Else
            MyStatus.Value = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EStatus)
        End If
        MyStatus.Replace("%nb%", CStr(MyList.RowCount))
        MyStatus.Replace("%all%", CStr(NbTot))
        GGlobal.MDIMainWindow.MyStatusBar.State(GUI.GStatusBarPanel.PanelNumberEnum.Window, MyStatus.Value)

        If MyList.RowCount > 0 Then
            ' With no saved position the grid goes to the first row; otherwise it moves by the
            ' saved value relative to the current row.
            If GGlobal.GetCurRows(CStr(MyDomain)) = "" Then
                TL.MoveFirst()
            Else
                ' If that move raises an error, control jumps to Bad and steps back one row; Exit
                ' Sub keeps the successful path from running the fallback.
                On Error GoTo Bad
                TL.MoveRelative(0, CInt(GGlobal.GetCurRows(CStr(MyDomain))))
                Exit Sub
Bad:
                TL.MovePrevious()
            End If
        End If

    End Sub

    Private Sub frmACSkiValidityLinkList_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        ' The row count and bookmark are saved on every deactivation and the window's status text
        ' is cleared.
        GGlobal.SaveCurRows(CStr(MyDomain), MyList.RowCount, CStr(TL.Bookmark))
        GGlobal.MDIMainWindow.MyStatusBar.State(GUI.GStatusBarPanel.PanelNumberEnum.Window, "")
    End Sub

    Private Sub frmACSkiValidityLinkList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' The right is read once; changing it later has no effect until the form is opened again.
        AllowUpd = GGlobal.UI.Cashier.Allow("SCDACSkiValidityLinkUpd")
        First = True

        LoadDomain()

        ' A domain saved by an earlier instance wins; otherwise the global default domain is used.
        If VLinkDomain <> 0 Then
            GcboDomain.BoundText = CStr(VLinkDomain)

        Else
            GcboDomain.BoundText = CStr(GGlobal.FindDefaultDomain())
        End If

        ' The validity combo depends on the domain, so it is loaded only after BoundText has been
        ' set.
        LoadCombo()
        mskUnit.Text = VLinkUnit
        mskUnitCompany.Text = VLinkUnitCompany
        mskUsage.Text = VLinkUsage
        mskProductType.Text = VLinkProductType
        mskProductTypeCompany.Text = VLinkProductTypeCompany
        GcboVC.BoundText = VLinkVC
        mskSDCode.Text = VLinkSDCode

        ' The list starts filled, so cmdList stays disabled until a filter is edited.
        cmdList.Enabled = False

        MyList.List = Me.TDBGrid1
        TL = MyList.List
        MyList.MultipleSelect = True
        MyList.Req = MakeReq()
        ' Req must be assigned before Init, and the column DataFields below must match the aliases
        ' selected in MakeReq.
        MyList.Init(UpgradeSupport.GGSDC.DSN)
        TL.Columns(Col.CPTYPE).DataField = "GProductType_Code"
        TL.Columns(Col.CPTYPE_COMP).DataField = "GProductType_CompanyCode"
        TL.Columns(Col.CUNIT).DataField = "GUnit_Code"
        TL.Columns(Col.CUNIT_COMP).DataField = "GUnit_CompanyCode"
        TL.Columns(Col.CUSAGE).DataField = "GUsage"
        TL.Columns(Col.CSDCODE).DataField = "SDCode"
        TL.Columns(Col.CLABEL).DataField = "SDLabel"
        TL.Columns(Col.CSDNUM).DataField = "ACSkiValidity_SDInternalRef"
        TL.Columns(Col.CNUM).DataField = "InternalRef"

        TL.HeadingStyle.WrapText = True
        TL.Splits(0).ColumnCaptionHeight = 40

        ' The two control arrays and MyColumns are index-aligned, five entries each; the second
        ' array pairs each company-code box with its code filter and holds Nothing where no pair
        ' exists.
        Dim MyControlList() As Control = New Control() {mskProductType, mskUnit, mskUsage, mskSDCode, GcboVC}
        Dim MyControlList1() As Control = New Control() {mskProductTypeCompany, mskUnitCompany, Nothing, Nothing, Nothing}
        Dim MyColumns() As GGlobal.SCol = New GGlobal.SCol() {New GGlobal.SCol(True, 84, GGlobal.Blue4), New GGlobal.SCol(True, 84, GGlobal.Blue), _
                                                              New GGlobal.SCol(False, 84, GGlobal.Blue1, C1.Win.C1TrueDBGrid.AlignHorzEnum.Far), _
                                                              New GGlobal.SCol(False, 60, GGlobal.Orange), _
                                                              New GGlobal.SCol(False, 140, GGlobal.Orange)}
        ' The validity and link keys stay hidden but are still read by the double-click and delete
        ' handlers.
        TL.Splits(0).DisplayColumns(Col.CSDNUM).Visible = False
        TL.Splits(0).DisplayColumns(Col.CNUM).Visible = False

        GGlobal.MakeColumnsAndFilters(TL, MyColumns, MyControlList, MyControlList1)

        ' Captions are set after the columns exist; the list is then filled and the buttons
        ' updated.
        LoadMessage()
        RefreshList()
        UpdateContext()
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub LoadDomain()
        Dim SQL As String

        ' The combo shows each domain label and binds to its code; other methods read that code
        ' through BoundText.
        SQL = "SELECT SDDomainCode,SDLabel FROM ACSkiDomain"
        GcboDomain.DSN = UpgradeSupport.GGSDC.DSN
        GcboDomain.SQL = SQL
        GcboDomain.BoundColumn = "SDDomainCode"
        GcboDomain.ListField = "SDLabel"

    End Sub

    Private Sub LoadMessage()

        Me.Text = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDACSkiValidityLinkList, ELabel.ETitle)
        lblDomain.Text = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDACSkiValidityLinkList, ELabel.ElblDomain)
        fraList.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EFraListGlobalCriteria)
        cmdList.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EcmdList)
        cmdClear.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EcmdClear)

        TL.Columns(Col.CPTYPE).Caption = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDACSkiValidityLinkList, ELabel.EColProductType)
        TL.Columns(Col.CUNIT).Caption = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDACSkiValidityLinkList, ELabel.EColUnit)
        TL.Columns(Col.CUSAGE).Caption = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDACSkiValidityLinkList, ELabel.EColUsage)
        TL.Columns(Col.CLABEL).Caption = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDACSkiValidityLinkList, ELabel.EColLabel)
        TL.Columns(Col.CSDCODE).Caption = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDACSkiValidityLinkList, ELabel.EColSDCode)
        cmdAuto.Text = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDACSkiValidityLinkList, ELabel.EcmdAuto)
        cmdNew.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EcmdNew)
        cmdDelete.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EcmdDelete)
        cmdPrint.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EcmdPrint)
        cmdClose.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EcmdClose)

    End Sub

    Private Sub LoadCombo()
        Dim SQL As String

        ' The domain code is converted to Short before being concatenated, so an empty or
        ' non-numeric BoundText raises an error here.
        SQL = "SELECT LTRIM(rtrim(SDInternalRef)) AS InternalRef,LTRIM(rtrim(SDLabel)) AS Label"
        SQL = SQL & " FROM ACSkiValidity"
        SQL = SQL & " WHERE SDDomainCode=" & CStr(CShort(GcboDomain.BoundText))
        ' The UNION adds one row with a blank key and empty label, which the label ordering places
        ' first; MakeReq trims that key to empty and applies no validity filter. No blank row is
        ' produced when ACSkiValidity is empty.
        SQL = SQL & " UNION SELECT ' ' AS InternalRef, '' AS Label"
        SQL = SQL & " FROM ACSkiValidity"
        SQL = SQL & " ORDER BY Label"
        GcboVC.DSN = UpgradeSupport.GGSDC.DSN
        GcboVC.SQL = SQL
        GcboVC.BoundColumn = "InternalRef"
        GcboVC.ListField = "Label"

    End Sub

    ''' <summary>
    ''' Builds the grid query from the domain plus each non-blank filter, and also sets ReportSort
    ''' for printing as a side effect.
    ''' </summary>
    Private Function MakeReq() As String
        Dim Req As String
        Dim Asql As New GBasic.GBString
        Req = "SELECT L.GUnit_Code,L.GUnit_CompanyCode,L.GUsage,L.GProductType_Code,L.GProductType_CompanyCode,L.ACSkiValidity_SDInternalRef,V.SDLabel,V.SDCode,L.InternalRef"
        Req = Req & " FROM ACSkiValidityLink AS L,ACSkiValidity AS V"
        Req = Req & " WHERE L.ACSkiValidity_SDInternalRef=V.SDInternalRef"
        Req = Req & " AND V.SDDomainCode=" & CStr(CShort(GcboDomain.BoundText))
        If Trim$(mskUnit.Text) <> "" Then
            Asql.Value = Trim$(mskUnit.Text)
            ' Code filters are trimmed and turned into a SQL comparison by VBtoSQLEgal.
            Req = Req & " AND L.GUnit_Code" & Asql.VBtoSQLEgal
        End If
        If Trim$(mskUnitCompany.Text) <> "" Then
            Asql.Value = Trim$(mskUnitCompany.Text)
            Req = Req & " AND L.GUnit_CompanyCode" & Asql.VBtoSQLEgal
        End If
        If Trim$(mskUsage.Text) <> "" Then
            ' Usage is converted to Short, so non-numeric text or a value out of Short range
            ' raises an error.
            Req = Req & " AND L.GUsage=" & CStr(CShort(Trim$(mskUsage.Text)))
        End If
        If Trim$(mskProductType.Text) <> "" Then
            Req = Req & " AND L.GProductType_Code" & _
                    New GBasic.GBString(Trim$(mskProductType.Text)).VBtoSQLEgal
        End If
        If Trim$(mskProductTypeCompany.Text) <> "" Then
            Req = Req & " AND L.GProductType_CompanyCode" & _
                    New GBasic.GBString(Trim$(mskProductTypeCompany.Text)).VBtoSQLEgal
        End If
        ' The blank combo row and a key of 0 both mean no validity filter.
        If Trim$(GcboVC.BoundText) <> "" And Trim$(GcboVC.BoundText) <> "0" Then
            Req = Req & " AND L.ACSkiValidity_SDInternalRef=" & CStr(CInt(Trim$(GcboVC.BoundText)))
        End If
        If Trim$(mskSDCode.Text) <> "" Then
            ' Unlike the other filters, the SD code is passed untrimmed to TranslateLikeCriteria,
            ' which builds the LIKE pattern.
            Asql.Value = mskSDCode.Text
            Req = Req & " AND V.SDCode" & " LIKE " & Asql.TranslateLikeCriteria(False)
        End If

        Dim orderon As String = ""
        Dim orderon2 As String = ""
        ' A clicked column picks the ORDER BY field and the matching report sort field. Product
        ' type and unit add their company code as a second key, both taking the same direction.
        Select Case colOrder
            Case Col.CPTYPE
                orderon = "L.GProductType_Code"
                orderon2 = "L.GProductType_CompanyCode"
                ReportSort = "{ACSkiValidityLink.GProductType_Code}"
            Case Col.CPTYPE_COMP
                orderon = "L.GProductType_CompanyCode"
                ReportSort = "{ACSkiValidityLink.GProductType_CompanyCode}"
            Case Col.CUNIT
                orderon = "L.GUnit_Code"
                orderon2 = "L.GUnit_CompanyCode"
                ReportSort = "{ACSkiValidityLink.GUnit_Code}"
            Case Col.CUNIT_COMP
                orderon = "L.GUnit_CompanyCode"
                ReportSort = "{ACSkiValidityLink.GUnit_CompanyCode}"
            Case Col.CUSAGE
                orderon = "L.GUsage"
                ReportSort = "{ACSkiValidityLink.GUsage}"
            Case Col.CLABEL
                orderon = "V.SDLabel"
                ReportSort = "{ACSkiValidity.SDLabel}"
            Case Col.CSDCODE
                orderon = "V.SDCode"
                ReportSort = "{ACSkiValidity.SDCode}"
            ' With no recognised sort column the order is fixed at unit code then usage,
            ' ascending, whatever descOrder holds.
            Case Else
                Req = Req & " ORDER BY L.GUnit_Code,L.GUsage"
                ReportSort = "{ACSkiValidityLink.GUnit_Code}"
        End Select
        If orderon <> "" Then
            ' Example: two clicks on the unit header give ORDER BY L.GUnit_Code
            ' DESC,L.GUnit_CompanyCode DESC and ReportSort -{ACSkiValidityLink.GUnit_Code}.
            If descOrder Then
                Req &= " ORDER BY " & orderon & " DESC"
            Else
                Req &= " ORDER BY " & orderon
            End If
        End If
        If orderon2 <> "" Then
            If descOrder Then
                Req &= "," & orderon2 & " DESC"
            Else
                Req &= "," & orderon2
            End If
        End If


        If descOrder Then
            ReportSort = "-" & ReportSort
        Else
            ReportSort = "+" & ReportSort
        End If

        Return Req
    End Function

    ''' <summary>
    ''' Returns the number of links in the selected domain, or 0 when the query fails.
    ''' </summary>
    Private Function CountReq() As Integer
        Dim SQL As String
        Dim Asql As New GBasic.GBString
        Dim MyResultSet As GBasic.GMDBResultSet = Nothing

        SQL = "SELECT COUNT(*) AS Nbr "
        SQL = SQL & " FROM ACSkiValidityLink,ACSkiValidity"
        SQL = SQL & " WHERE ACSkiValidity_SDInternalRef=SDInternalRef"
        SQL = SQL & " AND SDDomainCode=" & CShort(GcboDomain.BoundText)
        If UpgradeSupport.GGSDC.ExecuteQueryWithResult(SQL, MyResultSet, 0) Then
            CountReq = CInt(MyResultSet.rdoColumns("Nbr").Value)
        Else
            CountReq = 0
        End If
        ' The result set is closed whenever one was returned, whether or not the count was read.
        If Not MyResultSet Is Nothing Then MyResultSet.Close()
    End Function


    Private Sub frmACSkiValidityLinkList_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Position, domain and filter text are kept here so Load in the next instance can restore
        ' them; the domain is kept only when one is selected.
        GGlobal.SaveCurRows(CStr(MyDomain), MyList.RowCount, CStr(TL.Bookmark))
        If GcboDomain.BoundText <> "" Then
            VLinkDomain = CShort(GcboDomain.BoundText)
        End If

        VLinkUnit = mskUnit.Text
        VLinkUnitCompany = mskUnitCompany.Text
        VLinkUsage = mskUsage.Text
        VLinkProductType = mskProductType.Text
        VLinkProductTypeCompany = mskProductTypeCompany.Text
        VLinkVC = GcboVC.BoundText
        VLinkSDCode = mskSDCode.Text
    End Sub

    Private Sub frmACSkiValidityLinkList_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Errors while closing the combo connections are ignored so the status bar is still
        ' cleared.
        On Error Resume Next
        GcboVC.GConnectClose()
        GcboDomain.GConnectClose()
        On Error GoTo 0
        GGlobal.MDIMainWindow.MyStatusBar.State(GUI.GStatusBarPanel.PanelNumberEnum.Window, "")
    End Sub

    Private Sub GcboDomain_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboDomain.Change
        ' A real domain change resets the saved position, reloads the validity combo for the new
        ' domain and clears the validity filter before rebuilding the list, since the old validity
        ' belongs to the previous domain.
        If Not First Then
            GGlobal.ChangeCurRows(CStr(MyDomain), "")
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            LoadCombo()
            GcboVC.BoundText = ""
            MyList.Req = MakeReq()
            RefreshList()
            UpdateContext()
            Cursor = System.Windows.Forms.Cursors.Default
        End If
        First = False
    End Sub


    ''' <summary>
    ''' Each filter's Change handler re-enables cmdList, and each Enter handler makes cmdList the
    ''' default button through SetDefault.
    ''' </summary>
    Private Sub GcboVC_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboVC.Change
        cmdList.Enabled = True
    End Sub

    Private Sub GcboVC_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboVC.Enter
        SetDefault(cmdList, True)
    End Sub

    Private Sub mskUnit_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskUnit.Change
        cmdList.Enabled = True
    End Sub

    Private Sub mskUnit_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskUnit.Enter
        SetDefault(cmdList, True)
    End Sub

    Private Sub mskUnitCompany_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskUnitCompany.Change
        cmdList.Enabled = True
    End Sub

    Private Sub mskUnitCompany_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskUnitCompany.Enter
        SetDefault(cmdList, True)
    End Sub

    Private Sub mskUsage_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskUsage.Change
        cmdList.Enabled = True
    End Sub

    Private Sub mskUsage_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskUsage.Enter
        SetDefault(cmdList, True)
    End Sub

    Private Sub mskProductType_Change(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles mskProductType.Change
        cmdList.Enabled = True
    End Sub

    Private Sub mskProductType_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskProductType.Enter
        SetDefault(cmdList, True)
    End Sub

    Private Sub mskProductTypeCompany_Change(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles mskProductTypeCompany.Change
        cmdList.Enabled = True
    End Sub

    Private Sub mskProductTypeCompany_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskProductTypeCompany.Enter
        SetDefault(cmdList, True)
    End Sub

    Private Sub mskSDCode_Change(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles mskSDCode.Change
        cmdList.Enabled = True
    End Sub

    Private Sub mskSDCode_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskSDCode.Enter
        SetDefault(cmdList, True)
    End Sub

    Private Sub TDBGrid1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid1.DoubleClick
        Dim P As Point
        Dim row As Integer

        ' The mouse position is converted to grid coordinates to find the clicked row; a click
        ' outside any row gives a negative index and does nothing.
        P = TDBGrid1.PointToClient(New Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y))
        row = TDBGrid1.RowContaining(P.Y)
        If row >= 0 Then
            ' The hidden validity key of that row opens its validity form, and this list closes.
            Call frmACSkiValidityList.OpenMdiACSkiValidity(CInt(TL.Columns(Col.CSDNUM).CellText(row)), True)
            Me.Close()
        End If
    End Sub

    Private Sub TDBGrid1_HeadClick(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGrid1.HeadClick
        ' Clicking the current sort column flips the direction; any other column starts ascending.
        If eventArgs.ColIndex = colOrder Then
            descOrder = Not descOrder
        Else
            descOrder = False
        End If
        colOrder = CType(eventArgs.ColIndex, Col)
        MyList.Req = MakeReq()
        ' Only the grid is reloaded, without the status text or position logic of RefreshList.
        MyList.Refresh()
    End Sub

    Private Sub TDBGrid1_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles TDBGrid1.RowColChange
        UpdateContext()
    End Sub

    Private Sub TDBGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TDBGrid1.KeyDown
        ' Ctrl+A selects every row; the buttons are refreshed because the selection changed.
        If e.KeyCode = Keys.A And e.Modifiers = Keys.Control Then
            MyList.SelectAllRows()
            UpdateContext()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Delete And e.Modifiers = Keys.None Then
            ' The Delete key goes through cmdDelete only when it is enabled, so the same right and
            ' row checks apply; the key is consumed either way.
            If cmdDelete.Enabled Then
                CmdDelete_Click(cmdDelete, New EventArgs)
            End If
            e.Handled = True
        End If

    End Sub

End Class

' Lists the ski validity records of one chosen ski domain in a grid, filtered by code, left code
' and law-control type and sorted by the last clicked column header, and lets the user open,
' create, delete, print or actualise them. Load wires the domain combo, the law-control combo and
' the grid, restores the last criteria from the shared V fields, builds the SQL with MakeReq into
' MyList.Req, then sets bInit and runs RefreshList and UpdateContext. Editing a criterion only
' enables cmdList. The grid is queried again by cmdList, cmdClear, a domain change or a header
' click. Closing stores the criteria in the shared fields and the grid position through
' SaveCurRows, so the next instance reopens in the same state.
Imports GDeclaration
Imports Microsoft.VisualBasic.Compatibility
Imports GBasic
Imports GUI
Imports GSDControl
Imports System.ComponentModel
Imports ELawControl = GSDControl.GDeclaration.ELawControl

''' <summary>
''' The shared fields (sort column and direction, saved criteria) belong to the class, not to one
''' instance, so they carry state from a closed list to the next one opened.
''' </summary>
Friend Class frmACSkiValidityList
	Inherits System.Windows.Forms.Form
	'===========================================================================
	'
	' Description : This form is displayed into MDI window. It display
	'               ACSkiValidity depending on the domain selected by
	'               the user.
	'
	'              Cmd Open : to display mdiACSkiValidity
	'              Cmd Cancel : to previous screen
	'              Cmd New : to display mdiNewACSkiValidity
	'===========================================================================
	'===========================================================================
	' Declaration Part
	'
	'==========
	' Constants
    Private Enum ELabel
		''' <summary>
		''' Indices of translated texts looked up with MMessage.FindMessage under MyDomain. The
		''' numbers are message keys, so gaps in the sequence are kept as they are.
		''' </summary>
		EColNum = 0
		EColCode = 1
        EColLeftCode = 2
        EColLabel = 3
        EColLaw = 4
        ETitle = 5
		EStatus = 6
		EStatusOn = 7
		EmnuQuestionActualization = 12
		EmnuQuestionActualizationTitle = 13
		EcmdActu = 16
		ELlblDomain = 17
	End Enum
	''' <summary>
	''' Indices of translated report texts looked up under MyDomainReport; cmdPrint_Click uses them
	''' to fill the report and subreport formulas.
	''' </summary>
	Private Enum EVReport
		EVRTitle = 0
        EVREdit = 1
        EVRSDCode = 2
        EVRSDLeftCode = 3
        EVRSDLabel = 4
        EVRSDLawControl = 5
        EVRParameters = 6
		EVRDay = 11
		EVRHour = 12
		EVRSeason = 13
		EVRYear = 14
		EVRNumPoint = 15
		EVRMorning = 16
		EVRMorningAfternoon = 17
		EVRMorningEvening = 18
		EVRAfternoon = 19
		EVRAfternoonEvening = 20
		EVREvening = 21
		EVRAll = 22
		EVRNoValable = 23
		EVROn = 24
		EVRSection = 28
		EVRCrossing = 29
		EVRDomain = 30
		EVRDays = 31
		EVRInsurance = 32
		EVRWith = 33
		EVRWithout = 34
		EVRInsurances = 35
        EVRSDCodeBis = 37
    End Enum
    ''' <summary>
    ''' MyDomain serves both as the message domain for this form's texts and as the key under which
    ''' the grid position is saved and read back (SaveCurRows, GetCurRows, ChangeCurRows).
    ''' </summary>
    Private Const MyDomain As GDeclaration.EUIControlDomain = EUIControlDomain.EUICDACSkiValidityList
	Private Const MyDomainReport As GDeclaration.EUIControlDomain = EUIControlDomain.EUICDReportACSkiValidity
	'==========
	' Variables
	Dim MyForm As New GUI.GForm
	''' <summary>
	''' MyList wraps TDBGrid1: it holds the SQL in Req, the row count and the selected bookmarks. TL
	''' is its grid and stays Nothing until Load assigns it, which is why bInit guards the code that
	''' reads TL.
	''' </summary>
	Dim MyList As New GUI.GTDBGrid
	Dim TL As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	''' <summary>
	''' Right checked once in Load; it gates the New and Delete buttons in UpdateContext.
	''' </summary>
	Dim AllowUpd As Boolean
	''' <summary>
	''' Filled by LoadCol with one object per record of the domain selected at load time.
	''' </summary>
	Dim ACSkiValidities As New Collection
	''' <summary>
	''' True until the first GcboDomain.Change, so that first change event is skipped and does not
	''' query the grid.
	''' </summary>
	Dim First As Boolean
	''' <summary>
	''' Sort field for the printed report, built by MakeReq next to the SQL, for example
	''' "+{ACSkiValidity.SDLeftCode}". MakeReq runs in Load, so it is set before any print.
	''' </summary>
	Dim ReportSort As String
	''' <summary>
	''' Sort column and direction are shared, so a reopened list keeps the last order; the default
	''' is left code ascending.
	''' </summary>
	Private Shared colOrder As Short = CLEFTCODE
	Private Shared descOrder As Boolean = False

    ''' <summary>
    ''' Grid column positions. They follow the field order of the SELECT in MakeReq and are the
    ''' values compared with colOrder and with the header click ColIndex.
    ''' </summary>
    Private Const CNUM As Short = 0
    Private Const CCODE As Short = 1
    Private Const CLEFTCODE As Short = 2
    Private Const CLABEL As Short = 3
    Private Const CLAW As Short = 4

    ''' <summary>
    ''' Criteria saved when the form closes and restored in Load. A VDomain of 0 means none was
    ''' saved, and the default domain is used.
    ''' </summary>
    Public Shared VDomain As Short
    Public Shared VCode As String
    Public Shared VLeft As String

    ''' <summary>
    ''' Holds an index into cboLawControl, not a law code. Load applies it only when it is in range,
    ''' so -1 leaves the empty item at index 0 selected.
    ''' </summary>
    Public Shared VLawControl As Integer

    ''' <summary>
    ''' False until Load has wired the grid; RefreshList and UpdateContext return at once while it
    ''' is false.
    ''' </summary>
    Private bInit As Boolean

#Region "Controls events"

    ''' <summary>
    ''' Recomputes which buttons are usable from the current row, the selection, the user's rights
    ''' and the UI mode. Called after each refresh and on every row or selection change.
    ''' </summary>
    Private Sub UpdateContext()

        If Not bInit Then
            Exit Sub
        End If
        Dim SDInternalRef As Integer
        ' The internal ref is read from the hidden number column of the current row. An empty cell
        ' gives 0, and IsOpen then searches for ref 0.
        If TL.Columns(CNUM).Text = "" Then
            SDInternalRef = 0
        Else
            ' Parsed through Double first, so text such as "12" or "12.0" both give 12.
            SDInternalRef = CInt(CDbl(TL.Columns(CNUM).Text))
        End If

        ' Delete needs update rights, at least one visible row, and no mdiACSkiValidity window
        ' already showing the current record.
        Me.cmdDelete.Enabled = AllowUpd And TL.VisibleRows > 0 And IsOpen(SDInternalRef) Is Nothing
        cmdNew.Enabled = AllowUpd
        ' Open works on the current row only, so it is disabled when two or more rows are
        ' selected.
        cmdOpen.Enabled = TL.VisibleRows > 0 And MyList.SelBookmarks.Count < 2
        cmdPrint.Enabled = TL.VisibleRows > 0
        ' Delete also requires the connected UI mode, on top of the conditions above.
        cmdDelete.Enabled = cmdDelete.Enabled And GGlobal.UI.CurrentMode = EUIControlMode.EUICMConnect

    End Sub

	''' <summary>
	''' Load shows this button to admins only. Nothing happens when no domain is selected. After a
	''' Yes answer, on success the list is queried again and the actualisation log is shown; on
	''' failure GGSDC.Error is displayed.
	''' </summary>
	Private Sub cmdActu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdActu.Click
		'==================================================================
		' Description : do ski validity actualisation
		' Return      :
		' Parameters  :
		'==================================================================
		' Declaration
        Dim ACSkiValidityDomain As Short
        Dim mytitle As String
        Dim myQuestion As String
        Dim success As Boolean
        '------------------------------------------------------------------

        If GcboDomain.BoundText <> "" Then
            ACSkiValidityDomain = CShort(GcboDomain.BoundText)

            myQuestion = MMessage.FindMessage(MyDomain, ELabel.EmnuQuestionActualization)
            mytitle = MMessage.FindMessage(MyDomain, ELabel.EmnuQuestionActualizationTitle)

            ' -> Question : Vous Confirmez l'actualisation du domaine SD ?
            If MsgBox(myQuestion, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.ApplicationModal + MsgBoxStyle.DefaultButton2, mytitle) = MsgBoxResult.Yes Then

                ' The wait cursor covers only the actualisation call and is reset before the
                ' refresh or error box.
                Me.Cursor = Cursors.WaitCursor
                success = GGlobal.UI.ActuValidity(ACSkiValidityDomain)
                Me.Cursor = Cursors.Default
                If success Then
                    RefreshList()
                    GGlobal.UI.ShowLogActu()
                Else
                    Call GErrorMessage.Display(GGSDC.Error, False, "", "", Nothing)
                End If
            End If
        End If

	End Sub

	''' <summary>
	''' Resets all criteria and queries again at once. SelectedIndex -1 leaves no item selected, so
	''' MakeReq adds no law filter. The change events raised by clearing enable cmdList, but
	''' RefreshList disables it again at its end.
	''' </summary>
	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
		'==================================================================
		' Description : clear user criteria
		' Return      :
		' Parameters  :
		'==================================================================
		mskCode.Text = ""
        mskLeft.Text = ""
        Me.cboLawControl.SelectedIndex = -1

        MyList.Req = MakeReq()
        RefreshList()
        UpdateContext()

    End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		'==================================================================
		' Description : leave form
		' Return      :
		' Parameters  :
		'==================================================================
		Me.Close()
	End Sub

	''' <summary>
	''' One confirmation covers all selected rows. For each row the internal ref is read through its
	''' bookmark, the validity is fetched, deleted, and then its subscriptions are removed through
	''' GGSD370. The first failure stops the loop. Rows whose record is open in a window are left
	''' untouched.
	''' </summary>
	Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		'==================================================================
		' Description : Delete ACSkiValidity
		' Return      : Boolean (True if delete)
		' Parameters  : ACSkiValidityDomain,ACSkiValidityCode
		'==================================================================
		' Declaration
		Dim success As Boolean
        Dim ACSkiValidityInternalRef As Integer
        ' One object is passed to FindValidity for each selected ref and then deleted.
        Dim MyValidity As New GSDControl.GACSkiValidity
        Dim SelBk As Object
		'------------------------------------------------------------------

		success = True

		If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.EYesNo) = MsgBoxResult.Yes Then

			Me.Cursor = Cursors.WaitCursor
			For Each SelBk In MyList.SelBookmarks
                If TL.Columns(CNUM).CellText(SelBk) = "" Then
                    ACSkiValidityInternalRef = 0
                Else
                    ACSkiValidityInternalRef = CInt(TL.Columns(CNUM).CellText(SelBk))
                End If

                ' A record shown in an mdiACSkiValidity window is skipped, and success keeps its
                ' previous value.
                If IsOpen(ACSkiValidityInternalRef) Is Nothing Then
                    success = GGSDC.FindValidity(ACSkiValidityInternalRef, MyValidity)
					If success Then
						success = MyValidity.Delete(True)
                        If success Then
                            ' Delete validities subsrciptions
                            success = GGSD370.DeleteValidity(ACSkiValidityInternalRef, True)
                        End If
                    End If
					' Stopping here leaves the rows after the failed one undeleted.
					If Not success Then
						Exit For
					End If
				End If
			Next SelBk

			' The error is shown only for a failure on a non-zero ref, using the last error
			' recorded by GGSDC.
			If Not (success) And ACSkiValidityInternalRef <> 0 Then
                Call GErrorMessage.Display(GGSDC.Error, False, "", "", Nothing)
            End If

			' Saves the current bookmark so RefreshList tries to return to the same position after
			' the deleted rows are gone.
			ChangeCurRows(MyDomain, CStr(TL.Bookmark))

			RefreshList()
            UpdateContext()
            Me.Cursor = Cursors.Default
        End If
	End Sub

	''' <summary>
	''' Clears the saved position so the new result starts at its first row, then rebuilds the SQL
	''' from the criteria and queries again.
	''' </summary>
	Private Sub cmdList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdList.Click
		'===================================================================
		' Description : re-display the list depending on user criteria
		' Return      :
		' Parameters  :
		'===================================================================
        ChangeCurRows(MyDomain, "")

        Me.Cursor = Cursors.WaitCursor
        MyList.Req = MakeReq()
        RefreshList()
        UpdateContext()
        Me.Cursor = Cursors.Default

        ' Disabled again until a criterion changes.
        cmdList.Enabled = False
	End Sub


	''' <summary>
	''' While the creation dialog is open, this list is moved 5000 units up, out of the way. If the
	''' dialog ends without OK and GGlobal.UI.ReturnList is set, the list is moved back and stays
	''' open; in every other case it closes.
	''' </summary>
	Private Sub CmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
		'==================================================================
		' Description : display new ACSkiValidity form
		' Return      :
		' Parameters  :
		'==================================================================
		' Declaration
		Dim F As frmNewACSkiValidity
		'------------------------------------------------------------------

		F = New frmNewACSkiValidity
		Me.Top = Me.Top - 5000
		MDIMainWindow.Refresh()
        ' The new record is created in the domain selected here. CShort needs a non-empty
        ' BoundText, so a domain must be selected.
        F.VSDDomainCode = CShort(GcboDomain.BoundText)
        If (F.ShowDialog() <> System.Windows.Forms.DialogResult.OK) Then
            If GGlobal.UI.ReturnList Then
                Me.Top = Me.Top + 5000
                Exit Sub
            End If
        End If

        Me.Close()
	End Sub

	''' <summary>
	''' Opens or brings forward the window for the current row's record, then closes the list.
	''' </summary>
	Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
		'==================================================================
		' Description : display new ACSkiValidity form
		' Return      :
		' Parameters  :
        '==================================================================

        OpenMdiACSkiValidity(CInt((TL.Columns(CNUM).Text)), False)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared so other forms can open a record by internal ref. A window already showing that ref
    ''' is restored and focused instead of opening a second one. Otherwise a new window is shown
    ''' with Create False, meaning an existing record. ReturnToLinkList is set on the
    ''' mdiACSkiValidity type before either branch, so it applies to the reused window as well as
    ''' the new one.
    ''' </summary>
    Friend Shared Sub OpenMdiACSkiValidity(SDInternalRef As Integer, callByLinkList As Boolean)
        mdiACSkiValidity.ReturnToLinkList = callByLinkList

        Dim win As mdiACSkiValidity = IsOpen(SDInternalRef)
        If win IsNot Nothing Then
            win.WindowState = System.Windows.Forms.FormWindowState.Normal
            win.Focus()
        Else
            win = New mdiACSkiValidity()
            win.Create = False
            win.VSDInternalRef = SDInternalRef
            win.Show()
        End If
    End Sub


	''' <summary>
	''' Builds and previews the list report. Each formula is a name='text' pair, where the text is a
	''' translated label passed through GB.VBtoCR. The main report gets its labels, file name and
	''' connection first. Each subreport is then chosen with SubreportToChange and given its own
	''' connection and formulas, numbered from 0 again.
	''' </summary>
	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		'==================================================================
		' Description : display a report
		' Return      :
		' Parameters  :
		'==================================================================
		' Declaration
		Dim ReportName As String
		Dim F As GUI.GReportDoc
		'------------------------------------------------------------------
        ReportName = Nothing

        F = New GUI.GReportDoc

        Me.Cursor = Cursors.WaitCursor

        F.Reset()
        F.WindowTitle = MMessage.FindMessage(MyDomainReport, EVReport.EVRTitle)
        F.ReportTitle = MMessage.FindMessage(MyDomainReport, EVReport.EVRTitle)

        ' Header line made of the edit label followed by the current date and time.
        F.Formulas(0) = "FRHNow='" & GB.VBtoCR((MMessage.FindMessage(MyDomainReport, EVReport.EVREdit))) & " " & Now & "'"
        F.Formulas(1) = "FHRSDCode='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSDCode)) & "'"
        F.Formulas(2) = "FHRSDLeftCode='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSDLeftCode)) & "'"
        F.Formulas(3) = "FHRSDLabel='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSDLabel)) & "'"
        F.Formulas(4) = "FHRSDLawControl='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSDLawControl)) & "'"
        F.Formulas(5) = "FHRParameters='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRParameters)) & "'"
        ' Law-control names come from GetMessageLawControl, so the report shows the same texts as
        ' elsewhere in the program.
        F.Formulas(6) = "Time='" & GB.VBtoCR(GetMessageLawControl(ELawControl.ELCTime)) & "'"
        F.Formulas(7) = "NoTime='" & GB.VBtoCR(GetMessageLawControl(ELawControl.ELCNoTime)) & "'"
        F.Formulas(8) = "Point='" & GB.VBtoCR(GetMessageLawControl(ELawControl.ELCPoint)) & "'"
        F.Formulas(9) = "Hour='" & GB.VBtoCR(GetMessageLawControl(ELawControl.ELCHour)) & "'"
        F.Formulas(10) = "Section='" & GB.VBtoCR(GetMessageLawControl(ELawControl.ELCSection)) & "'"
        F.Formulas(11) = "Multi='" & GB.VBtoCR(GetMessageLawControl(ELawControl.ELCMulti)) & "'"
        ' Formula index 12 is not set here.
        F.Formulas(13) = "FRHDomain='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRDomain)) & "'"
        F.Formulas(14) = "FRHDay='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRDays)) & "'"
        F.Formulas(15) = "Morning='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRMorning)) & "'"
        F.Formulas(16) = "MorningAfternoon='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRMorningAfternoon)) & "'"
        F.Formulas(17) = "MorningEvening='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRMorningEvening)) & "'"
        F.Formulas(18) = "Afternoon='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRAfternoon)) & "'"
        F.Formulas(19) = "AfternoonEvening='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRAfternoonEvening)) & "'"
        F.Formulas(20) = "Evening='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVREvening)) & "'"
        F.Formulas(21) = "All='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRAll)) & "'"
        F.Formulas(22) = "NoValable='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRNoValable)) & "'"
        F.Formulas(23) = "FPFCopyRight='" & GB.VBtoCR(GGPL.GetCopyright()) & "'"
        F.Formulas(24) = "FRHSDCodeBis='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSDCodeBis)) & "'"

        F.Formulas(25) = "OccTime='" & GB.VBtoCR(GetMessageLawControl(ELawControl.ELCOccTime)) & "'"
        F.Formulas(26) = "OccNoTime='" & GB.VBtoCR(GetMessageLawControl(ELawControl.ELCOccNoTime)) & "'"
        F.Formulas(27) = "OccPoint='" & GB.VBtoCR(GetMessageLawControl(ELawControl.ELCOccPoint)) & "'"

        ' Reads the report file name from the ACSkiValidityList section, key Report, with an empty
        ' default. It is then joined to GB.G7Path.
        Call Config.ReadString("ACSkiValidityList", "Report", "", _
                ReportName, False)

        F.ReportFileName = GB.G7Path & "\" & ReportName
        F.WindowState = System.Windows.Forms.FormWindowState.Maximized
        F.Destination = GUI.GReportViewer.DestinationEnum.PreviewOnly
        F.Connect = "DSN=" & GGSDC.DSN & ";UID=" & GB.UserName & ";PWD=" & GB.Password & ";"

        'first sub-report
        F.SubreportToChange = "Company"
        F.Connect = "DSN=" & GD.DSN & ";UID=" & GB.UserName & ";PWD=" & GB.Password & ";"

        ' Connect and Formulas set after this line apply to the TimeCredit subreport, whose
        ' formula indices restart at 0.
        F.SubreportToChange = "TimeCredit"

        F.Connect = "DSN=" & GGSDC.DSN & ";UID=" & GB.UserName & ";PWD=" & GB.Password & ";"

        F.Formulas(0) = "Hour='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRHour)) & "'"
        F.Formulas(1) = "Day='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRDay)) & "'"
        F.Formulas(2) = "Season='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSeason)) & "'"
        F.Formulas(3) = "Year='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRYear)) & "'"

        F.SubreportToChange = "NoConsTimeCredit"
        'third sub-report

        F.Connect = "DSN=" & GGSDC.DSN & ";UID=" & GB.UserName & ";PWD=" & GB.Password & ";"
        F.Formulas(0) = "Hour='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRHour)) & "'"
        F.Formulas(1) = "Day='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRDay)) & "'"
        F.Formulas(2) = "Season='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSeason)) & "'"
        F.Formulas(3) = "Year='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRYear)) & "'"

        F.Formulas(4) = "On='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVROn)) & "'"

        'fourth sub-report

        F.SubreportToChange = "PointCredit"
        F.Connect = "DSN=" & GGSDC.DSN & ";UID=" & GB.UserName & ";PWD=" & GB.Password & ";"
        F.Formulas(0) = "Point='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRNumPoint)) & "'"

        'fifth subreport

        F.SubreportToChange = "HourCredit"
        F.Connect = "DSN=" & GGSDC.DSN & ";UID=" & GB.UserName & ";PWD=" & GB.Password & ";"
        F.Formulas(0) = "Hour='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRHour)) & "'"

        'sixth subreport

        F.SubreportToChange = "SectionCredit"
        F.Connect = "DSN=" & GGSDC.DSN & ";UID=" & GB.UserName & ";PWD=" & GB.Password & ";"
        F.Formulas(0) = "Hour='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRHour)) & "'"
        F.Formulas(1) = "Day='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRDay)) & "'"
        F.Formulas(2) = "Season='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSeason)) & "'"
        F.Formulas(3) = "Year='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRYear)) & "'"
        F.Formulas(4) = "FRHSection='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSection)) & "'"
        F.Formulas(5) = "FRHCrossing='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRCrossing)) & "'"

        'Seventh subreport

        F.SubreportToChange = "MultiCredit"

        F.Connect = "DSN=" & GGSDC.DSN & ";UID=" & GB.UserName & ";PWD=" & GB.Password & ";"
        F.Formulas(0) = "Hour='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRHour)) & "'"
        F.Formulas(1) = "Day='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRDay)) & "'"
        F.Formulas(2) = "Season='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSeason)) & "'"
        F.Formulas(3) = "Year='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRYear)) & "'"
        F.Formulas(4) = "FOn='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVROn)) & "'"

        ' This subreport gets the insurance-related labels only.
        F.SubreportToChange = "FreeTimeCredit"
        F.Connect = "DSN=" & GGSDC.DSN & ";UID=" & GB.UserName & ";PWD=" & GB.Password & ";"
        F.Formulas(0) = "Insurance='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRInsurance)) & "'"
        F.Formulas(1) = "Insurances='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRInsurances)) & "'"
        F.Formulas(2) = "With='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRWith)) & "'"
        F.Formulas(3) = "Without='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRWithout)) & "'"

        ' An empty name switches back to the main report before its sort and parameter fields are
        ' set.
        F.SubreportToChange = ""

        ' Uses the sort built by the last MakeReq, so the report follows the grid order.
        F.SortFields(0) = ReportSort
        ' Parameters use the form "name;value;TRUE". Only the domain and code criteria reach the
        ' report; with no code entered, PCode is "*".
        F.ParameterFields(0) = "PDomain;" & CInt(CShort(GcboDomain.BoundText)) & ";TRUE"
		If Me.mskCode.Text <> "" Then
			F.ParameterFields(1) = "PCode;" & Me.mskCode.Text & ";TRUE"
        Else
            F.ParameterFields(1) = "PCode;*" & ";TRUE"
        End If

        ' Action is set last, once every report, subreport, sort and parameter setting is in
        ' place; Destination above limits output to a preview.
        F.Action = 1

        Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' A Static flag gives cmdOpen the focus on the first activation only, so later returns to the
	''' form keep the user's focus.
	''' </summary>
	Private Sub frmACSkiValidityList_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

		'===================================================================
		' Description :
		' Return      :
		' Parameters  :
		'===================================================================
		' Declaration
		Static FirstActivation As Boolean = True
		'-------------------------------------------------------------------

		If FirstActivation Then
			FirstActivation = False
            cmdOpen.Focus()
		End If

    End Sub
    ''' <summary>
    ''' Refresh th list 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshList()
        '==================================================================
        ' Description : To refresh the list
        ' Return      :
        ' Parameters  :
        '==================================================================
        ' Declaration
        Dim RefreshCount As Integer
        ' RefreshList queries the grid again, writes a "shown of total" status, and restores the
        ' saved row position.
        Dim MyStatus As GBasic.GBString
        '------------------------------------------------------------------

        MyStatus = New GBasic.GBString()

        ' Returns until Load has set bInit, because TL and MyList.Req are not ready before that.
        If Not bInit Then
            Exit Sub
        End If

        MyList.Refresh()

        ' CountReq counts every record of the domain, whatever the code, left-code and law
        ' filters, so the status compares the rows shown with the domain total.
        RefreshCount = CountReq()
        ' A row count of -1 means the grid has none yet, so the domain total is used instead.
        If MyList.RowCount = -1 Then
            MyList.RowCount = RefreshCount
        End If

        ' With 40 records in the domain and 12 shown, the EStatusOn text is used, with %nb%
        ' becoming 12 and %all% becoming 40. When the counts are equal, the EStatus text is used.
        If RefreshCount > MyList.RowCount Then
            MyStatus.Value = MMessage.FindMessage(MyDomain, ELabel.EStatusOn)
        Else
            MyStatus.Value = MMessage.FindMessage(MyDomain, ELabel.EStatus)
        End If

        MyStatus.Replace("%nb%", CStr(MyList.RowCount))
        MyStatus.Replace("%all%", CStr(RefreshCount))
        MDIMainWindow.MyStatusBar.State( _
            GStatusLabels.GMSGPersonal, MyStatus.Value)
        MyStatus = Nothing

        ' Without a saved position the first row is selected. Otherwise the grid moves by the
        ' saved offset. If that fails, for example because the saved row was deleted, control
        ' jumps to the label below.
        If MyList.RowCount > 0 Then
            If GetCurRows(MyDomain) = "" Then
                Call TL.MoveFirst()
            Else
                ' on Error may be done when the user do the refresh
                ' and if before her line is deleted
                On Error GoTo JumpMoveLastBookmark
                ' The saved position is stored as text and converted back with CInt.
                Call TL.MoveRelative(0, CInt(GetCurRows(MyDomain)))
            End If
        End If

        ' The shown rows now match the criteria, so the Go button is turned off.
        cmdList.Enabled = False
        Exit Sub

' Error path: moves one row back and leaves. It exits before the line that disables cmdList.
JumpMoveLastBookmark:
        Call TL.MovePrevious()
        Exit Sub

    End Sub

	''' <summary>
	''' Saves the row count and bookmark under MyDomain, and clears the status text so another
	''' window does not show this list's count.
	''' </summary>
	Private Sub frmACSkiValidityList_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		'===================================================================
		' Description : Call when you leave the form - Save the current position
		'               of the record in the list
		' Return      :
		' Parameters  :
		'===================================================================

		Call SaveCurRows(MyDomain, MyList.RowCount, CStr(TL.Bookmark))

        MDIMainWindow.MyStatusBar.State(GStatusLabels.GMSGPersonal, "")

    End Sub

    ''' <summary>
    ''' Setup order matters. TL must be assigned before columns, labels and captions are set, and
    ''' bInit is set just before the first RefreshList.
    ''' </summary>
    Private Sub frmACSkiValidityList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '===================================================================
        ' Description :
        ' Return      :
        ' Parameters  :
        '===================================================================

        bInit = False

        MyForm.Frm = Me

        MyForm.CenterScreen()

        Me.Cursor = Cursors.WaitCursor

        ' The right name is the key checked by the cashier object.
        AllowUpd = GGlobal.UI.Cashier.Allow("SCDACSkiValidityUpd")

        ' For non-admins the actualise button is hidden and the form is made shorter by its
        ' height.
        Me.cmdActu.Visible = GGlobal.UI.Cashier.IsAdmin
        If Not GGlobal.UI.Cashier.IsAdmin Then
            ' Anchors are switched to top-left and the minimum size cleared, so shrinking the form
            ' neither moves the buttons nor squeezes the grid. The new size then becomes the
            ' minimum, and the bottom-right anchors are restored.
            Me.MinimumSize = Nothing
            TDBGrid1.Anchor = AnchorStyles.Left Or AnchorStyles.Top
            cmdOpen.Anchor = AnchorStyles.Left Or AnchorStyles.Top
            cmdNew.Anchor = AnchorStyles.Left Or AnchorStyles.Top
            cmdDelete.Anchor = AnchorStyles.Left Or AnchorStyles.Top
            cmdPrint.Anchor = AnchorStyles.Left Or AnchorStyles.Top
            cmdClose.Anchor = AnchorStyles.Left Or AnchorStyles.Top
            Me.Height = Me.Height - cmdActu.Height
            Me.MinimumSize = Me.Size
            TDBGrid1.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
            cmdOpen.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom
            cmdNew.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom
            cmdDelete.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom
            cmdPrint.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom
            cmdClose.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom
        End If
        First = True

        LoadDomain()

        ' The empty string at index 0 means no law filter. The other items come from
        ' GetAllLawControls, and MakeReq filters only when the selected item is a GMessage.
        Me.cboLawControl.Items().Add(String.Empty)
        Me.cboLawControl.Items().AddRange(GGlobal.GetAllLawControls(GGSDC.UseOcc))
        Me.cboLawControl.SelectedIndex = 0

        ' Restores the last domain, or the default domain when none was saved.
        If VDomain <> 0 Then
            GcboDomain.BoundText = CStr(VDomain)
        Else
            GcboDomain.BoundText = CStr(GGlobal.FindDefaultDomain())
        End If

        mskCode.Text = VCode
        mskLeft.Text = VLeft
        ' The saved index is applied only when it is within the current item list.
        If (VLawControl >= 0) And (VLawControl < cboLawControl.Items().Count) Then
            Me.cboLawControl.SelectedIndex = VLawControl
        End If

        ' Restoring the criteria raised change events that enabled cmdList; they already apply to
        ' the first query, so it is disabled again.
        cmdList.Enabled = False

        MyList.List = TDBGrid1
        TL = MyList.List
        ' Multiple selection lets Delete act on several rows at once.
        MyList.MultipleSelect = True
        MyList.Req = MakeReq()
        MyList.Init(GGSDC.DSN, 5, 0.3)

        TL.HeadingStyle.WrapText = True

        TL.Splits(0).ColumnCaptionHeight = 40

        ' Widths are fractions of the grid width: 0.15, 0.1, 0.1, 0.27 and 0.32, summing to 0.94.
        ' A 1000-pixel grid gives 150, 100, 100, 270 and 320.
        TL.Splits(0).DisplayColumns(CNUM).Width = CInt((TL.Width * 0.15))
        TL.Splits(0).DisplayColumns(CNUM).HeadingStyle.WrapText = True
        TL.Splits(0).DisplayColumns(CNUM).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
        TL.Splits(0).DisplayColumns(CNUM).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

        TL.Splits(0).DisplayColumns(CCODE).Width = CInt((TL.Width * 0.1))
        TL.Splits(0).DisplayColumns(CCODE).HeadingStyle.WrapText = True
        TL.Splits(0).DisplayColumns(CCODE).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
        ' Each filtered column's header takes the same colour as its criterion field (Orange for
        ' code, Orange1 for left code, Orange2 for law), so the user can match filter to column.
        TL.Splits(0).DisplayColumns(CCODE).HeadingStyle.BackColor = GGlobal.Orange
        TL.Splits(0).DisplayColumns(CCODE).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

        mskCode.BackColor = GGlobal.Orange

        TL.Splits(0).DisplayColumns(CLEFTCODE).Width = CInt((TL.Width * 0.1))
        TL.Splits(0).DisplayColumns(CLEFTCODE).HeadingStyle.WrapText = True
        TL.Splits(0).DisplayColumns(CLEFTCODE).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
        TL.Splits(0).DisplayColumns(CLEFTCODE).HeadingStyle.BackColor = GGlobal.Orange1
        TL.Splits(0).DisplayColumns(CLEFTCODE).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

        mskLeft.BackColor = GGlobal.Orange1

        TL.Splits(0).DisplayColumns(CLABEL).Width = CInt((TL.Width * 0.27))
        TL.Splits(0).DisplayColumns(CLABEL).HeadingStyle.WrapText = True
        TL.Splits(0).DisplayColumns(CLABEL).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
        TL.Splits(0).DisplayColumns(CLABEL).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

        TL.Splits(0).DisplayColumns(CLAW).Width = CInt((TL.Width * 0.32))
        TL.Splits(0).DisplayColumns(CLAW).HeadingStyle.WrapText = True
        TL.Splits(0).DisplayColumns(CLAW).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
        TL.Splits(0).DisplayColumns(CLAW).HeadingStyle.BackColor = GGlobal.Orange2
        TL.Splits(0).DisplayColumns(CLAW).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

        cboLawControl.BackColor = GGlobal.Orange2

        LabelLaw()
        LoadMessage()
        LoadCol() ' load(array of TDBGrid)

        ' Set just before the first RefreshList and UpdateContext, which would otherwise return
        ' without doing anything.
        bInit = True

        RefreshList()
        UpdateContext()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LabelLaw()

        ' LabelLaw maps each stored law code, held as text, to its translated name in the law
        ' column. Translate makes the grid show the DisplayValue in place of the raw code.
        Dim lvi As New C1.Win.C1TrueDBGrid.ValueItem

        lvi.Value = CStr(ELawControl.ELCNone)
        ' Names are looked up under the MDI menu message domain, using the law code itself as the
        ' message index.
        lvi.DisplayValue = MMessage.FindMessage(EMDIMessages.MDIMSACSkiDomainMenu, CInt(ELawControl.ELCNone))
        TL.Columns(CLAW).ValueItems.Values.Add(lvi)

        lvi = New C1.Win.C1TrueDBGrid.ValueItem
        lvi.Value = CStr(ELawControl.ELCTime)
        lvi.DisplayValue = MMessage.FindMessage(EMDIMessages.MDIMSACSkiDomainMenu, CInt(ELawControl.ELCTime))
        TL.Columns(CLAW).ValueItems.Values.Add(lvi)

        lvi = New C1.Win.C1TrueDBGrid.ValueItem
        lvi.Value = CStr(ELawControl.ELCNoTime)
        lvi.DisplayValue = MMessage.FindMessage(EMDIMessages.MDIMSACSkiDomainMenu, CInt(ELawControl.ELCNoTime))
        TL.Columns(CLAW).ValueItems.Values.Add(lvi)

        lvi = New C1.Win.C1TrueDBGrid.ValueItem
        lvi.Value = CStr(ELawControl.ELCPoint)
        lvi.DisplayValue = MMessage.FindMessage(EMDIMessages.MDIMSACSkiDomainMenu, CInt(ELawControl.ELCPoint))
        TL.Columns(CLAW).ValueItems.Values.Add(lvi)

        lvi = New C1.Win.C1TrueDBGrid.ValueItem
        lvi.Value = CStr(ELawControl.ELCSection)
        lvi.DisplayValue = MMessage.FindMessage(EMDIMessages.MDIMSACSkiDomainMenu, CInt(ELawControl.ELCSection))
        TL.Columns(CLAW).ValueItems.Values.Add(lvi)

        lvi = New C1.Win.C1TrueDBGrid.ValueItem
        lvi.Value = CStr(ELawControl.ELCMulti)
        lvi.DisplayValue = MMessage.FindMessage(EMDIMessages.MDIMSACSkiDomainMenu, CInt(ELawControl.ELCMulti))
        TL.Columns(CLAW).ValueItems.Values.Add(lvi)

        lvi = New C1.Win.C1TrueDBGrid.ValueItem
        lvi.Value = CStr(ELawControl.ELCHour)
        lvi.DisplayValue = MMessage.FindMessage(EMDIMessages.MDIMSACSkiDomainMenu, CInt(ELawControl.ELCHour))
        TL.Columns(CLAW).ValueItems.Values.Add(lvi)

        lvi = New C1.Win.C1TrueDBGrid.ValueItem
        lvi.Value = CStr(ELawControl.ELCFreeTime)
        lvi.DisplayValue = MMessage.FindMessage(EMDIMessages.MDIMSACSkiDomainMenu, CInt(ELawControl.ELCFreeTime))
        TL.Columns(CLAW).ValueItems.Values.Add(lvi)

        lvi = New C1.Win.C1TrueDBGrid.ValueItem
        lvi.Value = CStr(ELawControl.ELCOccTime)
        lvi.DisplayValue = MMessage.FindMessage(EMDIMessages.MDIMSACSkiDomainMenu, CInt(ELawControl.ELCOccTime))
        TL.Columns(CLAW).ValueItems.Values.Add(lvi)

        lvi = New C1.Win.C1TrueDBGrid.ValueItem
        lvi.Value = CStr(ELawControl.ELCOccPoint)
        lvi.DisplayValue = MMessage.FindMessage(EMDIMessages.MDIMSACSkiDomainMenu, CInt(ELawControl.ELCOccPoint))
        TL.Columns(CLAW).ValueItems.Values.Add(lvi)

        lvi = New C1.Win.C1TrueDBGrid.ValueItem
        lvi.Value = CStr(ELawControl.ELCOccNoTime)
        lvi.DisplayValue = MMessage.FindMessage(EMDIMessages.MDIMSACSkiDomainMenu, CInt(ELawControl.ELCOccNoTime))
        TL.Columns(CLAW).ValueItems.Values.Add(lvi)

        ' Set after all items are added, so every law code listed above is shown by name.
        TL.Columns(CLAW).ValueItems.Translate = True

    End Sub

	Private Sub LoadDomain()
		'===================================================================
		' Description : load all the Domain available into GcboDomain
		' Return      :
		' Parameters  :
		'===================================================================

        Dim SqlReq As String
        ' The combo's bound value is SDDomainCode, so BoundText carries the domain code while
        ' SDLabel is displayed.
        SqlReq = "SELECT SDDomainCode,SDLabel FROM ACSkiDomain"

        GcboDomain.DSN = GGSDC.DSN
		GcboDomain.SQL = SqlReq
        GcboDomain.BoundColumn = "SDDomainCode"
		GcboDomain.ListField = "SDLabel"

    End Sub

	Private Sub LoadMessage()
		'===================================================================
		' Description : Load All translated message
		' Return      :
		' Parameters  :
		'===================================================================

		Me.Text = MMessage.FindMessage(MyDomain, ELabel.ETitle)

        ' Texts come from two sources: form-specific messages under MyDomain and shared button
        ' texts from GU.Translator.
        lblDomain.Text = MMessage.FindMessage(MyDomain, ELabel.ELlblDomain)

        fraList.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDLimits)
		cmdList.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDGo)
		cmdClear.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDClear)
        ' The captions are set through TL, so this must run after Load assigns the grid.
        TL.Columns(CNUM).Caption = MMessage.FindMessage(MyDomain, ELabel.EColNum)
        TL.Columns(CCODE).Caption = MMessage.FindMessage(MyDomain, ELabel.EColCode)
        TL.Columns(CLEFTCODE).Caption = MMessage.FindMessage(MyDomain, ELabel.EColLeftCode)
        TL.Columns(CLABEL).Caption = MMessage.FindMessage(MyDomain, ELabel.EColLabel)
        TL.Columns(CLAW).Caption = MMessage.FindMessage(MyDomain, ELabel.EColLaw)

        cmdOpen.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDOpen)
		cmdNew.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDNew)
		cmdDelete.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDDelete)
		cmdPrint.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDPrint)
		cmdClose.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDClose)
        cmdActu.Text = MMessage.FindMessage(MyDomain, ELabel.EcmdActu)

    End Sub

	''' <summary>
	''' Builds the grid query. The selected fields follow the CNUM..CLAW column order, and the
	''' domain filter is always present. MakeReq also sets ReportSort to the same order, so it must
	''' run before a print to keep report and grid aligned.
	''' </summary>
	Private Function MakeReq() As String
		'==================================================================
		' Description : construct the request depending on user criteria
		' Return      : request
		' Parameters  :
		'==================================================================
		' Declaration
		Dim Req As String
		Dim L_Code As GBasic.GBString
		'------------------------------------------------------------------

		L_Code = New GBasic.GBString()

        Req = "SELECT SDInternalRef,SDCode,SDLeftCode,SDLabel,SDLawControl"
		Req = Req & " FROM ACSkiValidity"
        Req = Req & " WHERE SDDomainCode=" & CInt(CShort(GcboDomain.BoundText))

		If Trim(mskCode.Text) <> "" Then
			L_Code.Value = Trim(mskCode.Text)
            ' The code is matched with LIKE, and GBString turns the typed text into the LIKE
            ' criterion.
            Req = Req & " AND SDCode LIKE " & L_Code.TranslateLikeCriteria(False)
        End If

        If Trim(mskLeft.Text) <> "" Then
            ' The left code must be numeric. It is normalised through CInt, and VLeft gets the
            ' normalised text: " 007" becomes "7".
            VLeft = CStr(CInt(Trim(mskLeft.Text)))
            Req = Req & " AND SDLeftCode=" & CInt(Trim(mskLeft.Text))
        End If

        ' The empty first item is a String, not a GMessage, so selecting it adds no law filter.
        If TypeOf Me.cboLawControl.SelectedItem Is GMessage Then
            Req = Req & " AND SDLawControl=" & CStr(CType(cboLawControl.SelectedItem, GMessage).Code)
        End If
        ' Maps the sort column to its SQL field and to the matching report sort field.
        Select Case colOrder
            Case CNUM
                Req = Req & " ORDER BY SDInternalRef"
                ReportSort = "{ACSkiValidity.SDInternalRef}"

            Case CCODE
                Req = Req & " ORDER BY SDCode"
                ReportSort = "{ACSkiValidity.SDCode}"
            Case CLEFTCODE
                Req = Req & " ORDER BY SDLeftCode"
                ReportSort = "{ACSkiValidity.SDLeftCode}"
            Case CLABEL
                Req = Req & " ORDER BY SDLabel"
                ReportSort = "{ACSkiValidity.SDLabel}"
            Case CLAW
                Req = Req & " ORDER BY SDLawControl"
                ReportSort = "{ACSkiValidity.SDLawControl}"
        End Select

        ' The direction is appended to the SQL, and ReportSort gets "+" or "-". Sorting by code
        ' descending gives "ORDER BY SDCode DESC" and "-{ACSkiValidity.SDCode}".
        Req = Req & IIf(descOrder, " DESC", " ASC")


        If descOrder Then
            ReportSort = "-" & ReportSort
        Else
            ReportSort = "+" & ReportSort
        End If

        MakeReq = Req

    End Function

    ''' <summary>
    ''' Returns the number of records in the selected domain, or 0 when the query fails. The result
    ''' set is closed whenever one was returned.
    ''' </summary>
    Private Function CountReq() As Integer
        '==================================================================
        ' Description : construct the request depending on user criteria
        ' Return      : request
        ' Parameters  :
        '==================================================================
        ' Declaration

        Dim rd As GMDBResultSet = Nothing
        Dim CountSql As String
        Dim Res As GBasic.GBString

        '------------------------------------------------------------------
        Res = New GBasic.GBString
        CountSql = "SELECT COUNT(*) AS Nbr "
        CountSql = CountSql & " FROM ACSkiValidity "

        CountSql = CountSql & " WHERE SDDomainCode="
        CountSql = CountSql & CInt(CShort(GcboDomain.BoundText))

        Dim nc As Integer

        If GGSDC.ExecuteQueryWithResult(CountSql, rd, nc) = True Then
            ' The count is read from the column aliased Nbr in the query.
            CountReq = rd.rdoColumns("Nbr").Value
        Else
            CountReq = 0
        End If

        If rd IsNot Nothing Then
            rd.Close()
        End If


    End Function

    ''' <summary>
    ''' Reads every record of the selected domain into ACSkiValidities. A new object is created
    ''' after each Add because the collection stores references; reusing one object would make every
    ''' entry the same record.
    ''' </summary>
    Private Sub LoadCol()

        '-> Initialisation of the variables

        Dim ACSkiValidity As GSDControl.GACSkiValidity
        Dim Sql As String
        Dim rd As GMDBResultSet = Nothing
		Dim i As Short
        Dim nc As Integer
        '-------------------------------------------------------------------

        Sql = "SELECT SDInternalRef,SDDomainCode,SDCode,SDLeftCode,SDLabel,SDLawControl"
		Sql = Sql & " FROM ACSkiValidity"
		Sql = Sql & " WHERE SDDomainCode="
		Sql = Sql & CInt(CShort(GcboDomain.BoundText))


        ' nc receives the row count and sets how many times the loop reads and advances rd.
        GGSDC.ExecuteQueryWithResult(Sql, rd, nc)

        ACSkiValidity = New GSDControl.GACSkiValidity
        For i = 0 To nc - 1
            ACSkiValidity.SDInternalRef = rd.rdoColumns("SDInternalRef").Value
            ACSkiValidity.SDDomainCode = CShort(rd.rdoColumns("SDDomainCode").Value)

            ACSkiValidity.SDCode.SQLToVB(rd.rdoColumns("SDCode").Value)
            ACSkiValidity.SDLeftCode = rd.rdoColumns("SDLeftCode").Value
            ACSkiValidity.SDLabel.SQLToVB(rd.rdoColumns("SDLabel").Value)
            ' The stored law value is read as Short and cast to ELawControl.
            ACSkiValidity.SDLawControl = CType(CShort(rd.rdoColumns("SDLawControl").Value), ELawControl)
            ' Add the line
            Call ACSkiValidities.Add(ACSkiValidity)

            rd.MoveNext()
            ACSkiValidity = Nothing
            ACSkiValidity = New GSDControl.GACSkiValidity
        Next i

        ' If Needed
        If rd IsNot Nothing Then
            rd.Close()
        End If

        ACSkiValidity = Nothing

    End Sub

	''' <summary>
	''' Saves the grid position and copies the criteria into the shared fields for the next
	''' instance. Cancel is read and written back unchanged, so this handler never stops the close.
	''' </summary>
	Private Sub frmACSkiValidityList_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		'===================================================================
		' Description : You can cancel the close
		'               - Save the current position of the record in the list
		' Return      :
		' Parameters  :
		'===================================================================
		' Declaration
		Dim Cancel As Short
		'------------------------------------------------------------------

        Cancel = eventArgs.Cancel

        ' -> Save the current record
        Call GGlobal.SaveCurRows(MyDomain, MyList.RowCount, CStr(TL.Bookmark))

        ' The domain code text is stored in the Short field; Load turns it back into text for
        ' BoundText.
        VDomain = GcboDomain.BoundText

        VCode = mskCode.Text
        VLeft = mskLeft.Text

        ' Stores the combo index; Load checks its range before using it.
        VLawControl = cboLawControl.SelectedIndex
        eventArgs.Cancel = Cancel

    End Sub

	''' <summary>
	''' Errors from closing the combo's connection are ignored so the status bar text is still
	''' cleared.
	''' </summary>
	Private Sub frmACSkiValidityList_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
		'===================================================================
		' Description : release the form from memory
		' Return      :
		' Parameters  :
		'===================================================================
		On Error Resume Next
		GcboDomain.GConnectClose()
        '------------------------------------------------------------------

		On Error GoTo 0
		' -> Part to clear the MDI toolbar
		MDIMainWindow.MyStatusBar.State( _
		GStatusLabels.GMSGPersonal, "")

	End Sub


	''' <summary>
	''' The first Change event is skipped. After that, a domain change clears the saved position and
	''' queries at once, without waiting for cmdList.
	''' </summary>
	Private Sub GcboDomain_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboDomain.Change
		'===================================================================
		' Description : when you change the domain on the toobar then change
		'               the domain on the form
		' Return      :
		' Parameters  :
		'===================================================================

		If Not First Then
			' Refresh the form
			ChangeCurRows(MyDomain, "")

			Me.Cursor = Cursors.WaitCursor

			MyList.Req = MakeReq()

			RefreshList()
			UpdateContext()
			Me.Cursor = Cursors.Default
		End If

        First = False
    End Sub
    ''' <summary>
    ''' A criterion change only enables Go; the grid keeps its rows until cmdList is clicked.
    ''' </summary>
    Private Sub cboLawControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLawControl.SelectedIndexChanged
        cmdList.Enabled = True
    End Sub
    Private Sub mskCode_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCode.Change
		'====================================================================
		' Description : When mskCode change then cmdList.enabled = true
		' Return      :
		'=====================================================================

		cmdList.Enabled = True

    End Sub

	''' <summary>
	''' Makes cmdList the default button, so pressing Enter in the code field runs the search.
	''' </summary>
	Private Sub mskCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCode.Enter
		'=====================================================================
		' Description : When mskcode got the focus then cmdList got the focus
		' Return      :
		'=====================================================================

		Compatibility.VB6.SetDefault(cmdList, True)

    End Sub

	''' <summary>
	''' Same as for the code field: a left-code edit only enables Go.
	''' </summary>
	Private Sub mskLeft_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskLeft.Change
		'====================================================================
		' Description : When mskCode change then cmdList.enabled = true
		' Return      :
		'=====================================================================

        cmdList.Enabled = True

    End Sub

    ''' <summary>
    ''' Makes cmdList the default button, so pressing Enter in the left-code field runs the search.
    ''' </summary>
    Private Sub mskLeft_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskLeft.Enter
        '=====================================================================
        ' Description : When mskcode got the focus then cmdList got the focus
        ' Return      :
        '=====================================================================

        Compatibility.VB6.SetDefault(cmdList, True)

    End Sub


    ''' <summary>
    ''' Double-click follows the Open button's rules: rows present and at most one selected.
    ''' </summary>
    Private Sub TDBGrid1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid1.DoubleClick
		'=====================================================================
		' Description : Call when you want to open a ACSkiValidity
		' Return      :
		'=====================================================================

		If cmdOpen.Enabled = True Then cmdOpen.PerformClick()

	End Sub
    ''' <summary>
    ''' Tells if a mdiACSkiValidity window is already opened
    ''' </summary>
    ''' <param name="SDInternalRef"></param>
    ''' <returns>mdiACSkiValidity window or Nothing</returns>
    ''' <remarks></remarks>
    Private Shared Function IsOpen(SDInternalRef As Integer) As mdiACSkiValidity
        ' IsOpen scans the MDI child windows and returns the first mdiACSkiValidity whose
        ' VSDInternalRef matches, or Nothing. UpdateContext, delete and open use it so an open
        ' record is neither deleted nor shown twice.
        Dim ValidityWindow As mdiACSkiValidity
        For Each win As Form In MDIMainWindow.MDIs
            If TypeOf win Is mdiACSkiValidity Then
                ValidityWindow = DirectCast(win, mdiACSkiValidity)
                If ValidityWindow.VSDInternalRef = SDInternalRef Then
                    IsOpen = ValidityWindow
                    Exit Function
                End If
            End If
        Next win
        IsOpen = Nothing
    End Function

    ''' <summary>
    ''' Clicking the current sort column flips the direction; clicking another column sorts it
    ''' ascending. From left code ascending, a click on left code gives descending, then a click on
    ''' label gives label ascending. Only the grid is queried again, so the status and saved
    ''' position stay as they were.
    ''' </summary>
    Private Sub TDBGrid1_HeadClick(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGrid1.HeadClick
        '===================================================================
        ' Description : Use to change the order of the list
        ' Return      : 
        ' Parameters  : 
        '===================================================================

        If eventArgs.ColIndex = colOrder Then
            descOrder = Not (descOrder)
        Else
            descOrder = False
        End If
        colOrder = eventArgs.ColIndex


        MyList.Req = MakeReq()
        MyList.Refresh()

    End Sub

	''' <summary>
	''' Keeps the button states in line with the new current row.
	''' </summary>
	Private Sub TDBGrid1_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles TDBGrid1.RowColChange
		UpdateContext()
	End Sub

	''' <summary>
	''' Keeps the button states in line with the new selection, for example Open is disabled once
	''' two rows are selected.
	''' </summary>
	Private Sub TDBGrid1_SelChange(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles TDBGrid1.SelChange
		UpdateContext()
    End Sub

    ''' <summary>
    ''' Ctrl+A selects every row and updates the buttons. Delete with no modifier runs the delete
    ''' handler only when its button is enabled. Both keys are marked handled so the grid does not
    ''' process them as well.
    ''' </summary>
    Private Sub TDBGrid1_KeyDown(sender As Object, e As KeyEventArgs) Handles TDBGrid1.KeyDown
        If e.KeyCode = Keys.A And e.Modifiers = Keys.Control Then
            MyList.SelectAllRows()
            UpdateContext()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Delete And e.Modifiers = Keys.None Then
            If cmdDelete.Enabled Then
                CmdDelete_Click(cmdDelete, New System.EventArgs)
            End If
            e.Handled = True
        End If
    End Sub
#End Region
End Class

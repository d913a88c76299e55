Imports Microsoft.VisualBasic.Compatibility
Imports GBasic
Imports GUI

Friend Class frmACSkiCustomerTypeList
	Inherits System.Windows.Forms.Form
	'===========================================================================
	'
	' Description : This form is displayed into MDI window. It display
	'               ACSkiCustomerType depending on the domain selected by
	'               the user.
	'
	'              Cmd Open : to display mdiACSkiCustomerType
	'              Cmd Cancel : to previous screen
	'              Cmd New : to display frmNewACSkiCustomerType
	'===========================================================================
	''' <summary>
	''' Message numbers in group 3 (EUICDACSkiCustomerTypeList).
	''' </summary>
	Private Enum ELabel
		EColNum = 0
		EColCode = 1
		EColRightCode = 2
		EColLabel = 3
		ETitle = 5
		EStatus = 6
		EStatusOn = 7
		EmnuQuestionActualization = 12
		EmnuQuestionActualizationTitle = 13
		EcmdActu = 16
		ELlblDomain = 17
	End Enum
	''' <summary>
	''' Message numbers in the report group 28 (EUICDReportACSkiCustomerType).
	''' </summary>
	Private Enum EVReport
		EVRTitle = 0
		EVREdit = 1
		EVRSDCode = 2
		EVRSDRightCode = 3
		EVRSDLabel = 4
		EVRDomain = 5
	End Enum
	Private Const MyDomain As EUIControlDomain = EUIControlDomain.EUICDACSkiCustomerTypeList
	Private Const MyDomainReport As EUIControlDomain = EUIControlDomain.EUICDReportACSkiCustomerType

	Dim MyForm As New GUI.GForm
	Dim MyList As New GUI.GTDBGrid
	Dim TL As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	Dim AllowUpd As Boolean
	Dim First As Boolean
	Dim ReportSort As String
	''' <summary>
	''' Sort column and direction are Shared, so they carry over to the next instance of the list.
	''' Column 1 (SDCode) is the default.
	''' </summary>
	Private Shared colOrder As Short = CCODE
	Private Shared descOrder As Boolean = False

	Private Const CNUM As Short = 0
	Private Const CCODE As Short = 1
	Private Const CRIGHTCODE As Short = 2
	Private Const CLABEL As Short = 3

	''' <summary>
	''' The criteria kept between openings: written in Closing, read back in Load.
	''' </summary>
	Public Shared VDomain As Short
	Public Shared VCode As String
	Public Shared VRight As String

	Private bInit As Boolean

#Region "Controls events"

	Private Sub UpdateContext()
		' Grid events fire during Load before TL is assigned.
		If Not bInit Then
			Exit Sub
		End If
		Dim SDInternalRef As Integer
		If TL.Columns(CNUM).Text = "" Then
			SDInternalRef = 0
		Else
			SDInternalRef = CInt(CDbl(TL.Columns(CNUM).Text))
		End If

		cmdDelete.Enabled = AllowUpd And TL.VisibleRows > 0 And IsOpen(SDInternalRef) Is Nothing
		cmdNew.Enabled = AllowUpd
		cmdOpen.Enabled = TL.VisibleRows > 0 And MyList.SelBookmarks.Count < 2
		cmdPrint.Enabled = TL.VisibleRows > 0
		' Delete also needs the connected mode, whatever the rights and selection.
		cmdDelete.Enabled = cmdDelete.Enabled And GGlobal.UI.CurrentMode = EUIControlMode.EUICMConnect
	End Sub

	Private Sub cmdActu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdActu.Click
		'==================================================================
		' Description : do ski customer type actualisation of the domain
		'==================================================================
		If GcboDomain.BoundText <> "" Then
			' -> Question : confirm the actualisation of the domain ?
			If MsgBox(MMessage.FindMessage(MyDomain, ELabel.EmnuQuestionActualization), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.ApplicationModal + MsgBoxStyle.DefaultButton2, MMessage.FindMessage(MyDomain, ELabel.EmnuQuestionActualizationTitle)) = MsgBoxResult.Yes Then
				Me.Cursor = Cursors.WaitCursor
				Dim success As Boolean = GGlobal.UI.ActuCustomerType(CShort(GcboDomain.BoundText))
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

	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
		mskCode.Text = ""
		mskRight.Text = ""
		MyList.Req = MakeReq()
		RefreshList()
		UpdateContext()
	End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		'==================================================================
		' Description : Delete the selected ACSkiCustomerTypes, locally and on SD370
		'==================================================================
		Dim success As Boolean = True
		Dim SDInternalRef As Integer
		Dim MyCustomerType As New GSDControl.GACSkiCustomerType

		If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.EYesNo) = MsgBoxResult.Yes Then
			Me.Cursor = Cursors.WaitCursor
			' Rows open in a window are skipped; the first failure stops the loop.
			For Each SelBk As Object In MyList.SelBookmarks
				If TL.Columns(CNUM).CellText(SelBk) = "" Then
					SDInternalRef = 0
				Else
					SDInternalRef = CInt(TL.Columns(CNUM).CellText(SelBk))
				End If
				If IsOpen(SDInternalRef) Is Nothing Then
					success = GGSDC.FindCustomerType(SDInternalRef, MyCustomerType)
					If success Then
						success = MyCustomerType.Delete(True)
						If success Then
							success = GGSD370.DeleteCustomerType(SDInternalRef, True)
						End If
					End If
					If Not success Then
						Exit For
					End If
				End If
			Next SelBk

			If Not success And SDInternalRef <> 0 Then
				Call GErrorMessage.Display(GGSDC.Error, False, "", "", Nothing)
			End If

			ChangeCurRows(MyDomain, CStr(TL.Bookmark))
			RefreshList()
			UpdateContext()
			Me.Cursor = Cursors.Default
		End If
	End Sub

	Private Sub cmdList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdList.Click
		ChangeCurRows(MyDomain, "")
		Me.Cursor = Cursors.WaitCursor
		MyList.Req = MakeReq()
		RefreshList()
		UpdateContext()
		Me.Cursor = Cursors.Default
		cmdList.Enabled = False
	End Sub

	Private Sub CmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
		'==================================================================
		' Description : display new ACSkiCustomerType form
		'==================================================================
		Dim F As New frmNewACSkiCustomerType
		' The list moves up out of sight while the dialog is open and comes back only when the
		' dialog is cancelled and ReturnList is set; otherwise it closes.
		Me.Top = Me.Top - 5000
		MDIMainWindow.Refresh()
		F.CTSDDomainCode = CShort(GcboDomain.BoundText)
		If F.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
			If GGlobal.UI.ReturnList Then
				Me.Top = Me.Top + 5000
				Exit Sub
			End If
		End If
		Me.Close()
	End Sub

	Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
		OpenMdiACSkiCustomerType(CInt(TL.Columns(CNUM).Text), False)
		Me.Close()
	End Sub

	''' <summary>
	''' Shared so other forms can open a customer type. An existing window for the same reference
	''' is restored and focused instead of opening a second one.
	''' </summary>
	Friend Shared Sub OpenMdiACSkiCustomerType(SDInternalRef As Integer, callByLinkList As Boolean)
		mdiACSkiCustomerType.ReturnToLinkList = callByLinkList

		Dim win As mdiACSkiCustomerType = IsOpen(SDInternalRef)
		If win IsNot Nothing Then
			win.WindowState = System.Windows.Forms.FormWindowState.Normal
			win.Focus()
		Else
			win = New mdiACSkiCustomerType()
			win.Create = False
			win.CTSDInternalRef = SDInternalRef
			win.Show()
		End If
	End Sub

	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		'==================================================================
		' Description : display a report
		'==================================================================
		Dim ReportName As String = Nothing
		Dim F As New GUI.GReportDoc

		Me.Cursor = Cursors.WaitCursor
		F.Reset()
		F.WindowTitle = MMessage.FindMessage(MyDomainReport, EVReport.EVRTitle)
		F.ReportTitle = MMessage.FindMessage(MyDomainReport, EVReport.EVRTitle)
		F.Formulas(0) = "FRHNow='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVREdit)) & " " & Now & "'"
		F.Formulas(1) = "FHRSDCode='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSDCode)) & "'"
		F.Formulas(2) = "FHRSDRightCode='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSDRightCode)) & "'"
		F.Formulas(3) = "FHRSDLabel='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRSDLabel)) & "'"
		F.Formulas(4) = "FRHDomain='" & GB.VBtoCR(MMessage.FindMessage(MyDomainReport, EVReport.EVRDomain)) & "'"
		F.Formulas(5) = "FPFCopyRight='" & GB.VBtoCR(GGPL.GetCopyright()) & "'"

		Call Config.ReadString("ACSkiCustomerTypeList", "Report", "", ReportName, False)
		F.ReportFileName = GB.G7Path & "\" & ReportName
		F.WindowState = System.Windows.Forms.FormWindowState.Maximized
		F.Destination = GUI.GReportViewer.DestinationEnum.PreviewOnly
		F.Connect = "DSN=" & GGSDC.DSN & ";UID=" & GB.UserName & ";PWD=" & GB.Password & ";"

		' ReportSort comes from the last MakeReq, so the report follows the grid order.
		F.SortFields(0) = ReportSort
		F.ParameterFields(0) = "PDomain;" & CInt(CShort(GcboDomain.BoundText)) & ";TRUE"
		If Me.mskCode.Text <> "" Then
			F.ParameterFields(1) = "PCode;" & Me.mskCode.Text & ";TRUE"
		Else
			F.ParameterFields(1) = "PCode;*" & ";TRUE"
		End If
		F.Action = 1
		Me.Cursor = Cursors.Default
	End Sub

	Private Sub frmACSkiCustomerTypeList_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Static FirstActivation As Boolean = True
		If FirstActivation Then
			FirstActivation = False
			cmdOpen.Focus()
		End If
	End Sub

	''' <summary>
	''' Refreshes the list, the status text and the position saved for the domain.
	''' </summary>
	Private Sub RefreshList()
		Dim RefreshCount As Integer
		Dim MyStatus As New GBasic.GBString

		If Not bInit Then
			Exit Sub
		End If

		MyList.Refresh()
		RefreshCount = CountReq()
		If MyList.RowCount = -1 Then
			MyList.RowCount = RefreshCount
		End If

		' When more rows exist than the grid holds, EStatusOn ("%nb% on %all%") is used.
		If RefreshCount > MyList.RowCount Then
			MyStatus.Value = MMessage.FindMessage(MyDomain, ELabel.EStatusOn)
		Else
			MyStatus.Value = MMessage.FindMessage(MyDomain, ELabel.EStatus)
		End If
		MyStatus.Replace("%nb%", CStr(MyList.RowCount))
		MyStatus.Replace("%all%", CStr(RefreshCount))
		MDIMainWindow.MyStatusBar.State(GStatusLabels.GMSGPersonal, MyStatus.Value)

		If MyList.RowCount > 0 Then
			If GetCurRows(MyDomain) = "" Then
				Call TL.MoveFirst()
			Else
				' The saved row may be gone since: then the row before it is taken.
				On Error GoTo JumpMoveLastBookmark
				Call TL.MoveRelative(0, CInt(GetCurRows(MyDomain)))
			End If
		End If

		cmdList.Enabled = False
		Exit Sub

JumpMoveLastBookmark:
		Call TL.MovePrevious()
		Exit Sub
	End Sub

	Private Sub frmACSkiCustomerTypeList_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		Call SaveCurRows(MyDomain, MyList.RowCount, CStr(TL.Bookmark))
		MDIMainWindow.MyStatusBar.State(GStatusLabels.GMSGPersonal, "")
	End Sub

	Private Sub frmACSkiCustomerTypeList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		bInit = False
		MyForm.Frm = Me
		MyForm.CenterScreen()
		Me.Cursor = Cursors.WaitCursor

		AllowUpd = GGlobal.UI.Cashier.Allow("SCDACSkiCustomerTypeUpd")
		Me.cmdActu.Visible = GGlobal.UI.Cashier.IsAdmin

		' The first GcboDomain.Change comes from BoundText being set below; First skips it.
		First = True
		LoadDomain()
		If VDomain <> 0 Then
			GcboDomain.BoundText = CStr(VDomain)
		Else
			GcboDomain.BoundText = CStr(GGlobal.FindDefaultDomain())
		End If
		mskCode.Text = VCode
		mskRight.Text = VRight
		cmdList.Enabled = False

		MyList.List = TDBGrid1
		TL = MyList.List
		MyList.MultipleSelect = True
		MyList.Req = MakeReq()
		MyList.Init(GGSDC.DSN, 4, 0.3)

		TL.HeadingStyle.WrapText = True
		TL.Splits(0).ColumnCaptionHeight = 40
		' Each filter input takes the header colour of the column it filters.
		Dim Widths() As Double = {0.15, 0.15, 0.15, 0.5}
		Dim Colors() As Color = {Nothing, GGlobal.Orange, GGlobal.Orange1, Nothing}
		For i As Integer = 0 To 3
			With TL.Splits(0).DisplayColumns(i)
				.Width = CInt(TL.Width * Widths(i))
				.HeadingStyle.WrapText = True
				.HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
				If Not Colors(i).IsEmpty Then .HeadingStyle.BackColor = Colors(i)
				.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
			End With
		Next i
		mskCode.BackColor = GGlobal.Orange
		mskRight.BackColor = GGlobal.Orange1

		LoadMessage()
		bInit = True
		RefreshList()
		UpdateContext()
		Me.Cursor = Cursors.Default
	End Sub

	Private Sub LoadDomain()
		' Every domain is listed. The combo binds SDDomainCode and shows SDLabel.
		GcboDomain.DSN = GGSDC.DSN
		GcboDomain.SQL = "SELECT SDDomainCode,SDLabel FROM ACSkiDomain"
		GcboDomain.BoundColumn = "SDDomainCode"
		GcboDomain.ListField = "SDLabel"
	End Sub

	Private Sub LoadMessage()
		Me.Text = MMessage.FindMessage(MyDomain, ELabel.ETitle)
		lblDomain.Text = MMessage.FindMessage(MyDomain, ELabel.ELlblDomain)
		fraList.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDLimits)
		cmdList.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDGo)
		cmdClear.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDClear)
		' Captions by column index, in the order of the SELECT in MakeReq.
		TL.Columns(CNUM).Caption = MMessage.FindMessage(MyDomain, ELabel.EColNum)
		TL.Columns(CCODE).Caption = MMessage.FindMessage(MyDomain, ELabel.EColCode)
		TL.Columns(CRIGHTCODE).Caption = MMessage.FindMessage(MyDomain, ELabel.EColRightCode)
		TL.Columns(CLABEL).Caption = MMessage.FindMessage(MyDomain, ELabel.EColLabel)
		cmdOpen.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDOpen)
		cmdNew.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDNew)
		cmdDelete.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDDelete)
		cmdPrint.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDPrint)
		cmdClose.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDClose)
		cmdActu.Text = MMessage.FindMessage(MyDomain, ELabel.EcmdActu)
	End Sub

	''' <summary>
	''' The list's query from the domain, code and right-code criteria and the sort column.
	''' </summary>
	Private Function MakeReq() As String
		Dim Parameters As New List(Of Object) From {CInt(CShort(GcboDomain.BoundText))}
		Dim Req As String = "SELECT SDInternalRef,SDCode,SDRightCode,SDLabel FROM ACSkiCustomerType"
		Req &= " WHERE SDDomainCode=@p0"

		' The code criterion is a LIKE pattern: * and ? stand for % and _.
		If Trim(mskCode.Text) <> "" Then
			Parameters.Add(Trim(mskCode.Text).Replace("*", "%").Replace("?", "_"))
			Req &= " AND SDCode LIKE @p" & Parameters.Count - 1
		End If
		If Trim(mskRight.Text) <> "" Then
			Parameters.Add(CInt(Trim(mskRight.Text)))
			Req &= " AND SDRightCode=@p" & Parameters.Count - 1
		End If
		MyList.ReqParameters = Parameters.ToArray

		Dim Fields() As String = {"SDInternalRef", "SDCode", "SDRightCode", "SDLabel"}
		Req &= " ORDER BY " & Fields(colOrder) & IIf(descOrder, " DESC", " ASC")
		ReportSort = IIf(descOrder, "-", "+") & "{ACSkiCustomerType." & Fields(colOrder) & "}"
		Return Req
	End Function

	''' <summary>
	''' The number of customer types of the domain, whatever the other criteria; 0 when the query
	''' fails.
	''' </summary>
	Private Function CountReq() As Integer
		Dim rd As GMDBResultSet = Nothing
		Dim nc As Integer
		Dim MDB As New GMDB
		CountReq = 0
		If MDB.Init(GGSDC.DSN) AndAlso MDB.ExecuteQueryWithResult("SELECT COUNT(*) AS Nbr FROM ACSkiCustomerType WHERE SDDomainCode=@p0", rd, nc, CInt(CShort(GcboDomain.BoundText))) Then
			CountReq = rd.rdoColumns("Nbr").Value
		End If
		If rd IsNot Nothing Then
			rd.Close()
		End If
		MDB.Close()
	End Function

	Private Sub frmACSkiCustomerTypeList_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		' -> Save the current record and the criteria
		Call GGlobal.SaveCurRows(MyDomain, MyList.RowCount, CStr(TL.Bookmark))
		VDomain = GcboDomain.BoundText
		VCode = mskCode.Text
		VRight = mskRight.Text
	End Sub

	Private Sub frmACSkiCustomerTypeList_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
		On Error Resume Next
		GcboDomain.GConnectClose()
		On Error GoTo 0
		MDIMainWindow.MyStatusBar.State(GStatusLabels.GMSGPersonal, "")
	End Sub

	Private Sub GcboDomain_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboDomain.Change
		If Not First Then
			ChangeCurRows(MyDomain, "")
			Me.Cursor = Cursors.WaitCursor
			MyList.Req = MakeReq()
			RefreshList()
			UpdateContext()
			Me.Cursor = Cursors.Default
		End If
		First = False
	End Sub

	Private Sub msk_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCode.Change, mskRight.Change
		cmdList.Enabled = True
	End Sub

	''' <summary>
	''' Open is the AcceptButton; List becomes the default while a criterion has the focus.
	''' </summary>
	Private Sub msk_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCode.Enter, mskRight.Enter
		Compatibility.VB6.SetDefault(cmdList, True)
	End Sub

	Private Sub TDBGrid1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid1.DoubleClick
		If cmdOpen.Enabled = True Then cmdOpen.PerformClick()
	End Sub

	''' <summary>
	''' The mdiACSkiCustomerType window open on SDInternalRef, or Nothing.
	''' </summary>
	Private Shared Function IsOpen(SDInternalRef As Integer) As mdiACSkiCustomerType
		For Each win As Form In MDIMainWindow.MDIs
			If TypeOf win Is mdiACSkiCustomerType AndAlso DirectCast(win, mdiACSkiCustomerType).CTSDInternalRef = SDInternalRef Then
				Return DirectCast(win, mdiACSkiCustomerType)
			End If
		Next win
		Return Nothing
	End Function

	Private Sub TDBGrid1_HeadClick(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGrid1.HeadClick
		' Clicking the sorted column again reverses the direction; a new column starts ascending.
		If eventArgs.ColIndex = colOrder Then
			descOrder = Not (descOrder)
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

	Private Sub TDBGrid1_SelChange(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles TDBGrid1.SelChange
		UpdateContext()
	End Sub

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

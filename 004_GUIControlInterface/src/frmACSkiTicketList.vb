' Lists the ski tickets of one emitter domain in a grid, filtered by customer type code, validity
' code, code type and law control, and lets the user open, delete, print, auto-generate or refresh
' them. MakeReq builds the grid query from the filter controls and the shared sort state, and also
' records the matching report sort key. RefreshList reloads the grid, writes the row count to the
' status bar and restores the saved position. Load must run first: it binds TL to the grid, fills
' the combos, restores the criteria that the last Closing kept in the shared T fields, and builds
' the columns. Editing a criterion only enables cmdList; the query is rebuilt when cmdList,
' cmdClear, a domain change or a header click runs MakeReq, and UpdateContext re-evaluates the
' buttons after each selection, row or list change.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports UpgradeSupport
Friend Class frmACSkiTicketList
	Inherits System.Windows.Forms.Form
	
	' -------------------------------------------------------------------------------- '
	'       FICHE  FICHE ACSkiTicketList                                              '
	' -------------------------------------------------------------------------------- '

	Private MyForm As New GUI.GForm
	
	' Constantes
	Private Const MyDomain As GDeclaration.EUIControlDomain = GDeclaration.EUIControlDomain.EUICDACSkiTicketList
	Private Const MyDomainReport As GDeclaration.EUIControlDomain = GDeclaration.EUIControlDomain.EUICDReportACSkiTicket
	Private Enum EWindow
		EWTicket = 0
		EWAuto = 1
	End Enum
	
	''' <summary>
	''' Message codes in group 30 for the report title and column headings; cmdPrint mostly passes
	''' the same values as literal numbers.
	''' </summary>
	Private Enum ETReport
		ETRTitle = 0
		ETREdit = 1
		ETRTicket = 2
		ETRCustomerType = 3
		ETRValidity = 4
		ETRLawControl = 5
		ETREncode = 10
		ETRHourValue = 15
		ETRMinAmount = 16
		ETRSkiAccount = 21
		
		ETROccTicketId = 22
		ETROccDepotTicketId = 23
		ETROccRestrictionId = 24
	End Enum
	
	''' <summary>
	''' Message codes in group 21 for the form captions, status texts and the refresh confirmation.
	''' </summary>
	Private Enum ELabel
		ETitle = 0
		EColRightCode = 1
		EColLeftCode = 2
		EColRightLabel = 3
		EColLeftLabel = 4
		EStatus = 5
		EcmdAuto = 6
		EStatusOn = 7
		EmnuQuestionActualization = 12
		EmnuQuestionActualizationTitle = 13
		EcmdActu = 14
		EColCodeType = 15
		ElblEmiter = 16
	End Enum
	
	''' <summary>
	''' MyList wraps the grid and holds its query; TL is the grid itself, assigned in Load, so every
	''' handler that touches TL relies on Load having run.
	''' </summary>
	Dim MyList As New GUI.GTDBGrid
	Dim TL As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	''' <summary>
	''' Set once in Load from the cashier's SCDACSkiTicket right; it gates cmdAuto and cmdDelete.
	''' </summary>
	Dim AllowUpd As Boolean ' Droit de mise à jour
	''' <summary>
	''' True from Load until the first GcboDomain Change event, which is then ignored.
	''' </summary>
	Dim First As Boolean
	''' <summary>
	''' Report sort field written by MakeReq with a leading + or -, read by cmdPrint so the printout
	''' follows the grid order.
	''' </summary>
	Dim ReportSort As String
	
	' Constantes liées à la liste
	Const CRIGHTCODE As Short = 0
	''' <summary>
	''' Grid column indexes; they must match the column order of the SELECT in MakeReq: CTCode,
	''' VCode, CTLabel, VLabel, SDLawControl, GCodeType, SDInternalRef, RAWCODETYPE.
	''' </summary>
	Const CLEFTCODE As Short = 1
	Const CRIGHTLABEL As Short = 2
	Const CLEFTLABEL As Short = 3
	Const CLAWCONTROL As Short = 4
	Const CCODETYPE As Short = 5
	''' <summary>
	''' CNUM holds the ticket's SDInternalRef and CRAWCODETYPE the untranslated code type; Load
	''' hides both columns.
	''' </summary>
	Const CNUM As Short = 6
	Const CRAWCODETYPE As Short = 7
	
	' Mémoire des derniers critères de recherche
	Public Shared TDomain As Short
	''' <summary>
	''' Shared, so they outlive the form: Closing writes the domain, text criteria and combo indexes
	''' here, and the next Load restores them. A TDomain of zero means no saved domain.
	''' </summary>
	Public Shared TCC As String
	Public Shared TV As String
	Public Shared TCodeType As Integer
	Public Shared TLawControl As Integer
	
	''' <summary>
	''' Sort column and direction are shared too, so a new list opens with the last header sort; the
	''' initial order is CRIGHTCODE ascending.
	''' </summary>
	Private Shared colOrder As Integer = CRIGHTCODE
	Private Shared descOrder As Boolean = False
	
	' -------------------------------------------------------------------------------- '
	' Mise a jour du contexte                                                          '
	' -------------------------------------------------------------------------------- '
	Private Sub UpdateContext()
		
		Dim MyNum As Integer
		
		' Animation des boutons de commande
		If TL.Columns.Item(CNUM).Text <> "" Then
			MyNum = TL.Columns.Item(CNUM).Text
		End If
		
		' Delete needs update rights, at least one visible row, no selected ticket already open in
		' a ticket form, and connect mode, which the next-but-two line adds.
		cmdDelete.Enabled = AllowUpd And TL.VisibleRows > 0 And IsOpen() Is Nothing
		cmdOpen.Enabled = TL.VisibleRows > 0
		cmdAuto.Enabled = AllowUpd
		cmdDelete.Enabled = cmdDelete.Enabled And GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect
		
	End Sub
	
	
	' -------------------------------------------------------------------------------- '
	' Click sur le bouton Actualisatyion                                               '
	' -------------------------------------------------------------------------------- '
	Private Sub cmdActu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdActu.Click
		Dim SDDomainCode As Short
		Dim MyQuestion As String
		Dim MyTitle As String
		
		Dim Success As Boolean
		
		' Test le code de l'aprametre
		If GcboDomain.BoundText <> "" Then
			' BoundText holds a numeric domain code. The refresh runs only after the user
			' confirms, and No is the default button.
			SDDomainCode = GcboDomain.BoundText
			
			MyQuestion = GGlobal.MMessage.FindMessage(21, ELabel.EmnuQuestionActualization)
			MyTitle = GGlobal.MMessage.FindMessage(21, ELabel.EmnuQuestionActualizationTitle)
			
			If MsgBox(MyQuestion, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, MyTitle) = MsgBoxResult.Yes Then
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				' The wait cursor covers the whole ActuTicket call. On success the list is
				' reloaded and the refresh log shown; otherwise the error held in GGSDC.Error is
				' displayed.
				Success = GGlobal.UI.ActuTicket(SDDomainCode)
				Me.Cursor = System.Windows.Forms.Cursors.Default
				
				If Success Then
					RefreshList()
					GGlobal.UI.ShowLogActu()
				Else
					GUI.GErrorMessage.Display(GGSDC.Error, False, "", "", Nothing)
				End If
			End If
			
		End If
		
	End Sub
	
	
	' -------------------------------------------------------------------------------- '
	' Click sur le bouton Auto                                                          '
	' -------------------------------------------------------------------------------- '
	Private Sub cmdAuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAuto.Click
		Dim AutoForm As New mdiAutoGenerate
		
		' The auto-generation form receives the current domain code, and this list closes once
		' that form is shown.
		AutoForm.TSDDomainCode = GcboDomain.BoundText
		
		AutoForm.Show()
		
		Close()
	End Sub
	
	
	' -------------------------------------------------------------------------------- '
	' Bouton Annuler                                                                   '
	' -------------------------------------------------------------------------------- '
	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
		mskCC.Text = ""
		mskV.Text = ""
		' Index 0 is the empty entry added in Load, so both combos return to no filter; the query
		' is rebuilt at once instead of waiting for cmdList.
		cboCodeType.SelectedIndex = 0
		cboLawControl.SelectedIndex = 0
		MyList.Req = MakeReq()
		RefreshList()
		UpdateContext()
	End Sub
	
	
	' -------------------------------------------------------------------------------- '
	' Bouton pour fermer la fiche                                                      '
	' -------------------------------------------------------------------------------- '
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	
	' -------------------------------------------------------------------------------- '
	' Supprime un ticket de ski correspondant                                          '
	' -------------------------------------------------------------------------------- '
	Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		Dim TSDInternalRef As Integer
		Dim TestOk As Boolean
		Dim I As Object
		Dim MyTicket As New GSDControl.GACSkiTicket
		
		' Starts True so that an empty selection shows no error.
		TestOk = True
		
		' Confirmation de suppression
		If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.ETMBDelete) = MsgBoxResult.Yes Then
			
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			' Supprime tous les tickets de ski sélectionnés
			For	Each I In MyList.SelBookmarks
				
				' Recherche le ticket de ski
				If TL.Columns.Item(CNUM).CellText(I) = "" Then
					' A blank CNUM cell becomes reference 0 instead of converting an empty string;
					' the error message below is not shown for that reference.
					TSDInternalRef = 0
				Else
					TSDInternalRef = TL.Columns.Item(CNUM).CellText(I)
				End If
				
				' Each selected ticket is looked up, deleted through its own object, then removed
				' by GGSD370. The second delete runs only if the first succeeded, and the first
				' failure ends the loop, so the tickets after it are kept.
				TestOk = GGSDC.FindTicket(TSDInternalRef, MyTicket)
				
				' Supprime le ticket de ski
				If TestOk Then
					TestOk = MyTicket.Delete(True)
					If TestOk Then TestOk = GGSD370.DeleteTicket(TSDInternalRef, True)
				End If
				
				' Si non succes, sort
				If Not TestOk Then
					Exit For
				End If
				
			Next I
			
			' ***** Affiche le message d'erreur
			If Not TestOk And TSDInternalRef <> 0 Then
				' Only the failing ticket is reported, using the error held by GGSDC.
				GUI.GErrorMessage.Display(GGSDC.Error, False, "", "", Nothing)
			End If
			
			' Change les pointeurs de tris sur le réseau
			GGlobal.ChangeCurRows(21, TL.Bookmark)
			
			' The current bookmark was stored under slot 21 just before, so RefreshList tries to
			' land near the deleted rows; the buttons are then re-evaluated for the new selection.
			RefreshList()
			UpdateContext()
			
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End If
		
	End Sub
	
	
	' -------------------------------------------------------------------------------- '
	' Sur clic dans sur le bouton refresh                                              '
	' -------------------------------------------------------------------------------- '
	Private Sub cmdList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdList.Click
		' Clearing the saved position makes RefreshList start at the first row of the new result.
		GGlobal.ChangeCurRows(21, "")
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		MyList.Req = MakeReq
		RefreshList()
		UpdateContext()
		Me.Cursor = System.Windows.Forms.Cursors.Default
		' Stays disabled until the next criterion change, also when RefreshList left through its
		' error path.
		cmdList.Enabled = False
	End Sub
	
	
	' -------------------------------------------------------------------------------- '
	' Sur le clic dans la barre d'action                                               '
	' -------------------------------------------------------------------------------- '
	Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
		Dim I As Object
		Dim OpenTicketForm As System.Windows.Forms.Form
		Dim TTSDInternalRef As Integer
		Dim CodeType As GSDControl.GDeclaration.EGCodeType
		Dim LastCodeType As GSDControl.GDeclaration.EGCodeType
		Dim cpt As Short
		Dim TicketForm As mdiACSkiTicket
		
		cpt = 0
		' Nothing happens without a selection.
		If MyList.SelBookmarks.Count <> 0 Then
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			' If any selected ticket is already shown in a ticket form, that form is restored and
			' focused instead of opening a new one, and the list closes.
			OpenTicketForm = IsOpen
			
			If Not OpenTicketForm Is Nothing Then
				
				Me.Cursor = System.Windows.Forms.Cursors.Default
				OpenTicketForm.WindowState = System.Windows.Forms.FormWindowState.Normal
				OpenTicketForm.Focus()
				
				Me.Close()
			Else
				' A single ticket form receives every selected reference, in selection order.
				TicketForm = New mdiACSkiTicket
				
				For	Each I In MyList.SelBookmarks
					
					' Recupere le code du controle titre d'autorisation
					TTSDInternalRef = TL.Columns.Item(CNUM).CellText(I)
					CodeType = TL.Columns.Item(CRAWCODETYPE).CellText(I)
					' Coding takes the first row's raw code type, and becomes standard ticket once a
					' row's type differs from the previous row's.
					If cpt = 0 Then
						' For example, with selected rows of raw types A, A, B: the first row sets
						' A, the second keeps it, and the third switches to standard ticket. Once
						' Coding is standard it never returns to a row's own type.
						TicketForm.Coding = CodeType
					ElseIf CodeType <> LastCodeType Then
						TicketForm.Coding = GSDControl.GDeclaration.EGCodeType.GCTStandardTicket
					End If
					TicketForm.Create = False
					TicketForm.TSDInternalRefs.Add((TTSDInternalRef))
					cpt = cpt + 1
					TTSDInternalRef = 0
					LastCodeType = CodeType
				Next I
				
				Me.Cursor = System.Windows.Forms.Cursors.Default
				' The form is shown only after all references are added, and then the list closes.
				TicketForm.Show()
				Me.Close()
			End If
		End If
	End Sub
	
	
	' -------------------------------------------------------------------------------- '
	' Sur le clic dans la barre d'action imprimer                                      '
	' -------------------------------------------------------------------------------- '
	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		Dim MyReportName As String = Nothing
		Dim MySkiCardType As New GBasic.GBString
		Dim MyReportObject As New GUI.GReportDoc
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		' Remets à blanc les paramètres du report
		MyReportObject.Reset()
		
		
		' The report object is reset first. Each Formulas slot then gets a name='text' assignment,
		' with message texts passed through GB.VBtoCR before quoting.
		With MyReportObject
			MyReportObject.WindowTitle = GGlobal.MMessage.FindMessage(30, ETReport.ETRTitle)
			MyReportObject.ReportTitle = GGlobal.MMessage.FindMessage(30, ETReport.ETRTitle)
			
			' The header combines message 1 of group 30 with the current date and time.
			MyReportObject.Formulas(0) = "FRHNow='" + GB.VBtoCR(GGlobal.MMessage.FindMessage(30, 1)) + " " & Now & "'"
			
			MyReportObject.Formulas(1) = "FHRTicket='" + GB.VBtoCR(GGlobal.MMessage.FindMessage(30, 2)) + "'"
			MyReportObject.Formulas(2) = "FHRCustomerType='" + GB.VBtoCR(GGlobal.MMessage.FindMessage(30, 3)) + "'"
			MyReportObject.Formulas(3) = "FHRValidity='" + GB.VBtoCR(GGlobal.MMessage.FindMessage(30, 4)) + "'"
			MyReportObject.Formulas(4) = "FHRLawControl='" + GB.VBtoCR(GGlobal.MMessage.FindMessage(30, 5)) + "'"
			MyReportObject.Formulas(5) = "FHREncode='" + GB.VBtoCR(GGlobal.MMessage.FindMessage(30, 10)) + "'"
			
			' Names of each law control credit kind, so the report can show readable texts instead
			' of codes.
			MyReportObject.Formulas(6) = "FTimeCredit='" + GB.VBtoCR(GGlobal.GetMessageLawControl(GSDControl.GDeclaration.ELawControl.GLCTimeTicket)) + "'"
			MyReportObject.Formulas(7) = "FNoTimeCredit='" + GB.VBtoCR(GGlobal.GetMessageLawControl(GSDControl.GDeclaration.ELawControl.GLCNoTimeTicket)) + "'"
			MyReportObject.Formulas(8) = "FPointCredit='" + GB.VBtoCR(GGlobal.GetMessageLawControl(GSDControl.GDeclaration.ELawControl.GLCPointTicket)) + "'"
			MyReportObject.Formulas(9) = "FHourCredit='" + GB.VBtoCR(GGlobal.GetMessageLawControl(GSDControl.GDeclaration.ELawControl.GLCHourTicket)) + "'"
			MyReportObject.Formulas(10) = "FSectionCredit='" + GB.VBtoCR(GGlobal.GetMessageLawControl(GSDControl.GDeclaration.ELawControl.GLCSectionTicket)) + "'"
			MyReportObject.Formulas(11) = "FMultiCredit='" + GB.VBtoCR(GGlobal.GetMessageLawControl(GSDControl.GDeclaration.ELawControl.GLCMultiTicket)) + "'"
			MyReportObject.Formulas(13) = "FPFCopyRight='" + GB.VBtoCR(GGPL.GetCopyright()) + "'"
			
			' Utilise le code alpha
			MyReportObject.Formulas(14) = "FCodeAlpha=' " & GD.MainCurrency.CodeAlpha.Value & "'"
			' Currency code and format of the main currency are passed as they are, without
			' VBtoCR.
			MyReportObject.Formulas(15) = "FFormat='" & GD.MainCurrency.CFormat.Value & "'"
			
			
			MyReportObject.Formulas(19) = "HourValue='" + GB.VBtoCR(GGlobal.MMessage.FindMessage(30, 15)) + "'"
			MyReportObject.Formulas(20) = "MinAmount='" + GB.VBtoCR(GGlobal.MMessage.FindMessage(30, 16)) + "'"
			MyReportObject.Formulas(22) = "PointCredit='" + GB.VBtoCR(GGlobal.MMessage.FindMessage(30, 21)) + "'"
			MyReportObject.Formulas(23) = "FRHTicketId='" + GB.VBtoCR(GGlobal.MMessage.FindMessage(30, 22)) + "'"
			MyReportObject.Formulas(24) = "FRHDepotTicketId='" + GB.VBtoCR(GGlobal.MMessage.FindMessage(30, 23)) + "'"
			MyReportObject.Formulas(25) = "FRHRestrictionId='" + GB.VBtoCR(GGlobal.MMessage.FindMessage(30, 24)) + "'"
			
			' Texts for the occurrence law controls.
			MyReportObject.Formulas(26) = "OccTime='" + GB.VBtoCR(GGlobal.GetMessageLawControl(GSDControl.GDeclaration.ELawControl.GLCTimeOccurrence)) + "'"
			MyReportObject.Formulas(27) = "OccNoTime='" + GB.VBtoCR(GGlobal.GetMessageLawControl(GSDControl.GDeclaration.ELawControl.GLCNoTimeOccurrence)) + "'"
			MyReportObject.Formulas(28) = "OccPoint='" + GB.VBtoCR(GGlobal.GetMessageLawControl(GSDControl.GDeclaration.ELawControl.GLCPointOccurrence)) + "'"
			
			' Display names of the code types, matching the translations used in the grid.
			MyReportObject.Formulas(30) = "Standard='" + GB.VBtoCR(GGlobal.GetMessageCodeType(GSDControl.GDeclaration.EGCodeType.GCTStandardTicket)) + "'"
			MyReportObject.Formulas(31) = "Extension='" + GB.VBtoCR(GGlobal.GetMessageCodeType(GSDControl.GDeclaration.EGCodeType.GCTExtension)) + "'"
			MyReportObject.Formulas(32) = "Entry10='" + GB.VBtoCR(GGlobal.GetMessageCodeType(GSDControl.GDeclaration.EGCodeType.GCTEntry10)) + "'"
			MyReportObject.Formulas(33) = "Temposki='" + GB.VBtoCR(GGlobal.GetMessageCodeType(GSDControl.GDeclaration.EGCodeType.GCTTempoSki)) + "'"
			MyReportObject.Formulas(34) = "FreeTime='" + GB.VBtoCR(GGlobal.GetMessageCodeType(GSDControl.GDeclaration.EGCodeType.GCTFreeTime)) + "'"
			
			' Tri
			MyReportObject.SortFields(0) = ReportSort
			
			' Parametre les filtres
			MyReportObject.ParameterFields(0) = "PEmiterDomain;" & CShort(GcboDomain.BoundText) & ";TRUE"
			' Parameters use the form name;value;TRUE. The empty law control entry is not a
			' GMessage, so it sends 0. The domain uses the same CShort conversion as MakeReq.
			MyReportObject.ParameterFields(1) = "PLawControl;" & If(TypeOf cboLawControl.SelectedItem Is GBasic.GMessage, CType(cboLawControl.SelectedItem, GBasic.GMessage).Code, 0) & ";TRUE"
			
			' The report file name comes from config section ACSkiTicketList, key Report, with an
			' empty default, and is joined to GB.G7Path.
			GGlobal.Config.ReadString("ACSkiTicketList", "Report", "", MyReportName, False)
			
			' Imprime
			MyReportObject.ReportFileName = GB.G7Path & "\" & MyReportName
			MyReportObject.WindowState = Windows.Forms.FormWindowState.Maximized
			MyReportObject.Destination = GUI.GReportViewer.DestinationEnum.crptToWindow
			' The report connects through the same DSN as the grid, with the logged-on user's name
			' and password.
			MyReportObject.Connect = "DSN=" & GGSDC.DSN _
			                       & ";UID=" & GB.UserName _
			                       & ";PWD=" & GB.Password & ";"
			MyReportObject.Action = 1
			
			
		End With
		
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	
	' -------------------------------------------------------------------------------- '
	'      Affiche la fiche                                                            '
	' -------------------------------------------------------------------------------- '
	
	Private Sub frmACSkiTicketList_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
		' Focus goes to the auto button once the form is visible.
		cmdAuto.Focus()
	End Sub
	
	
	' ******************************************************************************* '
	' Rafraichit la liste                                                             '
	' ******************************************************************************* '
	Private Sub RefreshList()
		Dim MyNum As Integer
		Dim MyTotal As Integer
		Dim MyStr As New GBasic.GBString
		
		' Reloads the grid with the query already stored in MyList.Req, so callers set Req first.
		MyList.Refresh()
		
		' Compte le nombre de lignes
		MyTotal = CountReq
		' Calcule du nombre réel de ligne de la grille
		
		If MyList.RowCount = -1 Then
			' A RowCount of -1 is treated as unknown and replaced by the total.
			MyList.RowCount = MyTotal
		End If
		
		' Affichage du nombre d'enregistrements
		If MyTotal > MyList.RowCount Then
			MyStr.Value = GGlobal.MMessage.FindMessage(21, ELabel.EStatusOn)
		Else
			MyStr.Value = GGlobal.MMessage.FindMessage(21, ELabel.EStatus)
		End If
		' Str renvoit un blanc suivi du nombre
		MyStr.Replace("%nb%", Str(MyList.RowCount))
		' Example: with 12 rows shown out of 40, %nb% becomes " 12" and %all% becomes " 40".
		MyStr.Replace("%all%", Str(MyTotal))
		GGlobal.MDIMainWindow.MyStatusBar.State(GUI.GStatusBarPanel.PanelNumberEnum.Window, MyStr.Value)
		
		' Restores the row saved under slot 21 by Deactivate, Closing or a delete; an empty slot
		' means start at the top.
		If MyList.RowCount > 0 Then
			' Repositionne la liste sur le dernier élément selectionné
			If GGlobal.GetCurRows(21) = "" Then
				TL.MoveFirst()
			Else
				' If the saved bookmark can no longer be reached, ErrStat moves one row back
				' instead; that path skips the cmdList update below.
				On Error GoTo ErrStat
				TL.MoveRelative(0, GGlobal.GetCurRows(21))
			End If
		End If
		cmdList.Enabled = False
		Exit Sub
ErrStat:
		TL.MovePrevious()
	End Sub
	
	
	''' <summary>
	''' Saves the row count and current bookmark when the form loses focus, so a return or a reopen
	''' can reposition, and clears the window panel of the status bar.
	''' </summary>
	Private Sub frmACSkiTicketList_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate
		' Change les pointeurs de tris sur le réseau
		GGlobal.SaveCurRows(21, MyList.RowCount, TL.Bookmark)
		
		GGlobal.MDIMainWindow.MyStatusBar.State(GUI.GStatusBarPanel.PanelNumberEnum.Window, "")
	End Sub
	
	
	' -------------------------------------------------------------------------------- '
	' Au chargement de la fiche on initialise la fiche à partir de Config              '
	' et on charge la fiche                                                            '
	' update le contexte                                                               '
	' -------------------------------------------------------------------------------- '
	Private Sub frmACSkiTicketList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Init de la fiche
		MyForm.Frm = Me
		MyForm.CenterScreen()
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		' Recupere le droit de l'utilisateur
		AllowUpd = GGlobal.UI.Cashier.Allow("SCDACSkiTicket")
		
		' Only administrators see the refresh button.
		cmdActu.Visible = GGlobal.UI.Cashier.IsAdmin
		
		' For other users the form is shortened by cmdActu's height. Anchors are first pinned to
		' left and top so the resize neither moves nor stretches the grid and buttons, and
		' MinimumSize is zeroed so the height can drop. Afterwards the smaller size becomes the
		' minimum and the stretching anchors are restored.
		If Not GGlobal.UI.Cashier.IsAdmin Then
			Me.MinimumSize = New System.Drawing.Size(0, 0)
			TDBGrid1.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top
			cmdOpen.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top
			cmdAuto.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top
			cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top
			cmdPrint.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top
			cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top
			' The height is converted to twips, reduced by the button height, then converted back
			' to pixels.
			Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - VB6.PixelsToTwipsY(cmdActu.Height))
			Me.MinimumSize = Me.Size
			TDBGrid1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
			cmdOpen.Anchor = System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Bottom
			cmdAuto.Anchor = System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Bottom
			cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Bottom
			cmdPrint.Anchor = System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Bottom
			cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Bottom
			
		End If
		
		First = True
		
		' Charge la liste des domaines
		LoadDomain()
		
		' The empty first entry means no code type filter, because MakeReq adds a condition only
		' for GMessage items.
		cboCodeType.Items.Add(String.Empty)
		cboCodeType.Items.AddRange(GGlobal.GetAllCodeTypes())
		cboCodeType.SelectedIndex = 0
		
		cboLawControl.Items.Add(String.Empty)
		cboLawControl.Items.AddRange(GGlobal.GetAllLawControls(GGSDC.UseOcc))
		cboLawControl.SelectedIndex = 0
		
		' A saved domain wins; zero falls back to the default domain.
		If TDomain Then
			GcboDomain.BoundText = TDomain
		Else
			GcboDomain.BoundText = GGlobal.FindDefaultDomain()
		End If
		
		mskCC.Text = TCC
		mskV.Text = TV
		
		' Shared integers start at 0, which selects the empty entry on the first opening; a saved
		' index of -1 is skipped. The law control index is also checked against the item count.
		If TCodeType >= 0 Then
			cboCodeType.SelectedIndex = TCodeType
		End If
		
		If TLawControl >= 0 And TLawControl < cboLawControl.Items.Count Then
			cboLawControl.SelectedIndex = TLawControl
		End If
		
		' Restoring the criteria above may have raised change events that enabled cmdList; it is
		' turned off because the list is about to load with those criteria.
		cmdList.Enabled = False
		
		' Bind TDBGrid
		MyList.List = TDBGrid1
		' TL is the grid behind MyList from here on.
		TL = MyList.List
		
		' Init la liste
		MyList.MultipleSelect = True
		' The query is built from the restored domain and criteria before Init.
		MyList.Req = MakeReq
		MyList.Init(GGSDC.DSN, 7, 0.3)
		TL.HeadingStyle.WrapText = True
		TL.Splits.Item(0).ColumnCaptionHeight = 40
		
		Dim MyDefCol() As System.Windows.Forms.Control
		Dim MyColDef() As GGlobal.SCol
		' Both arrays follow grid columns 0 to 5. The two text boxes sit under the code columns,
		' the label columns get no filter control, and the combos sit under the law control and
		' code type columns. Widths are 90, 90, 200, 200, 230 and 100.
		MyDefCol = New System.Windows.Forms.Control() {mskCC, mskV, Nothing, Nothing, cboLawControl, cboCodeType}
		MyColDef = New GGlobal.SCol() {New GGlobal.SCol(False, 90, GGlobal.Blue), New GGlobal.SCol(False, 90, GGlobal.Blue1), New GGlobal.SCol(False, 200, GGlobal.Blue), New GGlobal.SCol(False, 200, GGlobal.Blue1), New GGlobal.SCol(False, 230, Color.Orange), New GGlobal.SCol(False, 100, GGlobal.Orange1)}
		' The reference and raw code type columns stay hidden; they are read only through
		' CellText.
		TL.Splits.Item(0).DisplayColumns(CNUM).Visible = False
		TL.Splits.Item(0).DisplayColumns(CRAWCODETYPE).Visible = False
		GGlobal.MakeColumnsAndFilters(TL, MyColDef, MyDefCol, Nothing)
		
		' Chargement des messages
		LoadMessage()
		' Runs after the columns exist, since it adds value items to them.
		LoadValueItems()
		
		' Affiche la liste
		RefreshList()
		
		' Maj du contexte
		UpdateContext()
		
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' Maps raw values to display texts in two columns: code types 1 to 7 to messages 1 to 7 of
	''' group 35, and each law control code to its message. Translate makes the grid show the texts,
	''' while CRAWCODETYPE keeps the raw number for cmdOpen.
	''' </summary>
	Private Sub LoadValueItems()
		Dim MyValueItem As C1.Win.C1TrueDBGrid.ValueItem
		
		MyValueItem = New C1.Win.C1TrueDBGrid.ValueItem
		MyValueItem.Value = 1
		MyValueItem.DisplayValue = GGlobal.MMessage.FindMessage(35, 1)
		TL.Columns.Item(CCODETYPE).ValueItems.Values.Add(MyValueItem)
		
		MyValueItem = New C1.Win.C1TrueDBGrid.ValueItem
		MyValueItem.Value = 2
		MyValueItem.DisplayValue = GGlobal.MMessage.FindMessage(35, 2)
		TL.Columns.Item(CCODETYPE).ValueItems.Values.Add(MyValueItem)
		
		MyValueItem = New C1.Win.C1TrueDBGrid.ValueItem
		MyValueItem.Value = 3
		MyValueItem.DisplayValue = GGlobal.MMessage.FindMessage(35, 3)
		TL.Columns.Item(CCODETYPE).ValueItems.Values.Add(MyValueItem)
		
		MyValueItem = New C1.Win.C1TrueDBGrid.ValueItem
		MyValueItem.Value = 4
		MyValueItem.DisplayValue = GGlobal.MMessage.FindMessage(35, 4)
		TL.Columns.Item(CCODETYPE).ValueItems.Values.Add(MyValueItem)
		
		MyValueItem = New C1.Win.C1TrueDBGrid.ValueItem
		MyValueItem.Value = 5
		MyValueItem.DisplayValue = GGlobal.MMessage.FindMessage(35, 5)
		TL.Columns.Item(CCODETYPE).ValueItems.Values.Add(MyValueItem)
		
		MyValueItem = New C1.Win.C1TrueDBGrid.ValueItem
		MyValueItem.Value = 6
		MyValueItem.DisplayValue = GGlobal.MMessage.FindMessage(35, 6)
		TL.Columns.Item(CCODETYPE).ValueItems.Values.Add(MyValueItem)
		
		MyValueItem = New C1.Win.C1TrueDBGrid.ValueItem
		MyValueItem.Value = 7
		MyValueItem.DisplayValue = GGlobal.MMessage.FindMessage(35, 7)
		TL.Columns.Item(CCODETYPE).ValueItems.Values.Add(MyValueItem)
		
		TL.Columns.Item(CCODETYPE).ValueItems.Translate = True
		
		' The grid always uses GetAllLawControls(True), unlike the filter combo, which passes
		' GGSDC.UseOcc.
		Dim MyArrayCtrl() As GBasic.GMessage = GGlobal.GetAllLawControls(True)
		Dim MyCtrl As GBasic.GMessage
		
		For Each MyCtrl In MyArrayCtrl
			MyValueItem = New C1.Win.C1TrueDBGrid.ValueItem
			MyValueItem.Value = MyCtrl.Code
			MyValueItem.DisplayValue = MyCtrl.Message
			TL.Columns.Item(CLAWCONTROL).ValueItems.Values.Add(MyValueItem)
		Next 
		
		TL.Columns.Item(CLAWCONTROL).ValueItems.Translate = True
		
	End Sub
	
	''' <summary>
	''' Sets the domain combo to read codes and labels from ACSkiDomain, so BoundText then holds
	''' SDDomainCode.
	''' </summary>
	Private Sub LoadDomain()
		Dim MySql As String
		
		MySql = "SELECT SDDomainCode,SDLabel FROM ACSkiDomain"
		
		GcboDomain.DSN = GGSDC.DSN
		GcboDomain.SQL = MySql
		GcboDomain.BoundColumn = "SDDomainCode"
		GcboDomain.ListField = "SDLabel"
	End Sub
	
	''' <summary>
	''' Captions come from group 21, the global translator, and message 5 of group 30 for the law
	''' control column, the same text as the report heading.
	''' </summary>
	Private Sub LoadMessage()
		Text = GGlobal.MMessage.FindMessage(21, ELabel.ETitle)
		lblEmiter.Text = GGlobal.MMessage.FindMessage(21, ELabel.ElblEmiter)
		fraList.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUICritertiaMessage)
		cmdList.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIGridListMessage)
		cmdClear.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIClearListMessage)
		TL.Columns.Item(CRIGHTCODE).Caption = GGlobal.MMessage.FindMessage(21, ELabel.EColRightCode)
		TL.Columns.Item(CLEFTCODE).Caption = GGlobal.MMessage.FindMessage(21, ELabel.EColLeftCode)
		TL.Columns.Item(CRIGHTLABEL).Caption = GGlobal.MMessage.FindMessage(21, ELabel.EColRightLabel)
		TL.Columns.Item(CLEFTLABEL).Caption = GGlobal.MMessage.FindMessage(21, ELabel.EColLeftLabel)
		TL.Columns.Item(CCODETYPE).Caption = GGlobal.MMessage.FindMessage(21, ELabel.EColCodeType)
		TL.Columns.Item(CLAWCONTROL).Caption = GGlobal.MMessage.FindMessage(30, 5)
		
		cmdOpen.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUICommandOpen)
		cmdAuto.Text = GGlobal.MMessage.FindMessage(21, ELabel.EcmdAuto)
		cmdDelete.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUICommandDel)
		cmdPrint.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUICommandPrint)
		cmdClose.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUICommandExit)
		cmdActu.Text = GGlobal.MMessage.FindMessage(21, ELabel.EcmdActu)
		
	End Sub
	
	''' <summary>
	''' Builds the grid query. It joins ticket, customer type and validity on their internal
	''' references, keeps the selected domain, adds a LIKE condition for each non-blank text box and
	''' an equality for each combo holding a GMessage, and orders by colOrder. As a side effect it
	''' sets ReportSort to the matching report field.
	''' </summary>
	Private Function MakeReq() As String
		
		Dim sSQL As String
		Dim MyStr As New GBasic.GBString
		
		' GCodeType is selected twice, so column 5 can be translated for display while RAWCODETYPE
		' keeps the number.
		sSQL = "SELECT CT.SDCode AS CTCode,V.SDCode AS VCode, CT.SDLabel AS CTLabel,V.SDLabel AS VLabel, V.SDLawControl, T.GCodeType, T.SDInternalRef, T.GCodeType as RAWCODETYPE"
		sSQL = sSQL & " FROM ACSkiCustomerType AS CT,ACSkiValidity AS V,ACSkiTicket AS T"
		sSQL = sSQL & " WHERE T.ACSkiCustomerType_SDInternalRef=CT.SDInternalRef"
		sSQL = sSQL & " AND T.ACSkiValidity_SDInternalRef=V.SDInternalRef"
		
		' BoundText must hold a numeric code for CShort to succeed.
		sSQL = sSQL & " AND T.SDEmiterDomain=" & CShort(GcboDomain.BoundText)
		
		If Trim(mskCC.Text) <> "" Then
			MyStr.Value = Trim(mskCC.Text)
			sSQL = sSQL & " AND CT.SDCode LIKE " & MyStr.TranslateLikeCriteria(False)
		End If
		If Trim(mskV.Text) <> "" Then
			MyStr.Value = Trim(mskV.Text)
			sSQL = sSQL & " AND V.SDCode LIKE " & MyStr.TranslateLikeCriteria(False)
		End If
		
		If TypeOf cboCodeType.SelectedItem Is GBasic.GMessage Then
			sSQL = sSQL & " AND T.GCodeType=" & CType(cboCodeType.SelectedItem, GBasic.GMessage).Code
		End If
		
		If TypeOf cboLawControl.SelectedItem Is GBasic.GMessage Then
			sSQL = sSQL & " AND V.SDLawControl=" & CType(cboLawControl.SelectedItem, GBasic.GMessage).Code
		End If
		
		' For example, colOrder = CLEFTCODE with descOrder True gives " ORDER BY V.SDCode DESC"
		' and ReportSort "-{ACSkiValidity.SDCode}".
		Select Case colOrder
			Case CNUM
				sSQL = sSQL & " ORDER BY T.SDInternalRef"
				ReportSort = "{ACSkiTicket.SDInternalRef}"
			Case CRIGHTCODE
				sSQL = sSQL & " ORDER BY CT.SDCode"
				ReportSort = "{ACSkiCustomerType.SDCode}"
			Case CLEFTCODE
				sSQL = sSQL & " ORDER BY V.SDCode"
				ReportSort = "{ACSkiValidity.SDCode}"
			Case CRIGHTLABEL
				sSQL = sSQL & " ORDER BY CT.SDLabel"
				ReportSort = "{ACSkiCustomerType.SDLabel}"
			Case CLEFTLABEL
				sSQL = sSQL & " ORDER BY V.SDLabel"
				ReportSort = "{ACSkiValidity.SDLabel}"
			Case CLAWCONTROL
				sSQL = sSQL & " ORDER BY V.SDLawControl"
				ReportSort = "{ACSkiValidity.SDLawControl}"
			Case CCODETYPE
				sSQL = sSQL & " ORDER BY T.GCodeType"
				ReportSort = "{ACSkiTicket.GCodeType}"
		End Select
		
		sSQL = sSQL & IIf(descOrder, " DESC", " ASC")
		If (descOrder = True) Then
			ReportSort = "-" & ReportSort
		Else
			ReportSort = "+" & ReportSort
		End If
		
		MakeReq = sSQL
		
	End Function
	
	
	''' <summary>
	''' Counts the domain's tickets with the same joins as MakeReq but none of its text or combo
	''' filters. A failed query gives 0, and the result set is closed whenever one was returned.
	''' </summary>
	Private Function CountReq() As Integer
		Dim rdo As GBasic.GMDBResultSet
		Dim sSQL As String
		Dim Index As Integer
		Dim MyStr As New GBasic.GBString
		
		sSQL = "SELECT COUNT(*) AS Nbr"
		sSQL = sSQL & " FROM ACSkiCustomerType AS CT,ACSkiValidity AS V,ACSkiTicket AS T"
		sSQL = sSQL & " WHERE T.ACSkiCustomerType_SDInternalRef=CT.SDInternalRef"
		sSQL = sSQL & " AND T.ACSkiValidity_SDInternalRef=V.SDInternalRef"
		sSQL = sSQL & " AND T.SDEmiterDomain=" & CShort(GcboDomain.BoundText)
		
		If GGSDC.ExecuteQueryWithResult(sSQL, rdo, Index) Then
			CountReq = rdo.rdoColumns("Nbr").Value
		Else
			CountReq = 0
		End If
		
		If Not rdo Is Nothing Then
			rdo.Close()
		End If
	End Function
	
	''' <summary>
	''' Saves the position and criteria for the next opening. Combo indexes are stored rather than
	''' items, so Load reapplies them by position.
	''' </summary>
	Private Sub frmACSkiTicketList_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		GGlobal.SaveCurRows(21, MyList.RowCount, TL.Bookmark)
		
		TDomain = GcboDomain.BoundText
		TCC = mskCC.Text
		TV = mskV.Text
		TLawControl = cboLawControl.SelectedIndex
		TCodeType = cboCodeType.SelectedIndex
	End Sub
	
	''' <summary>
	''' Closing the domain combo's connection is guarded, so an error there still lets the status
	''' bar be cleared.
	''' </summary>
	Private Sub frmACSkiTicketList_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
		On Error Resume Next
		
		GcboDomain.GConnectClose()
		
		On Error GoTo 0
		
		GGlobal.MDIMainWindow.MyStatusBar.State(GUI.GStatusBarPanel.PanelNumberEnum.Window, "")
	End Sub
	
	''' <summary>
	''' Skipped once while First is True. Later domain changes reset the saved position and reload
	''' at once, without waiting for cmdList.
	''' </summary>
	Private Sub GcboDomain_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboDomain.Change
		If First = False Then
			' Change les pointeurs de tris sur le réseau
			GGlobal.ChangeCurRows(21, "")
			
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			MyList.Req = MakeReq()
			
			RefreshList()
			UpdateContext()
			
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End If
		First = False
	End Sub
	
	''' <summary>
	''' A criteria change only enables cmdList; the list is rebuilt when cmdList is clicked.
	''' </summary>
	Private Sub cboLawControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLawControl.SelectedIndexChanged

		cmdList.Enabled = True
	End Sub
	
	Private Sub cboCodeType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCodeType.SelectedIndexChanged
		cmdList.Enabled = True
	End Sub
	
	Private Sub mskCC_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCC.Change
		cmdList.Enabled = True
	End Sub
	
	''' <summary>
	''' While a criterion is being typed, Enter triggers cmdList.
	''' </summary>
	Private Sub mskCC_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCC.Enter
		VB6.SetDefault(cmdList, True)
	End Sub
	Private Sub mskV_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskV.Change
		cmdList.Enabled = True
	End Sub
	
	Private Sub mskV_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskV.Enter
		VB6.SetDefault(cmdList, True)
	End Sub
	
	''' <summary>
	''' Double-click opens only when cmdOpen is enabled, that is, when rows are visible.
	''' </summary>
	Private Sub TDBGrid1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid1.DoubleClick
		If cmdOpen.Enabled Then
			cmdOpen.PerformClick()
		End If
	End Sub
	
	''' <summary>
	''' Inside the grid, Enter triggers cmdOpen.
	''' </summary>
	Private Sub TDBGrid1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid1.Enter
		VB6.SetDefault(cmdOpen, True)
	End Sub
	
	''' <summary>
	''' Clicking the sorted column flips the direction; any other column starts ascending. Example:
	''' sorted by CRIGHTCODE ascending, a click there gives descending, and a click on CLEFTLABEL
	''' then gives V.SDLabel ascending. Only MyList.Refresh runs, so the status text and position
	''' are not recomputed.
	''' </summary>
	Private Sub TDBGrid1_HeadClick(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGrid1.HeadClick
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
	''' Returns a ticket form already showing one of the selected references, or Nothing. Each
	''' selection's CNUM value is compared with the TSDInternalRefs of every mdiACSkiTicket child,
	''' and blank cells are skipped. Exit For leaves only the innermost loop, so when several forms
	''' match, the last one found is returned.
	''' </summary>
	Private Function IsOpen() As Object
		Dim I As Object
		Dim Child As Object
		Dim MyInternalRef As Integer
		Dim compt As Short
		
		IsOpen = Nothing
		compt = 0
		
		' Recherche parmi les ticket de ski séléctionnés
		For	Each I In MyList.SelBookmarks
			
			If TL.Columns.Item(CNUM).CellText(I) <> "" Then
				MyInternalRef = TL.Columns.Item(CNUM).CellText(I)
				
				' Recherche parmi les fiches ticket de ski déja ouverts
				For	Each Child In GGlobal.MDIMainWindow.MDIs
					' Children are matched by type name and then used late-bound, which Option
					' Strict Off allows.
					If TypeName(Child) = "mdiACSkiTicket" Then
						
						' *** Parcours tous les internalref contenu dans le TSDInternalRefs pour trouver celui de la fiche ticket de ski
						For compt = 0 To Child.TSDInternalRefs.Count - 1
							If Child.TSDInternalRefs.Item(compt) = MyInternalRef Then
								' Elle donne le retour
								IsOpen = Child
								Exit For
							End If
						Next compt
					End If
				Next Child
			End If
		Next I
	End Function
	
	' ******************************************************************************* '
	' Evenement sur le changement de sélection                                        '
	' ******************************************************************************* '
	Private Sub TDBGrid1_SelChange(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles TDBGrid1.SelChange
		UpdateContext()
	End Sub
	
	' ******************************************************************************* '
	' En appuyant sur la touche suppr de la liste, on envoie un ordre de supression    '
	' ******************************************************************************* '
	Private Sub TDBGrid1_KeyDown(sender As Object, e As KeyEventArgs) Handles TDBGrid1.KeyDown
		' Ctrl+A selects every row, then the buttons are re-evaluated.
		If e.KeyCode = Keys.A And e.Modifiers = Keys.Control Then
			' Ctrl-A : Sélectionner tout
			
			MyList.SelectAllRows()
			
			UpdateContext()
			
			e.Handled = True
		ElseIf e.KeyCode = Keys.Delete And e.Modifiers = Keys.None Then
			' Supprime les tickets de ski sélectionnés
			If cmdDelete.Enabled Then
				CmdDelete_Click(cmdDelete, New EventArgs())
			End If
			e.Handled = True
		End If
	End Sub
End Class

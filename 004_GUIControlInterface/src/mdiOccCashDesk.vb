' Lets the user create or change the link between a G7 cash desk and an SD workstation. The caller
' fills Create, the free-desk lists and, in modify mode, the existing code, label and workstation
' id before the form loads. The constructor registers the form in the main window under a numeric
' key, which FormClosing later removes. Selection changes set Modify and recompute whether OK is
' enabled. OK saves a GOccCashDesk, then pushes the label and number of OCC-type desks through
' GGSD370.
Option Explicit On

Imports System.Collections.Generic
Imports GUI
Imports GBasic

Public Class mdiOccCashDesk

#Region "Enums"

  Private Enum ELabel
    TitleCreate
    TitleModify
    lblG7CashDesk
    lblWorkstationId
  End Enum

#End Region

#Region "Properties"
  Private MDIKey As String
  Private Modify As Boolean

#End Region

#Region "Public Functions"

Public Sub New()
  Me.InitializeComponent()

  Me.MdiParent = GGlobal.MDIMainWindow
  GGlobal.MDIMainWindow.Show()

  ' Str(5) gives " 5" and Trim makes it "5"; the counter then goes to 6 for the next form.
  MDIKey = Trim(Str(GGlobal.MDIMainWindow.MDIKey))
  GGlobal.MDIMainWindow.MDIs.Add(Me, MDIKey)

  GGlobal.MDIMainWindow.MDIKey = GGlobal.MDIMainWindow.MDIKey + 1
End Sub

#End Region

#Region "Privates Functions"
Private Shared Function FindMsg(ByVal num As ELabel) As String
  Return GGlobal.MMessage.FindMessage(EUIControlDomain.mdiOccCashDesk, num)
End Function

#End Region

#Region "Procedures Events"

  Public Create As Boolean
  Public G7CashDeskCode As String
  Public G7CashDeskLabel As String
  Public WorkstationId As Integer

  ''' <summary>
  ''' Load calls ToArray on this list, so it must be set before the form is shown; modify mode also
  ''' searches it for the current workstation.
  ''' </summary>
  Public _freeSDCashDesks As List(Of SDCashDeskItem)
  Public _freeG7CashDesks As GItemList


  Private Sub mdiOccCashDesk_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
      GGlobal.MDIMainWindow.CenterMDI(Me)
      LoadMessages()
      cboWorkstationId.Items.AddRange(_freeSDCashDesks.ToArray())


      If Create Then
          Me.Text = FindMsg(ELabel.TitleCreate)
          gcomboG7CashDesk.SetItemList(Me._freeG7CashDesks)
      Else
          Me.Text = FindMsg(ELabel.TitleModify) & " " & G7CashDeskLabel

          'modificaion
          gcomboG7CashDesk.Visible = False
          lblValue.Location = gcomboG7CashDesk.Location
          lblValue.Text = G7CashDeskLabel
          lblValue.Visible = True

          ' The current workstation is preselected only if it is in the list; otherwise nothing is
          ' selected and OK stays disabled.
          For Each item As SDCashDeskItem In _freeSDCashDesks
              If item.WorkstationId = Me.WorkstationId Then
                  cboWorkstationId.SelectedItem = item
              End If
          Next

      End If

      ' Reset after the preselection, because setting SelectedItem raises SelectedIndexChanged,
      ' which would mark the form as modified before any user action.
      Me.Modify = False
      UpdateContext()
  End Sub

#End Region

#Region "Privates Procedures"

  Private Sub LoadMessages()
      lblG7CashDesk.Text = FindMsg(ELabel.lblG7CashDesk)
      lblWorkstationId.Text = FindMsg(ELabel.lblWorkstationId)

  End Sub
  Private Sub UpdateContext()

    ' In modify mode the G7 combo is hidden, so only a workstation selection is required.
    cmdOK.Enabled = ((Me.cboWorkstationId.SelectedIndex >= 0) And (Me.gcomboG7CashDesk.SelectedIndex >= 0 Or Create = False))

  End Sub

#End Region

  Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
      Me.Close()
  End Sub

  Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
      Dim occcashdesk As GSDControl.GOccCashDesk = New GSDControl.GOccCashDesk()
      ' OK is enabled only with a workstation selected, so this holds a desk.
      Dim sdcashdesk As SDCashDeskItem = cboWorkstationId.SelectedItem

      occcashdesk.WorkstationId = sdcashdesk.WorkstationId

      Dim result As Boolean
      If Create Then
          occcashdesk.G7CompanyCode = gcomboG7CashDesk.GetSelectedSuffix()
          occcashdesk.G7CashDeskCode = gcomboG7CashDesk.GetSelectedCode()
          result = occcashdesk.AddNew(True)
      Else
          ' Modify mode has no company choice; the current UI company is paired with the caller's
          ' code.
          occcashdesk.G7CompanyCode = GGlobal.UI.Company.Code.Value
          occcashdesk.G7CashDeskCode = G7CashDeskCode
          result = occcashdesk.Update(True)
      End If

      ' On failure the form stays open and Modify is left unchanged.
      If (Not result) Then
          GUI.GErrorMessage.Display(UpgradeSupport.GB.Error, True)
          Return
      End If

      ' Only OCC desks are updated in the access-control system. A code that is not a number
      ' leaves the desk's number as it was.
      If sdcashdesk.CashDeskType = GSDControl.SD370CashDeskTypeEnum.OCC Then
          Dim G7CashDesk As GData.GCashDesk = GData.GDataProxy.GetCashDesk(New GBasic.GCodeAndCompany(occcashdesk.G7CashDeskCode, occcashdesk.G7CompanyCode))

          ' Modification du libelle de la cashdesk 
          If Not (G7CashDesk Is Nothing) Then
              ' Company "01", code "12" and G7 label "Main" give the desk label "01-12 Main".
              UpgradeSupport.GGSD370.UpdateCashDeskLabel(sdcashdesk.grnr, occcashdesk.G7CompanyCode & "-" & occcashdesk.G7CashDeskCode & " " & G7CashDesk.Label.Value)
          End If

          ' Modification du numero de cashdesk
          Dim CashDeskNumber As Integer
          If Integer.TryParse(occcashdesk.G7CashDeskCode, CashDeskNumber) Then UpgradeSupport.GGSD370.UpdateCashDeskNumber(sdcashdesk.grnr, CashDeskNumber)

      End If

      ' Cleared so that FormClosing closes without asking for confirmation.
      Me.Modify = False
      Me.Close()
  End Sub

  Private Sub mdiOccCashDesk_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
      ' Confirmation is asked only for unsaved changes in modify mode; answering No cancels the
      ' close, and the form stays registered.
      If Me.Modify And Not Me.Create Then
          If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.YesNo) = vbNo Then
              e.Cancel = True
              Exit Sub
          End If
      End If

      GGlobal.MDIMainWindow.MDIs.Remove(MDIKey)

      ' The list is reopened modally only when the main window reports no other open
      ' mdiOccCashDesk; this form is hidden first.
      If GGlobal.UI.ReturnList Then
          If Not GGlobal.MDIMainWindow.IsOpen("mdiOccCashDesk") Then
              Me.Hide()
              Dim frmOccCashDeskList As frmOccCashDeskList = New frmOccCashDeskList()
              frmOccCashDeskList.ShowDialog()
              frmOccCashDeskList.Dispose()
          End If
      End If
  End Sub

  Private Sub cboWorkstationId_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboWorkstationId.SelectedIndexChanged
      Me.Modify = True
      UpdateContext()
  End Sub

  Private Sub gcomboG7CashDesk_Change(ByVal Sender As Object, ByVal e As EventArgs) Handles gcomboG7CashDesk.Change
      Me.Modify = True
      UpdateContext()
  End Sub
End Class

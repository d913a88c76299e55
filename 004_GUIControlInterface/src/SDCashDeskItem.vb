' Copies the grnr, workstation and type of a GSD70CashDesk into a list entry whose displayed text
' comes from ToString.
Option Explicit On
Public Class SDCashDeskItem
  Public grnr As Int32
  Public WorkstationId As Integer
  Public CashDeskType As GSDControl.SD370CashDeskTypeEnum
  Public Label As String

  Public Sub New(ByVal sd70cashdesk As GSDControl.GSD70CashDesk)
    grnr = sd70cashdesk.grnr
    WorkstationId = sd70cashdesk.WorkstationId
    CashDeskType = sd70cashdesk.CashDeskType

    Me.Label = String.Format("{0} ({1}/{2})", sd70cashdesk.Label, sd70cashdesk.SDDomain, sd70cashdesk.CashDeskNumber)
  End Sub

  Public Overrides Function ToString() As String
    ' Workstation 12 with label "Front", domain "A" and number 3 shows as "12   - Front (A/3)",
    ' the id left-aligned in four columns.
    Return String.Format("{0,-4} - {1}", WorkstationId, Me.Label)
  End Function

End Class

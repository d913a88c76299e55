' Stands in for the fiscal device library's adapter: its service dialog only shows the device, channel and service level.

Public Enum ServiceLevel
    User = 0
    Admin = 1
End Enum

Public Class FiscalDeviceAdapter
    Private ReadOnly mChannel As String
    Private ReadOnly mDeviceId As String

    ''' <summary>
    ''' An adapter is installed with this library.
    ''' </summary>
    Public Shared ReadOnly Property IsAvailable As Boolean = True

    Public Sub New(ByVal CommunicationChannel As String, ByVal DeviceId As String)
        mChannel = CommunicationChannel
        mDeviceId = DeviceId
    End Sub

    Public Sub StartServiceDialog(ByVal Owner As IntPtr, ByVal Level As ServiceLevel)
        Using Dialog As New Form With {.Text = "Fiscal device service", .Width = 360, .Height = 180, .StartPosition = FormStartPosition.CenterParent}
            Dialog.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(10),
                                .Text = "Device: " & mDeviceId & vbCrLf & "Channel: " & mChannel & vbCrLf & "Service level: " & Level.ToString})
            Dim cmdClose As New Button With {.Text = "Close", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            Dialog.Controls.Add(cmdClose)
            Dialog.AcceptButton = cmdClose
            Dialog.ShowDialog(Control.FromHandle(Owner))
        End Using
    End Sub
End Class

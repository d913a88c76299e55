Imports System.Threading

''' <summary>
''' Runs a piece of work on its own thread while a small waiting window shows a message, so that
''' the user can stop waiting for it.
''' </summary>
Public Class AbortableTask
    Public WaitingFormIcon As Icon
    Public WaitingFormCaption As String = ""
    Public WaitingFormMessage As String = ""

    ''' <summary>
    ''' Starts Work and waits in a modal window until it ends. The wait is aborted by Escape when
    ''' AbortOnEscape, by the window's close box when ShowCloseBox, or after Timeout milliseconds
    ''' when Timeout is above 0. Returns True when the wait was aborted (Work then goes on in the
    ''' background), False when Work ended.
    ''' </summary>
    Public Function DoAbortableWork(ByVal Work As ThreadStart, ByVal Timeout As Integer, ByVal ShowCloseBox As Boolean, ByVal AbortOnEscape As Boolean) As Boolean
        Dim Aborted As Boolean = True
        Dim Worker As New Thread(Work) With {.IsBackground = True}
        Dim Watch As Stopwatch = Stopwatch.StartNew()
        Using F As New Form With {.Text = WaitingFormCaption, .FormBorderStyle = FormBorderStyle.FixedDialog, .ControlBox = ShowCloseBox,
                                  .MinimizeBox = False, .MaximizeBox = False, .StartPosition = FormStartPosition.CenterScreen,
                                  .KeyPreview = True, .ShowInTaskbar = False, .ClientSize = New Size(360, 90)},
              Poll As New System.Windows.Forms.Timer With {.Interval = 100}
            If WaitingFormIcon IsNot Nothing Then F.Icon = WaitingFormIcon
            F.Controls.Add(New Label With {.Text = WaitingFormMessage, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
            AddHandler F.KeyDown, Sub(s, e) If AbortOnEscape AndAlso e.KeyCode = Keys.Escape Then F.Close()
            AddHandler Poll.Tick, Sub(s, e)
                                      If Not Worker.IsAlive Then
                                          Aborted = False
                                          F.Close()
                                      ElseIf Timeout > 0 AndAlso Watch.ElapsedMilliseconds >= Timeout Then
                                          F.Close()
                                      End If
                                  End Sub
            Worker.Start()
            Poll.Start()
            F.ShowDialog()
        End Using
        Return Aborted
    End Function
End Class

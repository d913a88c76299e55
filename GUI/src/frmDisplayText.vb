''' <summary>
''' How frmDisplayText shows its text.
''' </summary>
Public Class DisplayTextOptions
    ''' <summary>
    ''' A fixed-width font, for texts laid out in columns.
    ''' </summary>
    Public FixedFont As Boolean

    Public Sub New(ByVal FixedFont As Boolean)
        Me.FixedFont = FixedFont
    End Sub
End Class

''' <summary>
''' A window showing a read-only text, such as a report laid out in columns.
''' </summary>
Public Class frmDisplayText
    Inherits Form

    Private ReadOnly txtText As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill}

    Public Overloads Shared Sub Show(ByVal Title As String, ByVal Text As String, ByVal Options As DisplayTextOptions)
        Dim F As New frmDisplayText With {.Text = Title, .ClientSize = New Size(760, 480), .StartPosition = FormStartPosition.CenterScreen}
        F.txtText.Text = Text
        If Options.FixedFont Then F.txtText.Font = New Font(FontFamily.GenericMonospace, 9)
        F.Controls.Add(F.txtText)
        F.Show()
    End Sub
End Class

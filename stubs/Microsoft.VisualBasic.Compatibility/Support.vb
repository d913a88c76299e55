' Stand-in for Microsoft.VisualBasic.Compatibility (the VB6 upgrade support library of the .NET
' Framework): the Support functions that the upgraded forms call.
Namespace VB6

    ''' <summary>
    ''' VB6 helpers; as in the library, a module, so VB6.X and VB6.Support.X both reach them.
    ''' </summary>
    Public Module Support

        ''' <summary>
        ''' VB6 Default property of a command button: the button becomes (or stops being) the one
        ''' that Enter presses on its form.
        ''' </summary>
        Public Sub SetDefault(ByVal Btn As Button, ByVal Value As Boolean)
            Dim f As Form = Btn.FindForm()
            If f Is Nothing Then Exit Sub
            If Value Then
                f.AcceptButton = Btn
            ElseIf f.AcceptButton Is Btn Then
                f.AcceptButton = Nothing
            End If
        End Sub

        ''' <summary>
        ''' VB6 List(Index): the text shown for an item.
        ''' </summary>
        Public Function GetItemString(ByVal Lst As ListBox, ByVal Index As Integer) As String
            If Index < 0 OrElse Index >= Lst.Items.Count Then Return ""
            Return Lst.GetItemText(Lst.Items(Index))
        End Function

        Public Function GetItemString(ByVal Cbo As ComboBox, ByVal Index As Integer) As String
            If Index < 0 OrElse Index >= Cbo.Items.Count Then Return ""
            Return Cbo.GetItemText(Cbo.Items(Index))
        End Function

        ''' <summary>
        ''' VB6 ItemData(Index). Nothing here gives items data (SetItemData is never called), so,
        ''' as in VB6 for an item added without data, it is 0 for an existing item.
        ''' </summary>
        Public Function GetItemData(ByVal Cbo As ComboBox, ByVal Index As Integer) As Integer
            If Index < 0 OrElse Index >= Cbo.Items.Count Then Throw New ArgumentOutOfRangeException("Index")
            Return 0
        End Function

        ''' <summary>
        ''' VB6 Format: the VB6 codes that differ from .NET are turned into .NET ones (n is the
        ''' minute; h is the 24-hour clock unless an AM/PM marker is given).
        ''' </summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            Style = Style.Replace("n", "m").Replace("N", "m")
            If Style.IndexOf("AM/PM", StringComparison.OrdinalIgnoreCase) < 0 AndAlso Style.IndexOf("A/P", StringComparison.OrdinalIgnoreCase) < 0 Then Style = Style.Replace("h", "H")
            Return Strings.Format(Expression, Style)
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * 1440 / Dpi(True)
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * 1440 / Dpi(False)
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X * Dpi(True) / 1440
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y * Dpi(False) / 1440
        End Function

        ''' <summary>
        ''' The screen's pixels per inch (1440 twips make an inch).
        ''' </summary>
        Private Function Dpi(ByVal Horizontal As Boolean) As Single
            Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                Return If(Horizontal, g.DpiX, g.DpiY)
            End Using
        End Function

    End Module

End Namespace

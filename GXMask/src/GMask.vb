Imports System.ComponentModel

''' <summary>
''' A text box whose input follows a mask ('9' and '#' take a digit, any other character is a
''' literal put in by the control), a maximum length and, with UpperLower, upper case. A text
''' breaking these rules is refused and the previous text stays; Change is raised on each change.
''' </summary>
Public Class GMask
    Inherits TextBox
    Implements ISupportInitialize

    Private mMask As String = ""
    Private mUpperLower As Boolean
    Private mPromptInclude As Boolean
    Private mText As String = ""

    Public Event Change(ByVal sender As Object, ByVal e As EventArgs)

    Public Property Mask As String
        Get
            Return mMask
        End Get
        Set(ByVal value As String)
            mMask = If(value, "")
        End Set
    End Property

    ''' <summary>
    ''' True: letters are put in upper case.
    ''' </summary>
    Public Property UpperLower As Boolean
        Get
            Return mUpperLower
        End Get
        Set(ByVal value As Boolean)
            mUpperLower = value
        End Set
    End Property

    ''' <summary>
    ''' True: Text holds the mask's literal characters; False: only the typed ones.
    ''' </summary>
    Public Property PromptInclude As Boolean
        Get
            Return mPromptInclude
        End Get
        Set(ByVal value As Boolean)
            mPromptInclude = value
        End Set
    End Property

    Public Shadows Property PasswordChar As String
        Get
            Return If(MyBase.PasswordChar = ChrW(0), "", CStr(MyBase.PasswordChar))
        End Get
        Set(ByVal value As String)
            MyBase.PasswordChar = If(String.IsNullOrEmpty(value), ChrW(0), value(0))
        End Set
    End Property

    Public Overrides Property Text As String
        Get
            If mPromptInclude Then Return MyBase.Text
            Dim Result As String = ""
            For i As Integer = 0 To MyBase.Text.Length - 1
                If i >= mMask.Length OrElse IsPlaceholder(mMask(i)) Then Result &= MyBase.Text(i)
            Next
            Return Result
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property

    Public Property GEnabled As Boolean
        Get
            Return Enabled
        End Get
        Set(ByVal value As Boolean)
            Enabled = value
        End Set
    End Property

    Public Property FontSize As Single
        Get
            Return Font.Size
        End Get
        Set(ByVal value As Single)
            Font = New Font(Font.FontFamily, value, Font.Style)
        End Set
    End Property

    Public Property FontBold As Boolean
        Get
            Return Font.Bold
        End Get
        Set(ByVal value As Boolean)
            Font = New Font(Font, If(value, Font.Style Or FontStyle.Bold, Font.Style And Not FontStyle.Bold))
        End Set
    End Property

    Private Shared Function IsPlaceholder(ByVal C As Char) As Boolean
        Return C = "9"c OrElse C = "#"c
    End Function

    ''' <summary>
    ''' The text made to follow the rules (literals put in, case), or Nothing when it cannot.
    ''' </summary>
    Private Function Conform(ByVal Value As String) As String
        If mUpperLower Then Value = Value.ToUpper
        If MaxLength > 0 AndAlso Value.Length > MaxLength Then Return Nothing
        If mMask = "" Then Return Value
        Dim Result As String = ""
        For Each C As Char In Value
            While Result.Length < mMask.Length AndAlso Not IsPlaceholder(mMask(Result.Length)) AndAlso C <> mMask(Result.Length)
                Result &= mMask(Result.Length)
            End While
            If Result.Length >= mMask.Length Then Return Nothing
            If IsPlaceholder(mMask(Result.Length)) AndAlso Not Char.IsDigit(C) Then Return Nothing
            Result &= C
        Next
        Return Result
    End Function

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        Dim Value As String = If(Conform(MyBase.Text), mText)
        If Value <> MyBase.Text Then
            Dim Position As Integer = SelectionStart + Value.Length - MyBase.Text.Length
            MyBase.Text = Value
            SelectionStart = Math.Max(0, Math.Min(Position, Value.Length))
            Exit Sub
        End If
        MyBase.OnTextChanged(e)
        If Value = mText Then Exit Sub
        mText = Value
        RaiseEvent Change(Me, EventArgs.Empty)
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class

Imports System.ComponentModel
Imports System.Globalization

''' <summary>
''' A text box for a number: digits, a minus sign in front when Negative, and as many decimals as
''' ViewFormat shows after its "." (none for ""); "." and "," both give the decimal separator.
''' A text breaking these rules is refused and the previous text stays. Without GAllowEmpty an
''' empty box becomes "0" when it is left.
''' </summary>
Public Class GNumeric
    Inherits TextBox
    Implements ISupportInitialize

    Private mViewFormat As String = ""
    Private mNegative As Boolean
    Private mAllowEmpty As Boolean = True
    Private mText As String = ""

    Public Class ChangeEventArgs
        Inherits EventArgs
    End Class

    Public Event Change(ByVal sender As Object, ByVal e As ChangeEventArgs)

    Public Property ViewFormat As String
        Get
            Return mViewFormat
        End Get
        Set(ByVal value As String)
            mViewFormat = If(value, "")
        End Set
    End Property

    Public Property Negative As Boolean
        Get
            Return mNegative
        End Get
        Set(ByVal value As Boolean)
            mNegative = value
        End Set
    End Property

    Public Property GAllowEmpty As Boolean
        Get
            Return mAllowEmpty
        End Get
        Set(ByVal value As Boolean)
            mAllowEmpty = value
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

    ''' <summary>
    ''' The text with the current decimal separator, or Nothing when it is not a number allowed here.
    ''' </summary>
    Private Function Conform(ByVal Value As String) As String
        Dim Separator As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim Point As Integer = mViewFormat.IndexOf("."c)
        Dim Decimals As Integer = If(Point < 0, 0, mViewFormat.Substring(Point + 1).Count(Function(C) C = "0"c OrElse C = "#"c))
        Value = Value.Replace(".", Separator).Replace(",", Separator)
        Dim Parts() As String = If(mNegative AndAlso Value.StartsWith("-"), Value.Substring(1), Value).Split(New String() {Separator}, StringSplitOptions.None)
        If Parts.Length > 2 OrElse (Parts.Length = 2 AndAlso (Decimals = 0 OrElse Parts(1).Length > Decimals)) Then Return Nothing
        If Not String.Join("", Parts).All(Function(C) Char.IsDigit(C)) Then Return Nothing
        Return Value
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
        RaiseEvent Change(Me, New ChangeEventArgs)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        If Not mAllowEmpty AndAlso MyBase.Text = "" Then MyBase.Text = "0"
        MyBase.OnLeave(e)
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class

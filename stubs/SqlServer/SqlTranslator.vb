' Stands in for SQL Server's T-SQL dialect: rewrites the T-SQL that the suite sends into SQLite SQL,
' with the T-SQL functions SQLite lacks registered as SQLite functions.
Imports System.Text.RegularExpressions

''' <summary>
''' Rewrites T-SQL for SQLite: SELECT [DISTINCT] TOP n -> LIMIT n, + on strings -> ||, Left( -> LEFT_STR(,
''' ISNULL( -> IFNULL(, parenthesised members of a UNION unwrapped. LEN and GETDATE are registered
''' functions. What it cannot translate raises a NotSupportedException.
''' </summary>
Friend Module SqlTranslator

    Private ReadOnly mToken As New Regex("\s*('(?:[^']|'')*'|\[(?:[^\]]|\]\])*\]|""[^""]*""|@@?\w+|\d+(?:\.\d+)?|\w+|--[^\n]*|<>|<=|>=|!=|\|\||\S)")
    Private ReadOnly mRefused As String() = {"CONVERT", "DATEADD", "DATEDIFF", "DATEPART", "CHARINDEX", "RIGHT", "SPACE", "STR", "REPLICATE", "SCOPE_IDENTITY", "IDENTITY", "NEWID"}
    Private ReadOnly mStringFunctions As String() = {"RTRIM", "LTRIM", "LEFT_STR", "SUBSTRING", "UPPER", "LOWER", "REPLACE"}
    Private ReadOnly mTextTypes As String() = {"CHAR", "VARCHAR", "NCHAR", "NVARCHAR", "TEXT"}

    Public Function Translate(sql As String, connection As SqliteConnection) As String
        Dim t As List(Of String) = (From m As Match In mToken.Matches(sql) Select m.Value).ToList()
        Dim textColumns As Dictionary(Of String, Boolean) = Nothing
        Dim i As Integer
        For i = 0 To t.Count - 1
            If W(t, i) = "NOLOCK" OrElse W(t, i) = "@@IDENTITY" OrElse (W(t, i) = "N" AndAlso i + 1 < t.Count AndAlso t(i + 1).StartsWith("'")) OrElse
               (mRefused.Contains(W(t, i)) AndAlso W(t, i + 1) = "(") Then Refuse(W(t, i), sql)
            If W(t, i + 1) <> "(" Then Continue For
            If W(t, i) = "LEFT" Then SetWord(t, i, "LEFT_STR")
            If W(t, i) = "ISNULL" Then SetWord(t, i, "IFNULL")
        Next
        ' SELECT [DISTINCT] TOP n ... -> SELECT [DISTINCT] ... LIMIT n, at the end of that SELECT.
        i = 0
        Do While i < t.Count
            Dim j As Integer = If(W(t, i + 1) = "DISTINCT", i + 2, i + 1)
            If W(t, i) = "SELECT" AndAlso W(t, j) = "TOP" Then
                Dim n As Integer
                If Not Integer.TryParse(W(t, j + 1), n) Then Refuse("TOP " & W(t, j + 1), sql)
                t.RemoveRange(j, 2)
                Dim depth As Integer = 0
                Do While j < t.Count
                    If W(t, j) = "(" Then depth += 1
                    If W(t, j) = ")" Then depth -= 1
                    If depth < 0 OrElse (depth = 0 AndAlso W(t, j) = ";") Then Exit Do
                    If depth = 0 AndAlso W(t, j) = "UNION" Then Refuse("TOP in a UNION", sql)
                    j += 1
                Loop
                t.Insert(j, " LIMIT " & n)
            End If
            i += 1
        Loop
        ' (SELECT ...) UNION (SELECT ...), also after CREATE VIEW ... AS: SQLite takes no parentheses there.
        For i = t.Count - 1 To 0 Step -1
            If W(t, i) = "(" AndAlso W(t, i + 1) = "SELECT" AndAlso (i = 0 OrElse {"AS", "UNION", "ALL"}.Contains(W(t, i - 1))) Then
                t(Closing(t, i, 1)) = " "
                t(i) = " "
            End If
        Next
        ' + between strings -> ||, decided by its operands.
        For i = 1 To t.Count - 2
            If W(t, i) <> "+" Then Continue For
            Dim left As Integer = Operand(t, i - 1, -1, connection, textColumns)
            Dim right As Integer = Operand(t, i + 1, 1, connection, textColumns)
            If left = 1 OrElse right = 1 Then
                SetWord(t, i, "||")
            ElseIf left < 0 OrElse right < 0 Then
                Refuse("+ on " & W(t, If(left < 0, i - 1, i + 1)) & " (type unknown)", sql)
            End If
        Next
        Return String.Concat(t)
    End Function

    ''' <summary>
    ''' Kind of the operand of a + that ends (dir -1) or starts (dir 1) at token k: 1 string, 0 number,
    ''' -1 a column of no known type.
    ''' </summary>
    Private Function Operand(t As List(Of String), k As Integer, dir As Integer, connection As SqliteConnection,
                             ByRef textColumns As Dictionary(Of String, Boolean)) As Integer
        Dim tok As String = W(t, k)
        Dim open As Integer = -1, close As Integer = -1
        If tok = ")" Then
            close = k : open = Closing(t, k, -1)
        ElseIf tok = "(" Then
            open = k : close = Closing(t, k, 1)
        ElseIf W(t, k + 1) = "(" AndAlso dir = 1 Then
            open = k + 1 : close = Closing(t, k + 1, 1)
        End If
        If open >= 0 Then
            Dim name As String = W(t, open - 1)
            Dim inside As List(Of String) = t.GetRange(open + 1, close - open - 1).Select(Function(x) x.Trim().ToUpperInvariant()).ToList()
            If mStringFunctions.Contains(name) Then Return 1
            If name = "CAST" Then Return If(mTextTypes.Contains(inside(inside.LastIndexOf("AS") + 1)), 1, 0)
            Return If(inside.Contains("||") OrElse (inside.Count = 1 AndAlso inside(0).StartsWith("'")), 1, 0)
        End If
        If tok.StartsWith("'") Then Return 1
        If tok = "" OrElse tok = "NULL" OrElse tok.StartsWith("@") OrElse Char.IsDigit(tok(0)) Then Return 0
        If dir = 1 Then
            Do While W(t, k + 1) = "."
                k += 2
            Loop
        End If
        Dim column As String = t(k).Trim().Trim("["c, "]"c, """"c)
        If textColumns Is Nothing Then textColumns = ColumnTypes(connection)
        If Not textColumns.ContainsKey(column) Then Return -1
        Return If(textColumns(column), 1, 0)
    End Function

    ''' <summary>
    ''' Columns of the database's tables: True where any table declares the name as text.
    ''' </summary>
    Private Function ColumnTypes(connection As SqliteConnection) As Dictionary(Of String, Boolean)
        Dim d As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)
        Using c As New SqliteCommand("SELECT p.name, UPPER(p.type) FROM sqlite_master AS m, pragma_table_info(m.name) AS p WHERE m.type='table' AND p.type<>''", connection),
              r As SqliteDataReader = c.ExecuteReader()
            Do While r.Read()
                Dim isText As Boolean = r.GetString(1).Contains("CHAR") OrElse r.GetString(1).Contains("TEXT") OrElse r.GetString(1).Contains("CLOB")
                d(r.GetString(0)) = isText OrElse (d.ContainsKey(r.GetString(0)) AndAlso d(r.GetString(0)))
            Loop
        End Using
        Return d
    End Function

    ''' <summary>
    ''' Index of the parenthesis matching the one at k, looking in direction dir.
    ''' </summary>
    Private Function Closing(t As List(Of String), k As Integer, dir As Integer) As Integer
        Dim depth As Integer = 0
        Do
            If W(t, k) = "(" Then depth += dir
            If W(t, k) = ")" Then depth -= dir
            If depth = 0 Then Return k
            k += dir
            If k < 0 OrElse k >= t.Count Then Throw New NotSupportedException("SqlServer stand-in: unbalanced parentheses")
        Loop
    End Function

    ''' <summary>
    ''' Token i without its leading spaces, upper case ("" out of range).
    ''' </summary>
    Private Function W(t As List(Of String), i As Integer) As String
        Return If(i >= 0 AndAlso i < t.Count, t(i).Trim().ToUpperInvariant(), "")
    End Function

    Private Sub SetWord(t As List(Of String), i As Integer, word As String)
        t(i) = t(i).Substring(0, t(i).Length - t(i).TrimStart().Length) & word
    End Sub

    Private Sub Refuse(what As String, sql As String)
        Throw New NotSupportedException("SqlServer stand-in cannot translate " & what & ": " & sql)
    End Sub
End Module

''' <summary>
''' T-SQL LEFT(s, n); LEFT is a keyword in SQLite.
''' </summary>
<SqliteFunction(Name:="LEFT_STR", Arguments:=2, FuncType:=FunctionType.Scalar)>
Friend Class LeftStrFunction
    Inherits SqliteFunction

    Public Overrides Function Invoke(args As Object()) As Object
        If IsDBNull(args(0)) OrElse IsDBNull(args(1)) Then Return DBNull.Value
        Return Left(CStr(args(0)), Math.Max(0, CInt(args(1))))
    End Function
End Class

''' <summary>
''' T-SQL LEN(s): length without trailing spaces.
''' </summary>
<SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class LenFunction
    Inherits SqliteFunction

    Public Overrides Function Invoke(args As Object()) As Object
        If IsDBNull(args(0)) Then Return DBNull.Value
        Return CStr(args(0)).TrimEnd(" "c).Length
    End Function
End Class

''' <summary>
''' T-SQL GETDATE(): the local date and time as 'yyyy-MM-dd HH:mm:ss'.
''' </summary>
<SqliteFunction(Name:="GETDATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
Friend Class GetDateFunction
    Inherits SqliteFunction

    Public Overrides Function Invoke(args As Object()) As Object
        Return Now.ToString("yyyy-MM-dd HH:mm:ss")
    End Function
End Class

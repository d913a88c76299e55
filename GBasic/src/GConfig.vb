''' <summary>
''' An ini file: [Section] then Key=Value lines; names are compared without case. The file is
''' read at each call and written back in its own encoding.
''' </summary>
Public Class GConfig
    ''' <summary>
    ''' Backslashes are already turned into the system separator here. This stays empty until Init
    ''' is called, and every read and write uses it.
    ''' </summary>
    Private mFileName As String = ""

    Public Sub Init(ByVal FileName As String)
        mFileName = FileName.Replace("\"c, IO.Path.DirectorySeparatorChar)
    End Sub

    ''' <summary>
    ''' Value takes the entry, or Default with False when the file, section or key is missing.
    ''' </summary>
    Public Function ReadString(ByVal Section As String, ByVal Key As String, ByVal [Default] As String, ByRef Value As String, Optional ByVal ShowError As Boolean = True) As Boolean
        ' The file is read again at each call, so edits made by others are seen. The encoding
        ' found is not needed for reading.
        Dim Lines As List(Of String) = ReadLines(Nothing)
        ' The section end is not needed when reading, so the -1 passed in is simply overwritten.
        Dim Index As Integer = FindKey(Lines, Section, Key, -1)
        If Index < 0 Then
            Value = [Default]
            Return False
        End If
        ' Everything after the first = is the value, trimmed. The line Path = a=b gives a=b.
        Value = Lines(Index).Substring(Lines(Index).IndexOf("="c) + 1).Trim
        Return True
    End Function

    Public Function ReadInteger(ByVal Section As String, ByVal Key As String, ByVal [Default] As Integer, ByRef Value As Integer) As Boolean
        Dim Text As String = ""
        Value = [Default]
        ' This returns False when the key is missing or its text is not a whole number. A missing
        ' key leaves Value at Default.
        Return ReadString(Section, Key, "", Text) AndAlso Integer.TryParse(Text, Value)
    End Function

    Public Function ReadBoolean(ByVal Section As String, ByVal Key As String, ByVal [Default] As Boolean, ByRef Value As Boolean) As Boolean
        Dim Text As String = ""
        Value = [Default]
        If Not ReadString(Section, Key, "", Text) Then Return False
        ' When the key is present, "1" or "true" in any case is True, and any other text, even "",
        ' is False. The call still returns True because the key exists.
        Value = Text = "1" OrElse Text.ToLower = "true"
        Return True
    End Function

    ''' <summary>
    ''' The keys of Section, in file order (none when the file or section is missing).
    ''' </summary>
    Public Function ReadKeys(ByVal Section As String) As List(Of String)
        Dim Keys As New List(Of String)
        Dim InSection As Boolean
        For Each Line As String In ReadLines(Nothing)
            Line = Line.Trim
            If Line.StartsWith("[") Then
                ' Headers are matched without case, so [MAIN] matches Main. Keys above the first
                ' header belong to no section.
                InSection = String.Equals(Line.Trim("["c, "]"c), Section, StringComparison.OrdinalIgnoreCase)
            ElseIf InSection AndAlso Line.Contains("=") Then
                Keys.Add(Line.Substring(0, Line.IndexOf("="c)).Trim)
            End If
        Next
        Return Keys
    End Function

    Public Function WriteString(ByVal Section As String, ByVal Key As String, ByVal Value As String) As Boolean
        Dim Encoding As Text.Encoding = Nothing
        Dim Lines As List(Of String) = ReadLines(Encoding)
        Dim SectionEnd As Integer
        Dim Index As Integer = FindKey(Lines, Section, Key, SectionEnd)
        If Index >= 0 Then
            ' The whole line is rewritten as Key=Value, with the key spelled as given and any
            ' spacing around = removed.
            Lines(Index) = Key & "=" & Value
        ElseIf SectionEnd >= 0 Then
            ' The new key goes right after the section's last entry. In a section without entries
            ' it goes right below the header.
            Lines.Insert(SectionEnd, Key & "=" & Value)
        Else
            ' A missing section is added at the end of the file, together with its key.
            Lines.Add("[" & Section & "]")
            Lines.Add(Key & "=" & Value)
        End If
        Try
            ' The lines are written in the encoding found when reading: the file's own BOM
            ' encoding, or UTF-8 without a BOM for a file that is new or has no BOM.
            IO.File.WriteAllLines(mFileName, Lines, Encoding)
            Return True
        Catch ex As Exception
            GBGlobal.GB.Error.InitWithString("Cannot write the configuration file", GDeclaration.EErrorLevel.ELError, "GConfig", "WriteString", mFileName, ex.Message)
            Return False
        End Try
    End Function

    Public Function WriteBoolean(ByVal Section As String, ByVal Key As String, ByVal Value As Boolean) As Boolean
        Return WriteString(Section, Key, If(Value, "1", "0"))
    End Function

    Private Function ReadLines(ByRef Encoding As Text.Encoding) As List(Of String)
        ' This is the encoding used when the file has no byte order mark. When one is present, the
        ' reader switches to the encoding it names.
        Encoding = New Text.UTF8Encoding(False)
        If Not IO.File.Exists(mFileName) Then Return New List(Of String)
        Using Reader As New IO.StreamReader(mFileName, Encoding, True)
            ' CR characters are removed and the text is split on LF, so files with CRLF and with
            ' LF line ends are read alike.
            Dim Lines As New List(Of String)(Reader.ReadToEnd.Replace(vbCr, "").Split(ChrW(10)))
            ' The encoding is taken after ReadToEnd, because the reader detects a byte order mark
            ' only once reading has started.
            Encoding = Reader.CurrentEncoding
            Return Lines
        End Using
    End Function

    ''' <summary>
    ''' The line of Key in Section, or -1; SectionEnd is the line after the section's last entry,
    ''' or -1 when the section is missing.
    ''' </summary>
    Private Function FindKey(ByVal Lines As List(Of String), ByVal Section As String, ByVal Key As String, ByRef SectionEnd As Integer) As Integer
        Dim InSection As Boolean
        SectionEnd = -1
        For i As Integer = 0 To Lines.Count - 1
            Dim Line As String = Lines(i).Trim
            If Line.StartsWith("[") Then
                InSection = String.Equals(Line.Trim("["c, "]"c), Section, StringComparison.OrdinalIgnoreCase)
            ElseIf InSection AndAlso Line.Contains("=") Then
                ' SectionEnd follows the last key line seen. For the lines [A], x=1, a blank line
                ' and [B], SectionEnd is 2, so a new key goes before the blank line.
                SectionEnd = i + 1
                ' The first matching key wins, so a duplicate further down the section is never
                ' read or replaced.
                If String.Equals(Line.Substring(0, Line.IndexOf("="c)).Trim, Key, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
            ' On the header line itself SectionEnd becomes the line below the header. This is why
            ' a section with no entries takes a new key right under its header.
            If InSection AndAlso SectionEnd < 0 Then SectionEnd = i + 1
        Next
        Return -1
    End Function
End Class

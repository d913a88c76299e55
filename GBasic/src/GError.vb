''' <summary>
''' The last error of a library: its message, level, where it happened and the system text.
''' </summary>
Public Class GError
    Public Number As Integer
    ''' <summary>
    ''' Fill rebuilds this from the number and text of each error, and Description reads it.
    ''' </summary>
    Public message As New GMessage
    Public Level As GDeclaration.EErrorLevel
    Public [Class] As String = ""
    Public Method As String = ""
    Public Info As String = ""
    Public System As String = ""

    Public ReadOnly Property Description As String
        Get
            Return message.Message
        End Get
    End Property

    ''' <summary>
    ''' Takes the message Group/Number from the message database MMessage.
    ''' </summary>
    Public Sub Init(ByVal MMessage As GMMessage, ByVal Group As Integer, ByVal Number As Integer, ByVal Level As GDeclaration.EErrorLevel, ByVal ClassName As String, ByVal Method As String, Optional ByVal Info As String = "")
        Dim Text As String = ""
        ' Without a message database the text stays empty, but Number, Level and the place are
        ' still kept.
        If MMessage IsNot Nothing Then Text = MMessage.FindMessage(Group, Number)
        Fill(Text, Level, ClassName, Method, Info, "", Number)
    End Sub

    Public Sub InitWithString(ByVal Text As String, ByVal Level As GDeclaration.EErrorLevel, ByVal ClassName As String, ByVal Method As String, Optional ByVal Info As String = "", Optional ByVal SystemText As String = "", Optional ByVal Number As Integer = 0, Optional ByVal Unused As String = "")
        ' Fill replaces every field, so nothing from an earlier error remains.
        Fill(Text, Level, ClassName, Method, Info, SystemText, Number)
    End Sub

    ''' <summary>
    ''' Same as InitWithString, and the error is written to the trace.
    ''' </summary>
    Public Sub InitWithStringAndLog(ByVal TraceLevel As Object, ByVal Text As String, ByVal ClassName As String, ByVal Method As String, Optional ByVal Info As String = "", Optional ByVal SystemText As String = "")
        ' The level is always ELError here. TraceLevel is converted to text and used as the trace
        ' category.
        Fill(Text, GDeclaration.EErrorLevel.ELError, ClassName, Method, Info, SystemText, 0)
        Trace.WriteLine(ToString(), CStr(TraceLevel))
    End Sub

    Private Sub Fill(ByVal Text As String, ByVal Level As GDeclaration.EErrorLevel, ByVal ClassName As String, ByVal Method As String, ByVal Info As String, ByVal SystemText As String, ByVal Number As Integer)
        Me.message = New GMessage(Number, Text)
        Me.Number = Number
        Me.Level = Level
        Me.Class = ClassName
        Me.Method = Method
        Me.Info = Info
        Me.System = SystemText
    End Sub

    Public Overrides Function ToString() As String
        ' Trim only removes spaces at the ends. "No dongle found" with Info 12 and no system text
        ' gives "No dongle found 12 (GDongle.CheckDongleMsgBox)".
        Return Trim(message.Message & " " & Info & " " & System) & " (" & [Class] & "." & Method & ")"
    End Function
End Class

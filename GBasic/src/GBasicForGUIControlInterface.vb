' Added for GUIControlInterface (004): the status texts of its lists fill "%nb%" and "%all%" in
' place; its credit and ticket windows test numbers for NULL.

Partial Public Class GBString
    ''' <summary>
    ''' Replaces every Find in the value by Replacement; a NULL value stays NULL.
    ''' </summary>
    Public Sub Replace(ByVal Find As String, ByVal Replacement As String)
        If Not IsNull Then Value = CStr(mValue).Replace(Find, Replacement)
    End Sub
End Class

Partial Public Class GBDouble
    Public ReadOnly Property DoubleIsNull As Boolean
        Get
            Return IsNull
        End Get
    End Property
End Class

Partial Public Class GBLong
    Public ReadOnly Property LongIsNull As Boolean
        Get
            Return IsNull
        End Get
    End Property
End Class

''' <summary>
''' The client fields that must be filled, kept by GCConfig as one integer (Config.MandatoryFields)
''' with one bit per EMandatoryField.
''' </summary>
Public Class GMandatoryFields
    Private mFields As EMandatoryField

    Public Sub New(ByVal Value As Integer)
        mFields = CType(Value, EMandatoryField)
    End Sub

    Default Public Property Item(ByVal Field As EMandatoryField) As Boolean
        Get
            Return (mFields And Field) = Field
        End Get
        Set(ByVal Value As Boolean)
            If Value Then mFields = mFields Or Field Else mFields = mFields And Not Field
        End Set
    End Property

    ''' <summary>
    ''' The integer that GCConfig saves.
    ''' </summary>
    Public Function ToInteger() As Integer
        Return CInt(mFields)
    End Function
End Class

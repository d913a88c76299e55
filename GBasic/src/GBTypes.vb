Imports System.Globalization

''' <summary>
''' A value that may be NULL, as a database column holds it: Value is DBNull.Value when NULL
''' (a number's is 0, as its callers convert it; IsNull tells, and SQL gets NULL).
''' </summary>
Public MustInherit Class GBValue
    Implements IConvertible, IFormattable
    Protected mValue As Object = DBNull.Value

    ''' <summary>
    ''' The getter returns NullValue for a NULL, so a NULL GBInteger reads 0 while IsNull stays
    ''' True. The setter stores NULL for Nothing and DBNull. Any other value goes through the
    ''' subclass's Convert, which can throw on text it cannot read.
    ''' </summary>
    Public Overridable Property Value As Object
        Get
            If IsNull Then Return NullValue
            Return mValue
        End Get
        Set(ByVal V As Object)
            ' Another GBValue is unwrapped to its raw mValue rather than its Value. A NULL
            ' GBInteger copied into a GBLong therefore stays NULL instead of becoming 0.
            If TypeOf V Is GBValue Then V = CType(V, GBValue).mValue
            If V Is Nothing OrElse IsDBNull(V) Then mValue = DBNull.Value Else mValue = Convert(V)
        End Set
    End Property

    Public ReadOnly Property IsNull As Boolean
        Get
            Return IsDBNull(mValue)
        End Get
    End Property

    Public Sub SetNull()
        mValue = DBNull.Value
    End Sub

    ''' <summary>
    ''' The base type reports NULL as DBNull.Value. GBInteger, GBLong and GBDouble override this to
    ''' give a zero of their own type.
    ''' </summary>
    Protected Overridable ReadOnly Property NullValue As Object
        Get
            Return DBNull.Value
        End Get
    End Property

    ''' <summary>
    ''' Reads a column value as the database returns it.
    ''' </summary>
    Public Sub SQLToVB(ByVal SQLValue As Object)
        ' This goes through the Value setter, so a DBNull column becomes NULL and any other value
        ' is converted by the subclass.
        Value = SQLValue
    End Sub

    Public Sub SQLToVB(ByVal Column As GMDBColumn)
        Value = Column.Value
    End Sub

    ''' <summary>
    ''' This is called only for values that are neither Nothing nor DBNull. It must return the
    ''' subclass's own type, because VBtoSQL and the IConvertible members cast mValue directly.
    ''' </summary>
    Protected MustOverride Function Convert(ByVal V As Object) As Object

    ''' <summary>
    ''' The value as SQL text: NULL, or its literal.
    ''' </summary>
    Public Overridable Function VBtoSQL(Optional ByVal BaseType As GDeclaration.EDBDriverType = GDeclaration.EDBDriverType.DBTNative) As String
        If IsNull Then Return "NULL"
        ' The invariant culture keeps SQL numbers independent of the machine. A GBDouble of 1.5
        ' writes 1.5, never 1,5. GBString, GBBoolean and GBDate override this to add quotes or
        ' their own format.
        Return CType(mValue, IConvertible).ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' An equality test to append to a column name: =value, or IS NULL.
    ''' </summary>
    Public Function VBtoSQLEgal(Optional ByVal BaseType As GDeclaration.EDBDriverType = GDeclaration.EDBDriverType.DBTNative) As String
        ' This is appended after a column name, so a GBInteger of 5 gives "=5". NULL gives " IS
        ' NULL", because a comparison with NULL is never true in SQL.
        If IsNull Then Return " IS NULL"
        Return "=" & VBtoSQL(BaseType)
    End Function

    Public Function VBtoSQLDiff(Optional ByVal BaseType As GDeclaration.EDBDriverType = GDeclaration.EDBDriverType.DBTNative) As String
        ' This mirrors VBtoSQLEgal: a NULL gives " IS NOT NULL", and a value of 5 gives "<>5".
        If IsNull Then Return " IS NOT NULL"
        Return "<>" & VBtoSQL(BaseType)
    End Function

    Public Overrides Function ToString() As String
        ' NULL gives the empty text even for number types, whose Value would read 0.
        If IsNull Then Return ""
        Return CStr(mValue)
    End Function

#Region "IConvertible, IFormattable: Visual Basic's conversions and Format take the value held"
    Private Function ToStringWithFormat(ByVal Format As String, ByVal Provider As IFormatProvider) As String Implements IFormattable.ToString
        ' Format and similar calls act on the held value. A GBDouble of 2.5 formatted with "0.00"
        ' gives 2.50 under an invariant provider.
        If TypeOf mValue Is IFormattable Then Return CType(mValue, IFormattable).ToString(Format, Provider)
        Return Held.ToString(Provider)
    End Function

    Private ReadOnly Property Held As IConvertible
        Get
            ' Every type produced by the Convert overrides (String, Boolean, Integer, Long,
            ' Double, Date) implements IConvertible, and so does DBNull.
            Return CType(mValue, IConvertible)
        End Get
    End Property

    Private Function GetTypeCodeOfValue() As TypeCode Implements IConvertible.GetTypeCode
        ' This reports the held type, for example Int32 for a GBInteger of 5 and DBNull while the
        ' value is NULL.
        Return Held.GetTypeCode
    End Function

    Private Function ToBooleanOfValue(ByVal Provider As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
        ' This and the conversions below forward to the held value with the caller's provider.
        ' Their rules, and the exceptions they throw, are those of the held type.
        Return Held.ToBoolean(Provider)
    End Function

    Private Function ToByteOfValue(ByVal Provider As IFormatProvider) As Byte Implements IConvertible.ToByte
        Return Held.ToByte(Provider)
    End Function

    Private Function ToCharOfValue(ByVal Provider As IFormatProvider) As Char Implements IConvertible.ToChar
        Return Held.ToChar(Provider)
    End Function

    Private Function ToDateTimeOfValue(ByVal Provider As IFormatProvider) As Date Implements IConvertible.ToDateTime
        Return Held.ToDateTime(Provider)
    End Function

    Private Function ToDecimalOfValue(ByVal Provider As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
        Return Held.ToDecimal(Provider)
    End Function

    Private Function ToDoubleOfValue(ByVal Provider As IFormatProvider) As Double Implements IConvertible.ToDouble
        Return Held.ToDouble(Provider)
    End Function

    Private Function ToInt16OfValue(ByVal Provider As IFormatProvider) As Short Implements IConvertible.ToInt16
        Return Held.ToInt16(Provider)
    End Function

    Private Function ToInt32OfValue(ByVal Provider As IFormatProvider) As Integer Implements IConvertible.ToInt32
        Return Held.ToInt32(Provider)
    End Function

    Private Function ToInt64OfValue(ByVal Provider As IFormatProvider) As Long Implements IConvertible.ToInt64
        Return Held.ToInt64(Provider)
    End Function

    Private Function ToSByteOfValue(ByVal Provider As IFormatProvider) As SByte Implements IConvertible.ToSByte
        Return Held.ToSByte(Provider)
    End Function

    Private Function ToSingleOfValue(ByVal Provider As IFormatProvider) As Single Implements IConvertible.ToSingle
        Return Held.ToSingle(Provider)
    End Function

    Private Function ToStringOfValue(ByVal Provider As IFormatProvider) As String Implements IConvertible.ToString
        Return Held.ToString(Provider)
    End Function

    Private Function ToTypeOfValue(ByVal ConversionType As Type, ByVal Provider As IFormatProvider) As Object Implements IConvertible.ToType
        Return Held.ToType(ConversionType, Provider)
    End Function

    Private Function ToUInt16OfValue(ByVal Provider As IFormatProvider) As UShort Implements IConvertible.ToUInt16
        Return Held.ToUInt16(Provider)
    End Function

    Private Function ToUInt32OfValue(ByVal Provider As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
        Return Held.ToUInt32(Provider)
    End Function

    Private Function ToUInt64OfValue(ByVal Provider As IFormatProvider) As ULong Implements IConvertible.ToUInt64
        Return Held.ToUInt64(Provider)
    End Function
#End Region
End Class

''' <summary>
''' A text value. Convert uses CStr, so a number 5 assigned to it is held as "5".
''' </summary>
Public Class GBString
    Inherits GBValue

    Public Sub New()
    End Sub

    Public Sub New(ByVal V As Object)
        Value = V
    End Sub

    Protected Overrides Function Convert(ByVal V As Object) As Object
        Return CStr(V)
    End Function

    Public Overrides Function VBtoSQL(Optional ByVal BaseType As GDeclaration.EDBDriverType = GDeclaration.EDBDriverType.DBTNative) As String
        If IsNull Then Return "NULL"
        ' Quotes inside the text are doubled, so O'Neil is written 'O''Neil'.
        Return "'" & CStr(mValue).Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Reads a text column; NULL is read as the empty text, as the callers test it (Value = "").
    ''' </summary>
    Public Overloads Sub SQLToVB(ByVal Column As GMDBColumn)
        ' A NULL column becomes the empty text, so IsNull is False after this call. The base
        ' SQLToVB(Object) still keeps NULL as NULL.
        Value = If(IsDBNull(Column.Value), "", Column.Value)
    End Sub

    ''' <summary>
    ''' Replaces every Find in the value by Replacement; a NULL value stays NULL.
    ''' </summary>
    Public Sub Replace(ByVal Find As String, ByVal Replacement As String)
        ' The new text passes through the Value setter, just as any assigned value does.
        If Not IsNull Then Value = CStr(mValue).Replace(Find, Replacement)
    End Sub

    Public Overloads Shared Function VBtoSQLEgal(ByVal V As String) As String
        ' Nothing makes the new GBString NULL and gives " IS NULL". The text x gives ='x'.
        Return New GBString(V).VBtoSQLEgal()
    End Function

    Public Shared Function ConvertFromSQL(ByVal SQLValue As Object) As String
        ' Row fields are read through this, so both a missing field value and DBNull come back as
        ' "".
        If SQLValue Is Nothing OrElse IsDBNull(SQLValue) Then Return ""
        Return CStr(SQLValue)
    End Function

    ''' <summary>
    ''' The value as a quoted LIKE pattern: * and ? become % and _; AddPercent appends %.
    ''' </summary>
    Public Function TranslateLikeCriteria(ByVal AddPercent As Boolean) As String
        ' A NULL value is taken as "", giving '' or, with AddPercent, '%'.
        Return TranslateLikeCriteria(ToString(), AddPercent)
    End Function

    Public Shared Function TranslateLikeCriteria(ByVal Criteria As String, ByVal AddPercent As Boolean) As String
        ' Quotes are doubled first, and then * and ? become % and _. With AddPercent, AB*? gives
        ' 'AB%_%'.
        Dim Pattern As String = Criteria.Replace("'", "''").Replace("*", "%").Replace("?", "_")
        ' No second % is added, so AB* with AddPercent gives 'AB%'.
        If AddPercent AndAlso Not Pattern.EndsWith("%") Then Pattern &= "%"
        Return "'" & Pattern & "'"
    End Function
End Class

Public Class GBBoolean
    Inherits GBValue

    Public Sub New()
    End Sub

    Public Sub New(ByVal V As Object)
        Value = V
    End Sub

    Protected Overrides Function Convert(ByVal V As Object) As Object
        ' The text "1" or "true", in any case, is True. Any other text, such as "yes" or "0", is
        ' False. Values that are not text go through CBool, so a nonzero number is True.
        If TypeOf V Is String Then Return CStr(V) = "1" OrElse CStr(V).ToLower = "true"
        Return CBool(V)
    End Function

    Public Overloads Sub SQLToVB(ByVal Column As GMDBColumn, ByVal BaseType As GDeclaration.EDBDriverType)
        ' The column goes through the Value setter, so a NULL column stays NULL and "1" or "true"
        ' text becomes True.
        Value = Column.Value
    End Sub

    Public Overrides Function VBtoSQL(Optional ByVal BaseType As GDeclaration.EDBDriverType = GDeclaration.EDBDriverType.DBTNative) As String
        If IsNull Then Return "NULL"
        Return If(CBool(mValue), "1", "0")
    End Function
End Class

Public Class GBInteger
    Inherits GBValue

    Public Sub New()
    End Sub

    Public Sub New(ByVal V As Object)
        Value = V
    End Sub

    Protected Overrides Function Convert(ByVal V As Object) As Object
        ' CInt rounds half to even, so 2.5 is stored as 2 and 3.5 as 4. A value outside the
        ' Integer range throws.
        Return CInt(V)
    End Function

    Protected Overrides ReadOnly Property NullValue As Object
        Get
            ' Value reads 0 for a NULL, but VBtoSQL still writes NULL and ToString gives "".
            Return 0
        End Get
    End Property
End Class

Public Class GBLong
    Inherits GBValue

    Public Sub New()
    End Sub

    Public Sub New(ByVal V As Object)
        Value = V
    End Sub

    Protected Overrides Function Convert(ByVal V As Object) As Object
        ' CLng rounds half to even, like CInt, and throws outside the Long range.
        Return CLng(V)
    End Function

    Protected Overrides ReadOnly Property NullValue As Object
        Get
            Return 0L
        End Get
    End Property

    Public ReadOnly Property LongIsNull As Boolean
        Get
            Return IsNull
        End Get
    End Property
End Class

Public Class GBDouble
    Inherits GBValue

    Public Sub New()
    End Sub

    Public Sub New(ByVal V As Object)
        Value = V
    End Sub

    Protected Overrides Function Convert(ByVal V As Object) As Object
        ' Text is parsed with the invariant culture whatever the machine's settings, so "1.5" is
        ' 1.5.
        If TypeOf V Is String Then Return Double.Parse(CStr(V), CultureInfo.InvariantCulture)
        Return CDbl(V)
    End Function

    Protected Overrides ReadOnly Property NullValue As Object
        Get
            Return 0.0
        End Get
    End Property

    Public ReadOnly Property DoubleIsNull As Boolean
        Get
            Return IsNull
        End Get
    End Property
End Class

''' <summary>
''' A date and time; in SQL it is written 'yyyy-MM-dd HH:mm:ss'.
''' </summary>
Public Class GBDate
    Inherits GBValue

    ''' <summary>
    ''' The format uses 24-hour time and is applied with the invariant culture, so the separators
    ''' never depend on the machine.
    ''' </summary>
    Private Const SQLFormat As String = "yyyy-MM-dd HH:mm:ss"

    Public Sub New()
    End Sub

    Public Sub New(ByVal V As Object)
        Value = V
    End Sub

    Protected Overrides Function Convert(ByVal V As Object) As Object
        ' Text is parsed with the invariant culture, so the result does not depend on the
        ' machine's date order.
        If TypeOf V Is String Then Return Date.Parse(CStr(V), CultureInfo.InvariantCulture)
        Return CDate(V)
    End Function

    Public ReadOnly Property DateIsNull As Boolean
        Get
            Return IsNull
        End Get
    End Property

    Public Sub SetDateTimeNull()
        SetNull()
    End Sub

    Public Function DateTimeVBtoSQL(ByVal BaseType As GDeclaration.EDBDriverType) As String
        ' A NULL gives the bare word NULL. Otherwise the date and time are written in quotes.
        If IsNull Then Return "NULL"
        Return DateTimeVBtoSQL(CDate(mValue), BaseType)
    End Function

    Public Function DateVBtoSQL(ByVal BaseType As GDeclaration.EDBDriverType) As String
        ' A NULL gives the bare word NULL. Otherwise the time is dropped and 00:00:00 is written.
        If IsNull Then Return "NULL"
        Return DateVBtoSQL(CDate(mValue), BaseType)
    End Function

    Public Shared Function DateTimeVBtoSQL(ByVal D As Date, ByVal BaseType As GDeclaration.EDBDriverType) As String
        ' BaseType does not change the text; every driver gets the same quoted format.
        Return "'" & D.ToString(SQLFormat, CultureInfo.InvariantCulture) & "'"
    End Function

    Public Shared Function DateVBtoSQL(ByVal D As Date, ByVal BaseType As GDeclaration.EDBDriverType) As String
        ' D.Date keeps the day and sets the time to midnight.
        Return DateTimeVBtoSQL(D.Date, BaseType)
    End Function

    Public Overrides Function VBtoSQL(Optional ByVal BaseType As GDeclaration.EDBDriverType = GDeclaration.EDBDriverType.DBTNative) As String
        ' Dates are written with their time, and a NULL gives NULL.
        Return DateTimeVBtoSQL(BaseType)
    End Function
End Class

''' <summary>
''' A period between two dates, as the list filters take it.
''' </summary>
Public Class GBTimePeriod
    ''' <summary>
    ''' Both dates start as NULL, because a new GBDate holds DBNull until a value is set.
    ''' </summary>
    Public StartDate As New GBDate
    Public EndDate As New GBDate
End Class

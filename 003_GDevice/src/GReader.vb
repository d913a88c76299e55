''' <summary>
''' A kind of reader (message group 15 labels it): its connection, serial defaults, time-out and
''' whether it may swallow the card.
''' </summary>
Public Class GReaderType
    Public Code As GDeclaration.EReaderType
    Public Label As String = ""
    Public CardSupport As GDeclaration.ECardSupportType
    Public ConnectType As GDeclaration.EConnectType
    Public AvailConnectTypes As GDeclaration.EConnectType
    Public Speed As String = "9600"
    Public Parity As Char = "N"c
    Public LongWord As Short = 8
    Public StopBit As Short = 1
    Public TimeOut As Short = 10
    Public Swalling As Boolean

    Private Shared ReadOnly mTypes As New List(Of GReaderType)

    Public Shared Sub Init()
        mTypes.Clear()
        Add(GDeclaration.EReaderType.Barcode, GDeclaration.EConnectType.EConnect_Keyboard, 0, False)
        Add(GDeclaration.EReaderType.MagneticTrack, GDeclaration.EConnectType.EConnect_RS, GDeclaration.ECardSupportType.ECardSupportTypeMagnetic, True)
        Add(GDeclaration.EReaderType.Printer, GDeclaration.EConnectType.EConnect_Printer, GDeclaration.ECardSupportType.ECardSupportTypeSmartcard, True)
    End Sub

    Private Shared Sub Add(ByVal Code As GDeclaration.EReaderType, ByVal Connect As GDeclaration.EConnectType, ByVal CardSupport As GDeclaration.ECardSupportType, ByVal Swalling As Boolean)
        mTypes.Add(New GReaderType With {.Code = Code, .Label = GGlobal.MMessage.FindMessage(15, Code), .ConnectType = Connect,
                                         .AvailConnectTypes = Connect, .CardSupport = CardSupport, .Swalling = Swalling})
    End Sub

    Public Shared Function GetAllReaderTypes() As GReaderType()
        Return mTypes.ToArray
    End Function

    Public Shared Function GetKnownReaderType(ByVal Code As GDeclaration.EReaderType) As GReaderType
        Return mTypes.Find(Function(T) T.Code = Code)
    End Function
End Class

''' <summary>
''' A reader of GDevice.ini: a bar code reader, a magnetic track reader on a serial port
''' (ParamTC42 "port,speed,parity,bits,stop") or a printer that reads its cards. Readers are
''' numbered 1..n in list order.
''' </summary>
Public Class GReader
    Public ReaderCode As Short
    Public ReaderType As GReaderType
    Public ReaderName As String = ""
    Public TimeOut As Short
    Public Swalling As Boolean
    Public ReaderDriver As GReaderDriver
    Private mParam As String = ""
    Private mPrinter As GPrinter

    Private Shared ReadOnly mReaders As New List(Of GReader)

    ''' <summary>
    ''' For a printer reader, the code of its printer.
    ''' </summary>
    Public ReadOnly Property Param As String
        Get
            If mPrinter IsNot Nothing Then Return CStr(mPrinter.LocalPrinterCode)
            Return mParam
        End Get
    End Property

    Public ReadOnly Property ParamTC42 As String
        Get
            Return mParam
        End Get
    End Property

    Public ReadOnly Property Printer As GPrinter
        Get
            Return mPrinter
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return ReaderName
    End Function

    Public Sub SetReaderBarCode()
        SetReader(GDeclaration.EReaderType.Barcode, "KB", Nothing)
    End Sub

    Public Sub SetReaderTC42(ByVal Param As String)
        SetReader(GDeclaration.EReaderType.MagneticTrack, Param, Nothing)
    End Sub

    Public Sub SetReaderPrinter(ByVal Printer As GPrinter)
        SetReader(GDeclaration.EReaderType.Printer, "", Printer)
        ReaderName = Printer.PrinterName
    End Sub

    Private Sub SetReader(ByVal Type As GDeclaration.EReaderType, ByVal Param As String, ByVal Printer As GPrinter)
        ReaderType = GReaderType.GetKnownReaderType(Type)
        ReaderName = ReaderType.Label
        mParam = Param
        mPrinter = Printer
    End Sub

    Public Sub DisposeDriver()
        If ReaderDriver IsNot Nothing Then ReaderDriver.Dispose()
        ReaderDriver = Nothing
    End Sub

    Public Shared Function GetAllReaders() As GReader()
        Return mReaders.ToArray
    End Function

    Public Shared Function GetReader(ByVal Code As Short) As GReader
        Return mReaders.Find(Function(R) R.ReaderCode = Code)
    End Function

    Public Shared Function GetFirstReaderWithPrinter(ByVal Printer As GPrinter) As GReader
        Return mReaders.Find(Function(R) R.mPrinter Is Printer)
    End Function

    Public Shared Sub Reset()
        mReaders.Clear()
    End Sub

    ''' <summary>
    ''' Reads the sections Reader1..ReaderN that GGDevice.Save writes; printers must be loaded
    ''' first. A reader of unknown type, or whose printer is gone, is left out.
    ''' </summary>
    Public Shared Sub LoadAllReaders(ByVal Config As GBasic.GConfig)
        Dim Nbr, Value As Integer
        mReaders.Clear()
        Config.ReadInteger("Device", "NumberOfReader", 0, Nbr)
        For I As Integer = 1 To Nbr
            Dim S As String = "Reader" & I
            Dim R As New GReader With {.ReaderCode = I}
            Config.ReadInteger(S, "Type", 0, Value)
            R.ReaderType = GReaderType.GetKnownReaderType(Value)
            If R.ReaderType Is Nothing Then Continue For
            Config.ReadString(S, "Name", "", R.ReaderName, False)
            Config.ReadString(S, "Param", "", R.mParam, False)
            Config.ReadInteger(S, "TimeOut", 0, Value)
            R.TimeOut = Value
            Config.ReadBoolean(S, "Swalling", False, R.Swalling)
            If R.ReaderType.Code = GDeclaration.EReaderType.Printer Then
                R.mPrinter = GPrinter.GetPrinter(CShort(Val(R.mParam)))
                If R.mPrinter Is Nothing Then Continue For
            End If
            mReaders.Add(R)
        Next
    End Sub

    Public Function AddNew() As Boolean
        ReaderCode = mReaders.Count + 1
        mReaders.Add(Me)
        Return True
    End Function

    Public Function Update(ByVal Reader As GReader) As Boolean
        ReaderType = Reader.ReaderType
        ReaderName = Reader.ReaderName
        mParam = Reader.mParam
        mPrinter = Reader.mPrinter
        TimeOut = Reader.TimeOut
        Swalling = Reader.Swalling
        Return True
    End Function

    ''' <summary>
    ''' Removes the reader with its view supports and renumbers the readers after it.
    ''' </summary>
    Public Function Delete() As Boolean
        If Not mReaders.Remove(Me) Then Return False
        For I As Integer = 0 To mReaders.Count - 1
            mReaders(I).ReaderCode = I + 1
        Next
        GDSupportView.RemoveReader(Me)
        Return True
    End Function
End Class

''' <summary>
''' A reader driver, made by GDriverFactory.GReaderFactory for a reader.
''' </summary>
Public MustInherit Class GReaderDriver
    Implements IDisposable

    ''' <summary>
    ''' Reads a test card; with AllowChanges the driver's settings are stored too.
    ''' </summary>
    Public MustOverride Sub ConfigureAndTest(ByVal AllowChanges As Boolean)

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

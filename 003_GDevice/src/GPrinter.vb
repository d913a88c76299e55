''' <summary>
''' A printer of GDevice.ini: local (Connection is GLocalPath; Param tells the port) or remote
''' (a printer of another site, named by that site's folder and its code there). Printers are
''' numbered 1..n in list order, so a deletion renumbers the ones after it.
''' </summary>
Public Class GPrinter
    Public LocalPrinterCode As Short
    Public DistantPrinterCode As Short
    Public Connection As String = ""
    Public IsLocal As Boolean
    Public PrinterType As GPrinterType
    Public PrinterName As String = ""
    Public Param As String = ""
    Public dx As Integer
    Public dy As Integer
    Public cut As Short
    Public Papers As New GCollectionGDevPaper

    Private Shared ReadOnly mPrinters As New List(Of GPrinter)

    Public ReadOnly Property PrinterTypeCode As GDeclaration.EPrinterType
        Get
            Return PrinterType.Code
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return PrinterName
    End Function

    Public Shared Function GetAllPrinters() As GPrinter()
        Return mPrinters.ToArray
    End Function

    Public Shared Function GetPrinter(ByVal Code As Short) As GPrinter
        Return mPrinters.Find(Function(P) P.LocalPrinterCode = Code)
    End Function

    Public Shared Sub LoadPrinters(ByVal Config As GBasic.GConfig)
        mPrinters.Clear()
        mPrinters.AddRange(GetAllPrintersFromConfig(Config))
    End Sub

    Public Shared Sub Reset()
        mPrinters.Clear()
    End Sub

    ''' <summary>
    ''' Reads the sections Printer1..PrinterN that GGDevice.Save writes. A section whose type is
    ''' unknown is left out.
    ''' </summary>
    Public Shared Function GetAllPrintersFromConfig(ByVal Config As GBasic.GConfig) As List(Of GPrinter)
        Dim Printers As New List(Of GPrinter)
        Dim Nbr, Value As Integer
        Dim Text As String = ""
        Config.ReadInteger("Device", "NumberOfPrinter", 0, Nbr)
        For I As Integer = 1 To Nbr
            Dim S As String = "Printer" & I
            Dim P As New GPrinter With {.LocalPrinterCode = I}
            Config.ReadInteger(S, "Type", 0, Value)
            P.PrinterType = GPrinterType.GetKnownPrinterType(Value)
            If P.PrinterType Is Nothing Then Continue For
            P.IsLocal = Not Config.ReadString(S, "Connection", GB.GLocalPath, P.Connection, False)
            Config.ReadString(S, "Name", "", P.PrinterName, False)
            Config.ReadInteger(S, "Printer", 0, Value)
            P.DistantPrinterCode = Value
            Config.ReadString(S, "Param", "", P.Param, False)
            Config.ReadInteger(S, "dx", 0, P.dx)
            Config.ReadInteger(S, "dy", 0, P.dy)
            Config.ReadInteger(S, "cut", 0, Value)
            P.cut = Value
            ' PaperSource_<source>=Company-Paper,Company-Paper...
            For Each Source As PrinterSource In P.PrinterType.PrinterSources
                If Config.ReadString(S, "PaperSource_" & Source.ToSQL, "", Text, False) Then
                    For Each Pair As String In Text.Split(","c)
                        Dim Dash As Integer = Pair.IndexOf("-"c)
                        If Dash < 0 Then Continue For
                        Dim Paper As New GDevPaper With {.PaperSourceCode = Source.Value}
                        Paper.CompanyCode.Value = Pair.Substring(0, Dash)
                        Paper.PaperCode.Value = Pair.Substring(Dash + 1)
                        P.Papers.Add(Paper, Paper.CompanyCode.Value & CInt(Source.Value))
                    Next
                End If
            Next
            Printers.Add(P)
        Next
        Return Printers
    End Function

    ''' <summary>
    ''' Adds this printer at the end of the list (saved by GGDevice.Save).
    ''' </summary>
    Public Function AddNew() As Boolean
        LocalPrinterCode = mPrinters.Count + 1
        mPrinters.Add(Me)
        Return True
    End Function

    ''' <summary>
    ''' Takes the settings of Printer, keeping this printer's code.
    ''' </summary>
    Public Function Update(ByVal Printer As GPrinter) As Boolean
        DistantPrinterCode = Printer.DistantPrinterCode
        Connection = Printer.Connection
        IsLocal = Printer.IsLocal
        PrinterType = Printer.PrinterType
        PrinterName = Printer.PrinterName
        Param = Printer.Param
        dx = Printer.dx
        dy = Printer.dy
        cut = Printer.cut
        Papers = Printer.Papers
        Return True
    End Function

    ''' <summary>
    ''' Removes the printer with its supports and the readers that use it, and renumbers the
    ''' printers after it.
    ''' </summary>
    Public Function Delete() As Boolean
        If Not mPrinters.Remove(Me) Then Return False
        For I As Integer = 0 To mPrinters.Count - 1
            mPrinters(I).LocalPrinterCode = I + 1
        Next
        GDSupport.RemovePrinter(Me)
        For Each R As GReader In GReader.GetAllReaders
            If R.Printer Is Me Then R.Delete()
        Next
        Return True
    End Function
End Class

''' <summary>
''' The paper of a company that a paper source of a printer holds.
''' </summary>
Public Class GDevPaper
    Public CompanyCode As New GBasic.GBString
    Public PaperCode As New GBasic.GBString
    Public PaperSourceCode As GDeclaration.EPaperSource
End Class

''' <summary>
''' The papers of a printer, by index (from 1) or by key (company code and source code).
''' </summary>
Public Class GCollectionGDevPaper
    Private ReadOnly mCol As New Collection

    Public Sub Add(ByVal Item As GDevPaper, Optional ByVal Key As String = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
        mCol.Add(Item, Key, Before, After)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Object) As GDevPaper
        Get
            Return CType(mCol(Index), GDevPaper)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return mCol.Count
        End Get
    End Property
End Class

''' <summary>
''' A printer driver, made by GPrinterFactory.GGPrinterFactory for a printer.
''' </summary>
Public MustInherit Class GPrinterDriver
    Implements IDisposable

    ''' <summary>
    ''' Opens the printer's connection; ErrMsg tells why it failed.
    ''' </summary>
    Public MustOverride Function Init(ByVal Silent As Boolean, ByRef ErrMsg As String) As Boolean

    ''' <summary>
    ''' Prints a test; with AllowChanges the driver's settings are stored too.
    ''' </summary>
    Public MustOverride Sub ConfigureAndTest(ByVal AllowChanges As Boolean)

    ''' <summary>
    ''' Removes the settings that ConfigureAndTest stored.
    ''' </summary>
    Public MustOverride Sub DeleteConfig()

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

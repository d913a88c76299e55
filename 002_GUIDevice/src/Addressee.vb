''' <summary>
''' Two classes pair each media support with the device configured for it, either a printer and its
''' paper source for printing or a reader and its source for viewing. Each class's shared loader
''' walks the company's support item list, fetches each support and attaches its stored device
''' assignment when one exists. Each class's shared saver writes the assignments back. The instance
''' methods list the devices and sources whose capabilities match the support's media kind, so a
''' caller can offer only valid choices before building the pair again.
''' </summary>
Public Class GSPrintSupport

    Private _Support As GData.GSupport = Nothing
    Private _Printer As GDevice.GPrinter = Nothing
    Private _PrinterSource As GDevice.PrinterSource = Nothing
    Private _DevPaper As GDevice.GDevPaper = Nothing

    Public Sub New(ByVal support As GData.GSupport)

        _Support = support
        _Printer = Nothing
        _PrinterSource = Nothing
    End Sub

    ''' <summary>
    ''' The source is not chosen by the caller: it takes the first entry the printer type reports
    ''' for the support's media kind.
    ''' </summary>
    Public Sub New(ByVal support As GData.GSupport, ByVal printer As GDevice.GPrinter)

        _Support = support
        _Printer = printer
        If printer IsNot Nothing Then
            _PrinterSource = printer.PrinterType.GetAllPrinterSourcesForMediaKind(_Support.MediaKind)(0)
        Else
            _PrinterSource = Nothing
        End If
    End Sub

    Public Sub New(ByVal support As GData.GSupport,
                   ByVal printer As GDevice.GPrinter,
                   ByVal printerSource As GDevice.PrinterSource)

        _Support = support
        _Printer = printer
        _PrinterSource = printerSource
    End Sub

    Public ReadOnly Property Support() As GData.GSupport
        Get
            Return _Support
        End Get
    End Property

    Public ReadOnly Property Printer() As GDevice.GPrinter
        Get
            Return _Printer
        End Get
    End Property

    Public ReadOnly Property PrinterSource() As GDevice.PrinterSource
        Get
            Return _PrinterSource
        End Get
    End Property

    ''' <summary>
    ''' The list is rebuilt on each call from every known printer, keeping only those whose type
    ''' accepts this support's media kind.
    ''' </summary>
    Public Function GetPrinterList() As GDevice.GPrinter()

        Dim result As New List(Of GDevice.GPrinter)
        For Each printer As GDevice.GPrinter In GDevice.GPrinter.GetAllPrinters()
            If printer.PrinterType.IsMediaKindSupported(_Support.MediaKind) Then
                result.Add(printer)
            End If
        Next
        Return result.ToArray()
    End Function

    ''' <summary>
    ''' When no printer is assigned, the result is Nothing rather than an empty array, so callers
    ''' must test for it.
    ''' </summary>
    Public Function GetPrinterSources() As GDevice.PrinterSource()

        If _Printer IsNot Nothing Then
            Return _Printer.PrinterType.GetAllPrinterSourcesForMediaKind(_Support.MediaKind)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' With no support the label is an empty string, so the object can still be shown in a list.
    ''' </summary>
    Public Overrides Function ToString() As String

        If _Support IsNot Nothing Then
            Return _Support.Label.Value
        End If
        Return String.Empty
    End Function

    '---------------------------------------------------------------------------
    Public Shared Function GetSupports(ByVal company As GData.GCompany,
                                       ByVal type As GDevice.GDeclaration.SupportTypeEnum) As List(Of GSPrintSupport)

        ' A support whose fetch returns Nothing is skipped, so the result can be shorter than the
        ' item list.
        Dim result As New List(Of GSPrintSupport)
        Dim list As GBasic.GItemList = GData.GSupport.MakeItemList(company, True)
        For Each elt As GBasic.GItem In list
            Dim support As GData.GSupport = GData.GDataProxy.GetSupport(New GBasic.GCodeAndCompany(elt.Code, elt.Suffix))
            If support IsNot Nothing Then
                Dim dsupport As GDevice.GDSupport = GDevice.GDSupport.Find(support.CompanyCode.Value, support.Code.Value, type)
                ' A stored assignment is reused only if its source still fits the support's media
                ' kind; otherwise the support comes back with no printer, as if never configured.
                If (dsupport IsNot Nothing) AndAlso dsupport.PrinterSource.IsMediaKindCompatible(support.MediaKind) Then
                    result.Add(New GSPrintSupport(support, dsupport.Printer, dsupport.PrinterSource))
                Else
                    result.Add(New GSPrintSupport(support))
                End If
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Only supports with a printer are turned into records, so an unassigned support is left out
    ''' of the set passed to SaveAll. The function returns True whatever SaveAll does.
    ''' </summary>
    Public Shared Function SaveSupports(ByVal supports As List(Of GSPrintSupport),
                                        ByVal type As GDevice.GDeclaration.SupportTypeEnum) As Boolean

        Dim devsupports As New List(Of GDevice.GDSupport)
        For Each sup As GSPrintSupport In supports
            If sup.Printer IsNot Nothing Then
                devsupports.Add(New GDevice.GDSupport(sup.Support.CompanyCode.Value,
                                                      sup.Support.Code.Value,
                                                      sup.Printer,
                                                      sup.PrinterSource))
            End If
        Next
        GDevice.GDSupport.SaveAll(devsupports.ToArray(), type)
        Return True
    End Function
End Class

Friend Class GSViewSupport

    Private _Support As GData.GSupport = Nothing
    Private _Reader As GDevice.GReader = Nothing
    Private _ReaderSource As GDevice.PrinterSource = Nothing

    Public Sub New(ByVal support As GData.GSupport,
                   ByVal reader As GDevice.GReader,
                   ByVal readerSource As GDevice.PrinterSource)

        _Support = support
        _Reader = reader
        _ReaderSource = readerSource
    End Sub

    Public Sub New(ByVal support As GData.GSupport)

        _Support = support
        _Reader = Nothing
        _ReaderSource = Nothing
    End Sub

    ''' <summary>
    ''' Unlike the print pairing, a printer-based reader gets its source by preference order, not
    ''' simply the first one listed.
    ''' </summary>
    Public Sub New(ByVal support As GData.GSupport, ByVal reader As GDevice.GReader)

        _Support = support
        _Reader = reader
        If reader IsNot Nothing Then
            If reader.ReaderType.Code = GDevice.GDeclaration.EReaderType.Printer Then
                Dim sources() As GDevice.PrinterSource = reader.Printer.PrinterType.GetAllPrinterSourcesForMediaKind(_Support.MediaKind)
                ' If the printer offers no source for this media kind, the reader itself is
                ' dropped, so the support ends up with neither reader nor source.
                If sources.Length = 0 Then
                    _Reader = Nothing
                    _ReaderSource = Nothing
                Else
                    _ReaderSource = FindBestReaderSource(sources)
                End If
            Else
                ' Readers that are not printers have no paper path, so they get the None source
                ' rather than Nothing.
                _ReaderSource = GDevice.PrinterSource.None
            End If
        Else
            _ReaderSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Returns Back if listed, else Front, else the first entry. For example, [Front, Back] gives
    ''' Back, [X, Front] gives Front, and [X, Y] gives X. An empty or missing array gives Nothing.
    ''' </summary>
    Private Function FindBestReaderSource(ByVal sources() As GDevice.PrinterSource) As GDevice.PrinterSource

        If (sources Is Nothing) OrElse (sources.Length = 0) Then
            Return Nothing
        End If
        ' on privilégie la source BACK si présente
        For Each src As GDevice.PrinterSource In sources
            If src.Value = GDevice.GDeclaration.EPaperSource.Back Then
                Return src
            End If
        Next
        ' on tente la source FRONT si présente
        For Each src As GDevice.PrinterSource In sources
            If src.Value = GDevice.GDeclaration.EPaperSource.Front Then
                Return src
            End If
        Next
        ' sinon, la première
        Return sources(0)
    End Function

    Public ReadOnly Property Support() As GData.GSupport
        Get
            Return _Support
        End Get
    End Property

    Public ReadOnly Property Reader() As GDevice.GReader
        Get
            Return _Reader
        End Get
    End Property

    Public ReadOnly Property ReaderSource() As GDevice.PrinterSource
        Get
            Return _ReaderSource
        End Get
    End Property

    Public Function GetReaderList() As GDevice.GReader()

        Dim result As New List(Of GDevice.GReader)
        For Each reader As GDevice.GReader In GDevice.GReader.GetAllReaders()
            ' Barcode readers qualify only when the support has no media kind. Magnetic track
            ' readers also qualify for the CardSupport kind. Reader types not named here are never
            ' added from this loop.
            Select Case reader.ReaderType.Code
                Case GDevice.GDeclaration.EReaderType.Barcode
                    If _Support.MediaKind Is Nothing Then
                        result.Add(reader)
                    End If
                Case GDevice.GDeclaration.EReaderType.MagneticTrack
                    If (_Support.MediaKind Is Nothing) OrElse (_Support.MediaKind.Value = GDevice.GDeclaration.MediaKindEnum.CardSupport) Then
                        result.Add(reader)
                    End If
            End Select
        Next
        ' Printers able to read are wrapped in new, unsaved reader objects, so entries in this
        ' list do not yet exist as stored readers.
        For Each printer As GDevice.GPrinter In GDevice.GPrinter.GetAllPrinters()
            If printer.PrinterType.CanReadPermission And printer.PrinterType.IsMediaKindSupported(_Support.MediaKind) Then
                Dim reader As New GDevice.GReader
                reader.SetReaderPrinter(printer)
                ' The new reader takes its timeout from its reader type.
                reader.TimeOut = reader.ReaderType.TimeOut
                result.Add(reader)
            End If
        Next

        Return result.ToArray()
    End Function

    ''' <summary>
    ''' Barcode and magnetic readers have no selectable source, and they return Nothing just like
    ''' the case with no reader.
    ''' </summary>
    Public Function GetReaderSources() As GDevice.PrinterSource()

        If _Reader IsNot Nothing Then
            Select Case Reader.ReaderType.Code
                Case GDevice.GDeclaration.EReaderType.Barcode, GDevice.GDeclaration.EReaderType.MagneticTrack
                    Return Nothing
                Case GDevice.GDeclaration.EReaderType.Printer
                    Return _Reader.Printer.PrinterType.GetAllPrinterSourcesForMediaKind(_Support.MediaKind)
            End Select
        End If
        Return Nothing
    End Function

    Public Overrides Function ToString() As String

        Return _Support.Label.Value
    End Function

    '---------------------------------------------------------------------------

    Public Shared Function GetViewSupports(ByVal company As GData.GCompany) As List(Of GSViewSupport)

        ' Unlike the print loader, a stored view assignment is accepted as is, with no media kind
        ' compatibility check.
        Dim result As New List(Of GSViewSupport)
        Dim list As GBasic.GItemList = GData.GSupport.MakeItemList(company, True)
        For Each elt As GBasic.GItem In list
            Dim support As GData.GSupport = GData.GDataProxy.GetSupport(New GBasic.GCodeAndCompany(elt.Code, elt.Suffix))
            If support IsNot Nothing Then
                Dim dsupport As GDevice.GDSupportView = GDevice.GDSupportView.Find(support.CompanyCode.Value, support.Code.Value)
                If dsupport IsNot Nothing Then
                    result.Add(New GSViewSupport(support, dsupport.Reader, dsupport.ReaderSource))
                Else
                    result.Add(New GSViewSupport(support))
                End If
            End If
        Next
        Return result
    End Function

    Public Shared Function SaveSupports(ByVal supports As List(Of GSViewSupport)) As Boolean

        Dim devsupports As New List(Of GDevice.GDSupportView)
        ' Every printer-based reader is deleted first, so readers tied to printers that are no
        ' longer chosen do not linger. The loop below then re-creates or reuses one per printer.
        For Each existingReader As GDevice.GReader In GDevice.GReader.GetAllReaders()
            If existingReader.ReaderType.Code = GDevice.GDeclaration.EReaderType.Printer Then
                existingReader.Delete()
            End If
        Next
        For Each sup As GSViewSupport In supports
            If sup.Reader IsNot Nothing Then
                Dim reader As GDevice.GReader = sup.Reader
                If reader.ReaderType.Code = GDevice.GDeclaration.EReaderType.Printer Then
                    ' When another support already caused a reader for this printer to be added,
                    ' that reader is reused, so two supports sharing a printer do not add a
                    ' duplicate reader.
                    Dim newreader As GDevice.GReader = GDevice.GReader.GetFirstReaderWithPrinter(reader.Printer)
                    If newreader Is Nothing Then
                        reader.AddNew()
                    Else
                        reader = newreader
                    End If
                End If
                ' Only supports with a reader produce a record. For a printer reader, this may be
                ' the reused instance rather than the one held by the support.
                devsupports.Add(New GDevice.GDSupportView(sup.Support.CompanyCode.Value,
                                                          sup.Support.Code.Value,
                                                          reader,
                                                          sup.ReaderSource))
            End If
        Next
        ' The return value is always True, whatever SaveAll does.
        GDevice.GDSupportView.SaveAll(devsupports.ToArray())
        Return True
    End Function
End Class

''' <summary>
''' Where a support of a company is printed (or its cancellation printed): a printer and one of
''' its paper sources. GDevice.ini holds them in CompanyN and CancelCompanyN as
''' SupportCode=PrinterCode,PaperSource.
''' </summary>
Public Class GDSupport
    Public CompanyCode As String
    Public SupportCode As String
    Public Printer As GPrinter
    Public PrinterSource As PrinterSource
    Private mType As GDeclaration.SupportTypeEnum

    Private Shared ReadOnly mSupports As New List(Of GDSupport)

    Public Sub New(ByVal CompanyCode As String, ByVal SupportCode As String, ByVal Printer As GPrinter, ByVal PrinterSource As PrinterSource)
        Me.CompanyCode = CompanyCode
        Me.SupportCode = SupportCode
        Me.Printer = Printer
        Me.PrinterSource = PrinterSource
    End Sub

    Public ReadOnly Property PrinterCode As Short
        Get
            Return Printer.LocalPrinterCode
        End Get
    End Property

    Public ReadOnly Property PaperSource As String
        Get
            Return PrinterSource.ToSQL
        End Get
    End Property

    Public Shared Function GetAll(ByVal Type As GDeclaration.SupportTypeEnum) As GDSupport()
        Return mSupports.FindAll(Function(S) S.mType = Type).ToArray
    End Function

    Public Shared Function Find(ByVal CompanyCode As String, ByVal SupportCode As String, ByVal Type As GDeclaration.SupportTypeEnum) As GDSupport
        Return mSupports.Find(Function(S) S.mType = Type AndAlso S.CompanyCode = CompanyCode AndAlso S.SupportCode = SupportCode)
    End Function

    ''' <summary>
    ''' The companies that have print or cancel supports, each once, in list order.
    ''' </summary>
    Public Shared Function GetCompanies() As System.Collections.Specialized.StringCollection
        Dim Companies As New System.Collections.Specialized.StringCollection
        For Each S As GDSupport In mSupports
            If Not Companies.Contains(S.CompanyCode) Then Companies.Add(S.CompanyCode)
        Next
        Return Companies
    End Function

    ''' <summary>
    ''' The supports of this type become Supports.
    ''' </summary>
    Public Shared Sub SaveAll(ByVal Supports As GDSupport(), ByVal Type As GDeclaration.SupportTypeEnum)
        mSupports.RemoveAll(Function(S) S.mType = Type)
        For Each S As GDSupport In Supports
            S.mType = Type
            mSupports.Add(S)
        Next
    End Sub

    Friend Shared Sub RemovePrinter(ByVal Printer As GPrinter)
        mSupports.RemoveAll(Function(S) S.Printer Is Printer)
    End Sub

    Public Shared Sub Reset()
        mSupports.Clear()
    End Sub

    ''' <summary>
    ''' Reads CompanyN (or CancelCompanyN) for N up to NumberOfCompany; printers must be loaded
    ''' first. A support whose printer is gone is left out.
    ''' </summary>
    Public Shared Sub LoadSupports(ByVal Config As GBasic.GConfig, ByVal Type As GDeclaration.SupportTypeEnum)
        mSupports.RemoveAll(Function(S) S.mType = Type)
        For Each Line As String() In ReadCompanies(Config, If(Type = GDeclaration.SupportTypeEnum.Cancel, "CancelCompany", "Company"))
            Dim Printer As GPrinter = GPrinter.GetPrinter(CShort(Val(Line(2))))
            If Printer IsNot Nothing Then
                mSupports.Add(New GDSupport(Line(0), Line(1), Printer, PrinterSource.GetKnownPrinterSource(CInt(Val(Line(3))))) With {.mType = Type})
            End If
        Next
    End Sub

    ''' <summary>
    ''' The lines of the sections Prefix1..PrefixN as {company, support, device code, source}.
    ''' </summary>
    Friend Shared Function ReadCompanies(ByVal Config As GBasic.GConfig, ByVal Prefix As String) As List(Of String())
        Dim Lines As New List(Of String())
        Dim Nbr As Integer
        Dim Company As String = "", Value As String = ""
        Config.ReadInteger("Device", "NumberOfCompany", 0, Nbr)
        For I As Integer = 1 To Nbr
            If Not Config.ReadString(Prefix & I, "Company", "", Company, False) Then Continue For
            For Each Key As String In Config.ReadKeys(Prefix & I)
                If String.Compare(Key, "Company", True) = 0 Then Continue For
                Config.ReadString(Prefix & I, Key, "", Value, False)
                Dim Parts() As String = (Value & ",").Split(","c)
                Lines.Add(New String() {Company, Key, Parts(0), Parts(1)})
            Next
        Next
        Return Lines
    End Function
End Class

''' <summary>
''' Which reader (and, for a printer reader, which source) reads a support of a company.
''' GDevice.ini holds them in ViewCompanyN as SupportCode=ReaderCode,PaperSource.
''' </summary>
Public Class GDSupportView
    Public CompanyCode As String
    Public SupportCode As String
    Public Reader As GReader
    Public ReaderSource As PrinterSource

    Private Shared ReadOnly mSupports As New List(Of GDSupportView)

    Public Sub New(ByVal CompanyCode As String, ByVal SupportCode As String, ByVal Reader As GReader, ByVal ReaderSource As PrinterSource)
        Me.CompanyCode = CompanyCode
        Me.SupportCode = SupportCode
        Me.Reader = Reader
        Me.ReaderSource = If(ReaderSource, PrinterSource.None)
    End Sub

    Public ReadOnly Property ReaderCode As Short
        Get
            Return Reader.ReaderCode
        End Get
    End Property

    Public ReadOnly Property PaperSource As String
        Get
            Return ReaderSource.ToSQL
        End Get
    End Property

    Public Shared Function GetAll() As GDSupportView()
        Return mSupports.ToArray
    End Function

    Public Shared Function Find(ByVal CompanyCode As String, ByVal SupportCode As String) As GDSupportView
        Return mSupports.Find(Function(S) S.CompanyCode = CompanyCode AndAlso S.SupportCode = SupportCode)
    End Function

    ''' <summary>
    ''' The view supports become Supports.
    ''' </summary>
    Public Shared Sub SaveAll(ByVal Supports As GDSupportView())
        mSupports.Clear()
        mSupports.AddRange(Supports)
    End Sub

    Friend Shared Sub RemoveReader(ByVal Reader As GReader)
        mSupports.RemoveAll(Function(S) S.Reader Is Reader)
    End Sub

    Public Shared Sub Reset()
        mSupports.Clear()
    End Sub

    ''' <summary>
    ''' Reads ViewCompanyN; readers must be loaded first. A support whose reader is gone is left
    ''' out.
    ''' </summary>
    Public Shared Sub LoadViewSupports(ByVal Config As GBasic.GConfig)
        mSupports.Clear()
        For Each Line As String() In GDSupport.ReadCompanies(Config, "ViewCompany")
            Dim Reader As GReader = GReader.GetReader(CShort(Val(Line(2))))
            If Reader IsNot Nothing Then
                mSupports.Add(New GDSupportView(Line(0), Line(1), Reader, PrinterSource.GetKnownPrinterSource(CInt(Val(Line(3))))))
            End If
        Next
    End Sub
End Class

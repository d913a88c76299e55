''' <summary>
''' A coded row of a company in the table of T (GUnit -> Unit), with the item lists of that table:
''' labels "code label", or the label alone (WithoutCode).
''' </summary>
Public MustInherit Class GCompanyData(Of T)
    Public CompanyCode As New GBString
    Public Code As New GBString
    Public Label As New GBString

    Public Shared Function MakeItemList(ByVal Company As GCompany, ByVal WithSuppliers As Boolean) As GItemList
        Return TableList(GetType(T).Name.Substring(1), Company, WithSuppliers, True)
    End Function

    Public Shared Function MakeItemListWithoutCode(ByVal Company As GCompany, ByVal WithSuppliers As Boolean) As GItemList
        Return TableList(GetType(T).Name.Substring(1), Company, WithSuppliers, False)
    End Function

    Public Shared Function MakeItemListAllCompanies() As GItemList
        Return TableList(GetType(T).Name.Substring(1), Nothing, False, True)
    End Function
End Class

''' <summary>
''' A validity unit: NumberOfRefUnit reference units (days, hours).
''' </summary>
Public Class GUnit
    Inherits GCompanyData(Of GUnit)
    Public RefUnit As GDeclaration.ERefUnit
    Public NumberOfRefUnit As New GBInteger
End Class

Public Class GProductType
    Inherits GCompanyData(Of GProductType)
End Class

Public Class GCustomerType
    Inherits GCompanyData(Of GCustomerType)
End Class

''' <summary>
''' A price group; its prices are rows of Price, each valid from its StartDate.
''' </summary>
Public Class GPriceGroup
    Inherits GCompanyData(Of GPriceGroup)

    ''' <summary>
    ''' The price of the ticket for TicketType (its number of units) in the currency, valid at the
    ''' date: the one with the latest start date not after it. Unit tells a price per unit.
    ''' </summary>
    Public Function FindPriceWithDate(ByVal Ticket As GTicket, ByVal TicketType As Short, ByVal CurrencyCode As GBString, ByVal ValidityDate As GBDate, ByRef Price As GBDouble, ByRef Unit As Boolean) As Boolean
        Dim Row As New GPrice
        If Not GD.FindRow(Row, "SELECT TOP 1 Price, UnitPrice FROM Price WHERE PriceGroup_CompanyCode=@p0 AND PriceGroup_Code=@p1 AND Ticket_CompanyCode=@p2 AND Ticket_Code=@p3 AND TicketType=@p4 AND Currency_Code=@p5 AND StartDate<=@p6 ORDER BY StartDate DESC",
                          CompanyCode, Code, Ticket.CompanyCode, Ticket.Code, TicketType, CurrencyCode, ValidityDate) Then Return False
        Price.Value = Row.Price.Value
        Unit = Row.UnitPrice
        Return True
    End Function

    Private Class GPrice
        Public Price As New GBDouble
        Public UnitPrice As Boolean
    End Class
End Class

''' <summary>
''' A ticket (product): sold for MinUnit to MaxUnit units of its unit, of a product type and a
''' customer type.
''' </summary>
Public Class GTicket
    Public CompanyCode As New GBString
    Public Code As New GBString
    Public Label As New GBString
    Public Unit_CompanyCode As New GBString
    Public Unit_Code As New GBString
    Public MinUnit As Short
    Public MaxUnit As Short
    Public ProductType_CompanyCode As New GBString
    Public ProductType_Code As New GBString
    Public CustomerType_CompanyCode As New GBString
    Public CustomerType_Code As New GBString

    ''' <summary>
    ''' The validities that the tickets sell: code unit code + number of units (J2), label
    ''' "2 unit label", one item for each number from MinUnit to MaxUnit.
    ''' </summary>
    Public Shared Function MakeItemListUnitAndUsage(ByVal Company As GCompany, ByVal WithSuppliers As Boolean, ByVal WithCode As Boolean) As GItemList
        Dim List As New GItemList(False, False)
        Dim Table As DataTable = Nothing
        If Not GD.MDB.ExecuteQueryWithResultNoNbr("SELECT t.Unit_Code, t.Unit_CompanyCode, t.MinUnit, t.MaxUnit, u.Label FROM Ticket t JOIN Unit u ON u.CompanyCode=t.Unit_CompanyCode AND u.Code=t.Unit_Code WHERE " &
                                                  CompanyCondition(WithSuppliers, "t.CompanyCode") & " ORDER BY t.Unit_Code, t.MinUnit", Table, Company.Code) Then Return List
        For Each Row As DataRow In Table.Rows
            For Usage As Integer = CInt(Row("MinUnit")) To CInt(Row("MaxUnit"))
                Dim Code As String = CStr(Row("Unit_Code")) & Usage
                List.Add(New GItem(Code, CStr(Row("Unit_CompanyCode")), If(WithCode, Code & " ", "") & Usage & " " & GBString.ConvertFromSQL(Row("Label"))))
            Next
        Next
        Return List
    End Function

    ''' <summary>
    ''' The product types that the tickets sell.
    ''' </summary>
    Public Shared Function MakeItemListProductType(ByVal Company As GCompany, ByVal WithSuppliers As Boolean, ByVal WithCode As Boolean) As GItemList
        Return MakeList("SELECT DISTINCT p.Code, p.CompanyCode, p.Label FROM Ticket t JOIN ProductType p ON p.CompanyCode=t.ProductType_CompanyCode AND p.Code=t.ProductType_Code WHERE " &
                        CompanyCondition(WithSuppliers, "t.CompanyCode") & " ORDER BY p.CompanyCode, p.Code", WithCode, Company.Code)
    End Function
End Class

''' <summary>
''' Tickets kept in the order they are added.
''' </summary>
Public Class GCollectionGTicket
    Inherits List(Of GTicket)

    ''' <summary>
    ''' Key, Before and After are the arguments of the collection this one replaces; the tickets
    ''' are not keyed, and each is added at the end.
    ''' </summary>
    Public Overloads Sub Add(ByVal Item As GTicket, ByVal Key As Object, ByVal Before As Object, ByVal After As Object)
        MyBase.Add(Item)
    End Sub
End Class

''' <summary>
''' A contract (B2B) customer; ExternalRef is its reference in the DTA contact database.
''' </summary>
Public Class GContractCustomer
    Public CompanyCode As New GBString
    Public Code As New GBString
    Public Name As New GBString
    Public ExternalRef As New GBString

    Public Shared Function MakeItemList(ByVal Company As GCompany, ByVal WithSuppliers As Boolean) As GItemList
        Return TableList("ContractCustomer", Company, WithSuppliers, True)
    End Function

    Public Shared Function MakeItemListWithoutCode(ByVal Company As GCompany, ByVal WithSuppliers As Boolean) As GItemList
        Return TableList("ContractCustomer", Company, WithSuppliers, False)
    End Function

    Public Shared Function MakeItemListAllCompanies() As GItemList
        Return TableList("ContractCustomer", Nothing, False, True)
    End Function
End Class

''' <summary>
''' The one search of contract customers that the exports walk.
''' </summary>
Public Class GContractCustomerCollection
    Private Shared ReadOnly mInstance As New GContractCustomerCollection
    Private ReadOnly mSearch As New GSearch

    Public Shared Function GetInstance() As GContractCustomerCollection
        Return mInstance
    End Function

    Public Function FindFirstContractCustomer(ByVal Company As GCompany, ByVal WithSuppliers As Boolean, ByRef ContractCustomer As GContractCustomer) As Boolean
        Return mSearch.First(ContractCustomer, Company.Code, WithSuppliers)
    End Function

    Public Function FindNextContractCustomer(ByRef ContractCustomer As GContractCustomer) As Boolean
        Return mSearch.Next(ContractCustomer)
    End Function
End Class

''' <summary>
''' An additional attribute of customers; its values come from the info list InfoListCode, if any.
''' </summary>
Public Class GMoreInfo
    Public CompanyCode As New GBString
    Public Code As New GBString
    Public Label As New GBString
    Public MIType As GDeclaration.EMoreInfoType
    Public InfoListCode As New GBString

    ''' <summary>
    ''' The attributes of the company (with its suppliers), of the type MIType when it is given.
    ''' </summary>
    Public Shared Function MakeItemList(ByVal Company As GCompany, ByVal WithSuppliers As Boolean, Optional ByVal MIType As GDeclaration.EMoreInfoType = 0) As GItemList
        If MIType = 0 Then Return TableList("MoreInfo", Company, WithSuppliers, True)
        Return TableList("MoreInfo", Company, WithSuppliers, True, " AND MIType=@p1", CInt(MIType))
    End Function

    Public Shared Function MakeItemListAllCompanies() As GItemList
        Return TableList("MoreInfo", Nothing, False, True)
    End Function
End Class

''' <summary>
''' A list of values (table InfoList), its items in InfoListItem; SystemType marks the list that
''' serves as a system list. Its Code is a plain string, which callers wrap in a GBString.
''' </summary>
Public Class GInfoList
    Public CompanyCode As New GBString
    Public Code As String = ""
    Public Label As New GBString
    Private ReadOnly mSearch As New GSearch

    Public Function FindFirstInfoListItem(ByRef Item As GInfoListItem) As Boolean
        Return mSearch.FirstOf(Item, "SELECT * FROM InfoListItem WHERE CompanyCode=@p0 AND InfoList_Code=@p1 ORDER BY Code", CompanyCode, Code)
    End Function

    Public Function FindNextInfoListItem(ByRef Item As GInfoListItem) As Boolean
        Return mSearch.Next(Item)
    End Function
End Class

Public Class GInfoListItem
    Public Code As New GBString
    Public Label As New GBString
End Class

''' <summary>
''' A support that tickets are printed on or read from; MediaKind is its medium (none for a
''' plain paper support).
''' </summary>
Public Class GSupport
    Public CompanyCode As New GBString
    Public Code As New GBString
    Public Label As New GBString
    Public MediaKind As Integer?

    Public Shared Function MakeItemList(ByVal Company As GCompany, ByVal WithSuppliers As Boolean) As GItemList
        Return TableList("Support", Company, WithSuppliers, True)
    End Function
End Class

''' <summary>
''' A paper that printers' paper sources hold.
''' </summary>
Public Class GPaper
    Public CompanyCode As New GBString
    Public Code As New GBString
    Public Label As New GBString
End Class

Public Class GPaymentType
    Public CompanyCode As New GBString
    Public Code As New GBString
    Public Label As New GBString

    Public Shared Function MakeItemList(ByVal Company As GCompany, ByVal WithSuppliers As Boolean) As GItemList
        Return TableList("PaymentType", Company, WithSuppliers, True)
    End Function
End Class

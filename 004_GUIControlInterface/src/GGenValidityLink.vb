''' <summary>
''' Describes one link between a product type and a unit, each identified by a code and a company
''' code, plus a Usage number. GetKey folds all five values into one string, which the collection
''' uses as its dictionary key, so links with equal fields share one entry there. Clone builds a new
''' instance from the same five field values.
''' </summary>
Public Class GGenValidityLink
    Public ProductType_Code As String
    Public ProductType_CompanyCode As String
    Public Unit_Code As String
    Public Unit_CompanyCode As String
    Public Usage As Short
    Public Sub New()
    End Sub
    Public Sub New(ByVal ProductType_Code As String, ByVal ProductType_CompanyCode As String, ByVal Unit_Code As String, ByVal Unit_CompanyCode As String, ByVal Usage As Short)
        Me.ProductType_Code = ProductType_Code
        Me.ProductType_CompanyCode = ProductType_CompanyCode
        Me.Unit_Code = Unit_Code
        Me.Unit_CompanyCode = Unit_CompanyCode
        Me.Usage = Usage
    End Sub
    ''' <summary>
    ''' Each text field is preceded by its length, so ("AB","C",...) and ("A","BC",...) with the rest
    ''' equal give different keys and count as separate links.
    ''' </summary>
    Friend Function GetKey() As String
        ' Example: ("AB","X","U","Y",1) gives "2:AB1:X1:U1:Y1". Len of Nothing is 0, so a Nothing
        ' field and an empty one produce the same "0:" part.
        Return Len(ProductType_Code).ToString() + ":" + ProductType_Code + _
               Len(ProductType_CompanyCode).ToString() + ":" + ProductType_CompanyCode + _
               Len(Unit_Code).ToString() + ":" + Unit_Code + _
               Len(Unit_CompanyCode).ToString() + ":" + Unit_CompanyCode + _
               Usage.ToString()
    End Function
    Public Function Clone() As GGenValidityLink
        Return New GGenValidityLink(Me.ProductType_Code, _
                                     Me.ProductType_CompanyCode, _
                                     Me.Unit_Code, _
                                     Me.Unit_CompanyCode, _
                                     Me.Usage)
    End Function
End Class

''' <summary>
''' The contractor import: the contractors of the DTA contractor file (Inventory database) become
''' contract customers of the company in G7. Progress, messages and errors are raised as events.
''' </summary>
Public Class GImporter
    Public Event ErrorEvent(ByVal err As GError)
    Public Event MessageEvent(ByVal message As String)
    Public Event ProgressEvent(ByVal TotalObjects As Integer, ByVal CurrentObject As Integer)

    Private ReadOnly mOwner As GGDTAImport

    Friend Sub New(ByVal Owner As GGDTAImport)
        mOwner = Owner
    End Sub

    ''' <summary>
    ''' With WithVersionCheck, a file whose version is the last one imported is not imported again:
    ''' False with AlreadyImported True. Otherwise every contractor needs a name and a code of at
    ''' most 10 characters that no other contractor has; each one refused is reported.
    ''' </summary>
    Public Function CheckContractors(ByVal WithVersionCheck As Boolean, ByRef AlreadyImported As Boolean) As Boolean
        Dim Table As DataTable = Nothing
        Dim Version As Integer
        AlreadyImported = False
        Dim Config As New GACDTA.GCConfig
        If Not (ReadFile(Table, Version) AndAlso Config.Find) Then Return False
        If WithVersionCheck AndAlso Version = Config.ContractorVersion Then
            AlreadyImported = True
            RaiseEvent MessageEvent("Contractor file version " & Version & " is already imported")
            Return False
        End If
        RaiseEvent MessageEvent(Table.Rows.Count & " contractors in file version " & Version)
        Dim Codes As New HashSet(Of String)
        Dim Ok As Boolean = True
        RaiseEvent ProgressEvent(Table.Rows.Count, 0)
        For i As Integer = 1 To Table.Rows.Count
            Dim Code As String = GBString.ConvertFromSQL(Table.Rows(i - 1)("Code"))
            Dim Name As String = GBString.ConvertFromSQL(Table.Rows(i - 1)("Name"))
            If Code = "" OrElse Code.Length > 10 OrElse Name = "" OrElse Not Codes.Add(Code) Then
                RaiseEvent MessageEvent("Contractor " & CStr(Table.Rows(i - 1)("ContractorId")) & " refused: code '" & Code & "', name '" & Name & "'")
                Ok = False
            End If
            RaiseEvent ProgressEvent(Table.Rows.Count, i)
        Next
        Return Ok
    End Function

    ''' <summary>
    ''' Adds each contractor as a contract customer, or renames the customer of its code; the
    ''' file's version is then kept as the last one imported.
    ''' </summary>
    Public Function ImportContractors(ByVal WithVersionCheck As Boolean) As Boolean
        Dim Table As DataTable = Nothing
        Dim Version As Integer
        Dim Added, Updated As Integer
        Dim Config As New GACDTA.GCConfig
        If Not (ReadFile(Table, Version) AndAlso Config.Find) Then Return False
        If WithVersionCheck AndAlso Version = Config.ContractorVersion Then Return True
        RaiseEvent ProgressEvent(Table.Rows.Count, 0)
        For i As Integer = 1 To Table.Rows.Count
            Dim Customer As New GContractCustomer
            Dim Code As New GBString(Table.Rows(i - 1)("Code"))
            Dim Name As String = GBString.ConvertFromSQL(Table.Rows(i - 1)("Name"))
            Dim Ok As Boolean = True
            If Not Customer.Find(mOwner.Company.Code, Code) Then
                Customer.CompanyCode.Value = mOwner.Company.Code
                Customer.Code.Value = Code
                Customer.Name.Value = Name
                Ok = Customer.AddNew
                Added += 1
            ElseIf Customer.Name.ToString <> Name Then
                Customer.Name.Value = Name
                Ok = Customer.Update
                Updated += 1
            End If
            If Not Ok Then
                RaiseEvent ErrorEvent(GB.Error)
                Return False
            End If
            RaiseEvent MessageEvent(Code.ToString & " " & Name)
            RaiseEvent ProgressEvent(Table.Rows.Count, i)
        Next
        Config.ContractorVersion = Version
        If Not Config.Update Then
            RaiseEvent ErrorEvent(GB.Error)
            Return False
        End If
        RaiseEvent MessageEvent(Added & " contract customers added, " & Updated & " renamed")
        Return True
    End Function

    ''' <summary>
    ''' The version of the contractor file and its contractors, from the connected database.
    ''' </summary>
    Private Function ReadFile(ByRef Table As DataTable, ByRef Version As Integer) As Boolean
        Dim Ok As Boolean = mOwner.RemoteDB IsNot Nothing AndAlso mOwner.RemoteDB.ExecuteQueryWithResultNoNbr("SELECT Version FROM ContractorFile", Table)
        If Ok AndAlso Table.Rows.Count = 0 Then
            GB.Error.InitWithString("No contractor file", GBasic.GDeclaration.EErrorLevel.ELError, "GImporter", "ReadFile")
            Ok = False
        End If
        If Ok Then
            Version = CInt(Table.Rows(0)(0))
            Ok = mOwner.RemoteDB.ExecuteQueryWithResultNoNbr("SELECT ContractorId, Code, Name FROM Contractor ORDER BY Code", Table)
        End If
        If Not Ok Then RaiseEvent ErrorEvent(GB.Error)
        Return Ok
    End Function
End Class

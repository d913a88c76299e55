' Reads and writes client records and the data that hangs off them: badge history, miles history,
' photos and the filtered, paged client list. Each method builds SQL text and runs it on
' GGlobal.GGCI or on a GMDB passed in. Readers share InitWithResult, InitBadgeHisto and
' InitMileHisto to copy the current row into GClient, GBadgeHisto or GMileHisto, so every SELECT
' feeding them must name the columns those helpers read. Writers share one pattern: optional
' transaction, execute while still True, end the transaction with the outcome, record class,
' method and keys in GGCI.Error. Two fields keep cursors open between FindFirst and FindNext
' calls. The list pad methods read a view that CreateClientsView rebuilds for each company and
' cash desk.
Option Strict Off
Option Explicit On
Imports GBasic
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports GData
''' <summary>
''' Errors are not raised as exceptions: methods return False or Nothing and leave details in
''' GGlobal.GGCI.Error. Callers must check return values. Overloads without a GMDB argument work on
''' GGlobal.GGCI.MDB.
''' </summary>
Public Class GMClient

    ''' <summary>
    ''' The ordinal values of this enum line up with the literal message numbers used in this class.
    ''' EFindBadgeHisto = 1, EFindFirstBadgeHisto = 2 and EFindLastBadgeHistoBlocked = 3 match the
    ''' Error.Init calls of those methods. EColumnCode to EColumnBirthDate = 4 to 13 match the pad
    ''' column captions, EFindFavouriteBadgeHisto = 14 and EFindLinkedMilesBadge = 15. Renumbering
    ''' the enum would break that correspondence.
    ''' </summary>
    Private Enum Error_Renamed
        EFindCLient
        EFindBadgeHisto
        EFindFirstBadgeHisto
        EFindLastBadgeHistoBlocked
        EColumnCode
        EColumnName
        EColumnFirstname
        EColumnZipCode
        EColumnTown
        EColumnCountry
        EColumnClientType
        EColumnContractCustomer
        EColumnExternalReference
        EColumnBirthDate
        EFindFavouriteBadgeHisto
        EFindLinkedMilesBadge
    End Enum

    '*--code ajouté le 16/05/2005 ****
    Dim HistoResult As GMDBResultSet
    ''' <summary>
    ''' ClientResult holds the open client cursor between FindFirstClient and FindNextClient.
    ''' HistoResult plays the same role for FindFirstBadgeHisto and FindNextBadgeHisto. Because the
    ''' cursors live on the instance, one GMClient can run only one enumeration of each kind at a
    ''' time; starting a new one replaces the previous cursor.
    ''' </summary>
    Dim ClientResult As GMDBResultSet
    ' ********************************

    Public Function WhatIsFamily(ByVal CompanyCode As GBasic.GBString, _
                                        ByVal ClientCode As GBasic.GBString) As GBasic.GBString

        ' Looks up the family code of a client in [Member] on the default connection. A code is
        ' returned only when exactly one membership row matches. A client with no row, or with
        ' several rows, yields Nothing, and so does a failed query.
        Dim myResult As GBasic.GMDBResultSet
        Dim q As String
        Dim Nbr As Integer
        Dim theFamilyCode As GBasic.GBString
        theFamilyCode = New GBasic.GBString

        ' [Member] is written in brackets in every query on this table in the class, here and in
        ' DeleteClient, ChangeClientCode and the pad queries.
        q = "SELECT Family_Code FROM [Member]"
        q = q & " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        q = q & " AND Client_Code" & ClientCode.VBtoSQLEgal

        ' VB's And evaluates both sides, so Nbr is compared even after a failed query. Nbr starts
        ' at 0, which sends a failure to the Else branch. The first row is read only when the
        ' query ran and returned exactly one row.
        If GGlobal.GGCI.ExecuteQueryWithResult(q, myResult, Nbr) And Nbr = 1 Then
            theFamilyCode.SQLToVB(myResult.rdoColumns("Family_Code").Value)
            WhatIsFamily = theFamilyCode
        Else
            If Nbr <> 0 Then myResult.Close()
            WhatIsFamily = Nothing
        End If
        If myResult IsNot Nothing Then myResult.Close()
    End Function


    ''' <summary>
    ''' Copies the current row of result into Client, field by field. The reader must expose every
    ''' column named here, which is why each client SELECT in this class lists the same 34 columns.
    ''' The flags Mailing, CommercialMailing, ThirdPartMailing, Valid and NPAI are decoded with
    ''' baseType, mirroring the writers that encode them with VBtoSQL(BaseType). A reader from
    ''' another database must pass that database's driver type.
    ''' </summary>
    Private Sub InitWithResult(ByVal result As GBasic.GMDBResultSet, ByRef Client As GClient, ByVal baseType As GBasic.GDeclaration.EDBDriverType)

        Client.CompanyCode.SQLToVB(result.rdoColumns("CompanyCode").Value)
        Client.Code.SQLToVB(result.rdoColumns("Code").Value)
        Client.Name.SQLToVB(result.rdoColumns("Name").Value)
        Client.SurName.SQLToVB(result.rdoColumns("SurName").Value)
        Client.Sex.SQLToVB(result.rdoColumns("Sex").Value)
        ' Dates are assigned straight to Value rather than through SQLToVB. Whatever the column
        ' holds, DBNull included, is handed to the GBDate as is; the same applies to InsertDate
        ' and UpdateDate below.
        Client.BirthDate.Value = result.rdoColumns("BirthDate").Value
        ' These overloads receive the column object itself plus the driver type, not its Value as
        ' the string fields do. The boolean representation is decided inside SQLToVB.
        Client.Mailing.SQLToVB(result.rdoColumns("Mailing"), baseType)
        Client.CommercialMailing.SQLToVB(result.rdoColumns("CommercialMailing"), baseType)
        Client.ThirdPartMailing.SQLToVB(result.rdoColumns("ThirdPartMailing"), baseType)
        Client.Address1.SQLToVB(result.rdoColumns("Address1").Value)
        Client.Address2.SQLToVB(result.rdoColumns("Address2").Value)
        Client.Address3.SQLToVB(result.rdoColumns("Address3").Value)
        Client.Address4.SQLToVB(result.rdoColumns("Address4").Value)
        Client.PostCode.SQLToVB(result.rdoColumns("PostCode").Value)
        Client.Town.SQLToVB(result.rdoColumns("Town").Value)
        Client.Country_ListCode.SQLToVB(result.rdoColumns("Country_ListCode").Value)
        Client.Nationality_ListCode.SQLToVB(result.rdoColumns("Nationality_ListCode").Value)
        Client.TelephonNumber.SQLToVB(result.rdoColumns("TelephonNumber").Value)
        Client.MobilNumber.SQLToVB(result.rdoColumns("MobilNumber").Value)
        Client.FaxNumber.SQLToVB(result.rdoColumns("FaxNumber").Value)
        Client.Mail.SQLToVB(result.rdoColumns("Mail").Value)
        Client.Identity_ListCode.SQLToVB(result.rdoColumns("Identity_ListCode").Value)
        Client.IdentityNum.SQLToVB(result.rdoColumns("IdentityNum").Value)
        Client.Comment.SQLToVB(result.rdoColumns("Comment").Value)
        Client.Heading_ListCode.SQLToVB(result.rdoColumns("Heading_ListCode").Value)
        Client.ContractCustomer_Code.SQLToVB(result.rdoColumns("ContractCustomer_Code").Value)
        Client.ContractCustomer_CompanyCode.SQLToVB(result.rdoColumns("ContractCustomer_CompanyCode").Value)
        Client.Valid.SQLToVB(result.rdoColumns("Valid"), baseType)
        Client.NPAI.SQLToVB(result.rdoColumns("NPAI"), baseType)
        Client.InsertDate.Value = result.rdoColumns("InsertDate").Value
        Client.UpdateDate.Value = result.rdoColumns("UpdateDate").Value
        Client.ClientType.SQLToVB(result.rdoColumns("ClientType"))
        Client.CExternalRef.SQLToVB(result.rdoColumns("CExternalRef"))
        ' CardQuantity is the only column here tested for DBNull. A null leaves the object's
        ' current CardQuantity untouched. That matters when the same GClient is filled repeatedly,
        ' as FindNextClient does with whatever object its caller passes.
        If Not IsDBNull(result.rdoColumns("CardQuantity").Value) Then
            Client.CardQuantity = CType(result.rdoColumns("CardQuantity").Value, GDeclaration.ECardQuantity)
        End If
    End Sub

    ''' <summary>
    ''' Finds a client by external reference within a company. Success requires the query to run and
    ''' match exactly one row. Two clients sharing a CExternalRef fail with an error just as no
    ''' match does. Client is filled only on success and is otherwise left as passed.
    ''' </summary>
    Public Function FindClientFromRef(ByVal CompanyCode As GBasic.GBString,
                                            ByVal Ref As GBasic.GBString,
                                            ByRef Client As GClient) As Boolean
        Dim myResult As GMDBResultSet
        Dim q As String
        Dim Nbr As Integer

        myResult = Nothing

        FindClientFromRef = True

        q = "SELECT CompanyCode,Code,Name,SurName,Sex,BirthDate,Mailing,CommercialMailing,ThirdPartMailing,"
        q = q & "Address1,Address2,Address3,Address4,PostCode,Town,Country_ListCode,Nationality_ListCode,"
        q = q & "TelephonNumber,MobilNumber,FaxNumber,Mail,Identity_ListCode,IdentityNum,"
        q = q & "Comment,Heading_ListCode,ContractCustomer_CompanyCode,ContractCustomer_Code,"
        q = q & "Valid,NPAI,InsertDate,UpdateDate,ClientType,CExternalRef,CardQuantity"
        q = q & " FROM Client "
        q = q & " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        ' CExternalRef is compared for equality through VBtoSQLEgal, the comparison builder used
        ' for every key in this class.
        q = q & " AND CExternalRef" & Ref.VBtoSQLEgal

        FindClientFromRef = GGlobal.GGCI.ExecuteQueryWithResult(q, myResult, Nbr)
        If FindClientFromRef Then
            ' Any count other than 1 is an error, e.g. 0 or 2 rows both log the company and
            ' reference and return False. When the query itself failed, the function keeps the
            ' False returned by ExecuteQueryWithResult.
            If Nbr <> 1 Then
                GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 0, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindClientFromRef", CompanyCode.Value & " " & Ref.Value)
                FindClientFromRef = False
            Else
                InitWithResult(myResult, Client, GGlobal.GGCI.BaseType)
            End If
        Else
            GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 0, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindClientFromRef", CompanyCode.Value & " " & Ref.Value)
        End If

        If myResult IsNot Nothing Then myResult.Close()
    End Function


    ''' <summary>
    ''' Convenience overload bound to the default connection GGlobal.GGCI.MDB.
    ''' </summary>
    Public Function FindClient(ByVal CompanyCode As GBasic.GBString, ByVal Code As GBasic.GBString, ByRef Client As GClient) As Boolean
        Return FindClient(CompanyCode, Code, Client, GGlobal.GGCI.MDB)
    End Function

    ''' <summary>
    ''' Same exactly-one-row rule as FindClientFromRef, keyed on CompanyCode and Code and run on the
    ''' given connection. The row is decoded with MyMDB.BaseType, so flags read from another
    ''' database use that database's driver type. Errors are still written to GGlobal.GGCI.Error
    ''' whichever connection ran the query.
    ''' </summary>
    Public Function FindClient(ByVal CompanyCode As GBasic.GBString, ByVal Code As GBasic.GBString, ByRef Client As GClient, ByVal MyMDB As GBasic.GMDB) As Boolean

        Dim myResult As GMDBResultSet
        Dim q As String
        Dim Nbr As Integer

        myResult = Nothing

        FindClient = True

        q = "SELECT CompanyCode,Code,Name,SurName,Sex,BirthDate,Mailing,CommercialMailing,ThirdPartMailing,"
        q = q & "Address1,Address2,Address3,Address4,PostCode,Town,Country_ListCode,Nationality_ListCode,"
        q = q & "TelephonNumber,MobilNumber,FaxNumber,Mail,Identity_ListCode,IdentityNum,"
        q = q & "Comment,Heading_ListCode,ContractCustomer_CompanyCode,ContractCustomer_Code,"
        q = q & "Valid,NPAI,InsertDate,UpdateDate,ClientType,CExternalRef,CardQuantity"
        q = q & " FROM Client "
        q = q & " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        q = q & " AND Code" & Code.VBtoSQLEgal

        ' The ByRef myResult is filled by the call; it stays Nothing if no reader was created,
        ' which the Close guard at the end relies on.
        FindClient = MyMDB.ExecuteQueryWithResult(q, myResult, Nbr)
        If FindClient Then
            If Nbr <> 1 Then
                GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 0, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindClient", CompanyCode.Value & " " & Code.Value)
                FindClient = False
            Else
                InitWithResult(myResult, Client, MyMDB.BaseType)
            End If
        Else
            GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 0, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindClient", CompanyCode.Value & " " & Code.Value)
        End If

        If myResult IsNot Nothing Then myResult.Close()
    End Function


    ''' <summary>
    ''' Counts all clients of a company. nbr first receives the row count from
    ''' ExecuteQueryWithResult, which is one row for an aggregate, and is then overwritten with the
    ''' COUNT value. On success the caller sees the number of clients; on failure nbr holds whatever
    ''' the failed call left in it.
    ''' </summary>
    Public Function CountAllClients(ByVal CompanyCode As GBasic.GBString, ByRef nbr As Integer) As Boolean
        Dim myResult As GMDBResultSet
        Dim q As String

        myResult = Nothing

        q = "SELECT COUNT(*) as Nbr"
        q = q & " FROM Client"
        q = q & " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal

        ' The function's result is the query outcome alone; a company with no clients returns True
        ' with nbr = 0.
        CountAllClients = GGlobal.GGCI.ExecuteQueryWithResult(q, myResult, nbr)
        If CountAllClients Then nbr = myResult.rdoColumns("nbr").Value
        If myResult IsNot Nothing Then myResult.Close()
    End Function


    '*--code ajouté le 16/05/2005 ****
    Public Function FindFirstClient(ByVal CompanyCode As GBasic.GBString, ByRef Client As GClient) As Boolean

        ' Opens a cursor over every client of the company, keeps it in ClientResult for
        ' FindNextClient, and decodes the first row into Client. With no rows the cursor is closed
        ' at once and False is returned, so FindNextClient must not follow a False from here. The
        ' query has no ORDER BY, so rows arrive in the database's order.
        Dim q As String
        Dim Nbr As Integer

        ' Clears the shared cursor reference before the query fills it again through the ByRef
        ' argument.
        ClientResult = Nothing

        q = "SELECT CompanyCode,Code,Name,SurName,Sex,BirthDate,Mailing,CommercialMailing,ThirdPartMailing,"
        q = q & "Address1,Address2,Address3,Address4,PostCode,Town,Country_ListCode,Nationality_ListCode,"
        q = q & "TelephonNumber,MobilNumber,FaxNumber,Mail,Identity_ListCode,IdentityNum,"
        q = q & "Comment,Heading_ListCode,ContractCustomer_CompanyCode,ContractCustomer_Code,"
        q = q & "Valid,NPAI,InsertDate,UpdateDate,ClientType,CExternalRef,CardQuantity"
        q = q & " FROM Client"
        q = q & " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal

        ' ExecuteQueryWithResult leaves the reader on its first row, which InitWithResult below
        ' reads without a MoveNext.
        FindFirstClient = GGlobal.GGCI.ExecuteQueryWithResult(q, ClientResult, Nbr)

        ' Zero rows counts as failure even though the query itself ran. The error below is logged
        ' without key information, unlike the single-row finders.
        If (Nbr = 0 And ClientResult IsNot Nothing) Then
            ClientResult.Close()
            FindFirstClient = False
        End If

        If FindFirstClient Then
            InitWithResult(ClientResult, Client, GGlobal.GGCI.BaseType)
        End If

        If Not FindFirstClient Then
            GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 0, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindFirstClient")
        End If
    End Function

    ''' <summary>
    ''' Advances the cursor opened by FindFirstClient and decodes the next row into Client. Call it
    ''' only after FindFirstClient returned True and before this method has returned False. Reaching
    ''' EOF closes ClientResult and returns False, ending the enumeration. Typical loop: if
    ''' FindFirstClient succeeds, process the client, then repeat while FindNextClient returns True.
    ''' </summary>
    Public Function FindNextClient(ByRef Client As GClient) As Boolean

        FindNextClient = True

        ' The row decoded by FindFirstClient or by the previous call is skipped first, so the very
        ' first call here yields the second client.
        ClientResult.MoveNext()

        If ClientResult.EOF Then
            FindNextClient = False
            ClientResult.Close()
        End If

        If FindNextClient Then
            InitWithResult(ClientResult, Client, GGlobal.GGCI.BaseType)
        End If
    End Function

    ''' <summary>
    ''' Passes the five list-coded fields through GGlobal.SetListCode before they are written.
    ''' BuildObjectsPadRequest and GetObjectsPadPage apply the same call to country and client type
    ''' codes, so stored codes and filter codes receive identical treatment.
    ''' </summary>
    Private Sub SetAllListCodes(ByRef C As GClient)
        GGlobal.SetListCode(C.Nationality_ListCode)
        GGlobal.SetListCode(C.Country_ListCode)
        GGlobal.SetListCode(C.Heading_ListCode)
        GGlobal.SetListCode(C.Identity_ListCode)
        GGlobal.SetListCode(C.ClientType)
    End Sub

    ''' <summary>
    ''' Overload that writes to the default connection.
    ''' </summary>
    Public Function AddNewClient(ByVal Client As GClient, ByVal GCommit As Boolean) As Boolean
        Return AddNewClient(Client, GCommit, GGlobal.GGCI.MDB)
    End Function

    ''' <summary>
    ''' Inserts one Client row with every column taken from the object, after SetAllListCodes has
    ''' processed the list codes. Dates and flags are encoded for MyMdb's driver type. No existence
    ''' check is made, so a duplicate CompanyCode and Code surfaces only as ExecuteQuery failing and
    ''' a False result.
    ''' </summary>
    Public Function AddNewClient(ByVal Client As GClient, ByVal GCommit As Boolean, ByVal MyMdb As GBasic.GMDB) As Boolean

        Dim Request As String

        AddNewClient = True

        ' List codes are processed before the INSERT text is built; moving this call below the
        ' text would write the unprocessed values.
        SetAllListCodes(Client)

        Request = "INSERT INTO Client (CompanyCode,Code,Name,SurName,Sex,BirthDate,Mailing,CommercialMailing,ThirdPartMailing,"
        Request = Request & "Address1,Address2,Address3,Address4,PostCode,Town,Country_ListCode,Nationality_ListCode,"
        Request = Request & "TelephonNumber,MobilNumber,FaxNumber,Mail,Identity_ListCode,IdentityNum,Comment,"
        Request = Request & "Heading_ListCode,ContractCustomer_CompanyCode,ContractCustomer_Code,"
        Request = Request & "Valid,NPAI,InsertDate,UpdateDate,ClientType,CExternalRef,CardQuantity)"
        Request = Request & " VALUES (" & Client.CompanyCode.VBtoSQL
        Request = Request & "," & Client.Code.VBtoSQL
        Request = Request & "," & Client.Name.VBtoSQL
        Request = Request & "," & Client.SurName.VBtoSQL
        Request = Request & "," & Client.Sex.VBtoSQL
        ' BirthDate, InsertDate and UpdateDate are encoded with DateTimeVBtoSQL for MyMdb's
        ' driver, so the same GClient can be inserted into databases of different driver types.
        Request = Request & "," & Client.BirthDate.DateTimeVBtoSQL(MyMdb.BaseType)
        Request = Request & "," & Client.Mailing.VBtoSQL(MyMdb.BaseType)
        Request = Request & "," & Client.CommercialMailing.VBtoSQL(MyMdb.BaseType)
        Request = Request & "," & Client.ThirdPartMailing.VBtoSQL(MyMdb.BaseType)
        Request = Request & "," & Client.Address1.VBtoSQL
        Request = Request & "," & Client.Address2.VBtoSQL
        Request = Request & "," & Client.Address3.VBtoSQL
        Request = Request & "," & Client.Address4.VBtoSQL
        Request = Request & "," & Client.PostCode.VBtoSQL
        Request = Request & "," & Client.Town.VBtoSQL
        Request = Request & "," & Client.Country_ListCode.VBtoSQL
        Request = Request & "," & Client.Nationality_ListCode.VBtoSQL
        Request = Request & "," & Client.TelephonNumber.VBtoSQL
        Request = Request & "," & Client.MobilNumber.VBtoSQL
        Request = Request & "," & Client.FaxNumber.VBtoSQL
        Request = Request & "," & Client.Mail.VBtoSQL
        Request = Request & "," & Client.Identity_ListCode.VBtoSQL
        Request = Request & "," & Client.IdentityNum.VBtoSQL
        Request = Request & "," & Client.Comment.VBtoSQL
        Request = Request & "," & Client.Heading_ListCode.VBtoSQL
        Request = Request & "," & Client.ContractCustomer_CompanyCode.VBtoSQL
        Request = Request & "," & Client.ContractCustomer_Code.VBtoSQL
        Request = Request & "," & Client.Valid.VBtoSQL(MyMdb.BaseType)
        Request = Request & "," & Client.NPAI.VBtoSQL(MyMdb.BaseType)
        Request = Request & "," & Client.InsertDate.DateTimeVBtoSQL(MyMdb.BaseType)
        Request = Request & "," & Client.UpdateDate.DateTimeVBtoSQL(MyMdb.BaseType)
        Request = Request & "," & Client.ClientType.VBtoSQL
        Request = Request & "," & Client.CExternalRef.VBtoSQL
        ' CardQuantity is stored as the integer value of its enum, matching the CType back to
        ' ECardQuantity in InitWithResult.
        Request = Request & "," & CInt(Client.CardQuantity)
        Request = Request & ")"

        ' Transaction pattern used by the writers. With GCommit the INSERT runs only if
        ' BeginTransaction returned True, and EndTransaction receives the final outcome. Without
        ' GCommit no transaction call is made here, leaving transaction control to the caller.
        If GCommit Then AddNewClient = MyMdb.BeginTransaction()
        If AddNewClient Then AddNewClient = MyMdb.ExecuteQuery(Request)
        If GCommit Then MyMdb.EndTransaction(AddNewClient)

        ' On failure the shared error object gets this class, this method and the client key. For
        ' company 01 and code C001, Info becomes "01 C001".
        If Not AddNewClient Then
            GGlobal.GGCI.Error.Class = "GMClient"
            GGlobal.GGCI.Error.Method = "AddNewClient"
            GGlobal.GGCI.Error.Info = Client.CompanyCode.Value & " " & Client.Code.Value
        End If
    End Function

    ''' <summary>
    ''' Overload that updates through the default connection.
    ''' </summary>
    Public Function UpdateClient(ByVal Client As GClient,
                                        ByVal GCommit As Boolean) As Boolean
        Return UpdateClient(Client, GCommit, GGlobal.GGCI.MDB)
    End Function

    ''' <summary>
    ''' Rewrites every non-key column of the client identified by CompanyCode and Code. The key
    ''' itself and InsertDate are never changed here. UpdateDate is stamped with the current time on
    ''' the caller's object before the SQL is built. The caller therefore sees the new stamp even
    ''' when the update then fails.
    ''' </summary>
    Public Function UpdateClient(ByVal Client As GClient,
                                        ByVal GCommit As Boolean,
                                        ByVal MyMdb As GBasic.GMDB) As Boolean
        Dim Request As String

        UpdateClient = True

        '*--code ajouté le 07/12/2004 ****
        SetAllListCodes(Client)
        '*********************************

        Client.UpdateDate.Value = Now

        ' The SET list follows the column list of the INSERT, minus CompanyCode, Code and
        ' InsertDate. UpdateDate here carries the current time stamped just above, which
        ' FindAllClientPerModificationDate later filters on.
        Request = "UPDATE Client SET Name=" & Client.Name.VBtoSQL
        Request = Request & ", SurName=" & Client.SurName.VBtoSQL
        Request = Request & ", Sex=" & Client.Sex.VBtoSQL
        If GGlobal.GGCI.ByQuery Then
            Request = Request & ", BirthDate=" & Client.BirthDate.DateTimeVBtoSQL(MyMdb.BaseType)
        Else
            Request = Request & ", BirthDate=" & Client.BirthDate.DateTimeVBtoSQL(MyMdb.BaseType)
        End If
        Request = Request & ", Mailing=" & Client.Mailing.VBtoSQL(GGlobal.GGCI.BaseType)
        Request = Request & ", CommercialMailing=" & Client.CommercialMailing.VBtoSQL(MyMdb.BaseType)
        Request = Request & ", ThirdPartMailing=" & Client.ThirdPartMailing.VBtoSQL(MyMdb.BaseType)
        Request = Request & ", Address1=" & Client.Address1.VBtoSQL
        Request = Request & " , Address2=" & Client.Address2.VBtoSQL
        Request = Request & " , Address3=" & Client.Address3.VBtoSQL
        Request = Request & " , Address4=" & Client.Address4.VBtoSQL
        Request = Request & " , PostCode=" & Client.PostCode.VBtoSQL
        Request = Request & " , Town=" & Client.Town.VBtoSQL
        Request = Request & " , Country_ListCode=" & Client.Country_ListCode.VBtoSQL
        Request = Request & " , Nationality_ListCode=" & Client.Nationality_ListCode.VBtoSQL
        Request = Request & " , TelephonNumber=" & Client.TelephonNumber.VBtoSQL
        Request = Request & " , MobilNumber=" & Client.MobilNumber.VBtoSQL
        Request = Request & " , FaxNumber=" & Client.FaxNumber.VBtoSQL
        Request = Request & " , Mail=" & Client.Mail.VBtoSQL
        Request = Request & " , Identity_ListCode=" & Client.Identity_ListCode.VBtoSQL
        Request = Request & " , IdentityNum=" & Client.IdentityNum.VBtoSQL
        Request = Request & " , Comment=" & Client.Comment.VBtoSQL
        Request = Request & " , Heading_ListCode=" & Client.Heading_ListCode.VBtoSQL
        Request = Request & " , ContractCustomer_CompanyCode=" & Client.ContractCustomer_CompanyCode.VBtoSQL
        Request = Request & " , ContractCustomer_Code=" & Client.ContractCustomer_Code.VBtoSQL
        Request = Request & " , Valid=" & Client.Valid.VBtoSQL(MyMdb.BaseType)
        Request = Request & " , NPAI=" & Client.NPAI.VBtoSQL(MyMdb.BaseType)
        Request = Request & " , UpdateDate=" & Client.UpdateDate.DateTimeVBtoSQL(MyMdb.BaseType)
        Request = Request & " , ClientType=" & Client.ClientType.VBtoSQL
        Request = Request & " , CExternalRef=" & Client.CExternalRef.VBtoSQL
        Request = Request & " , CardQuantity=" & CInt(Client.CardQuantity)
        ' The WHERE uses the key fields of the same object. Changing Client.Code before this call
        ' targets a different row, or none; renaming a client goes through ChangeClientCode, which
        ' also moves every dependent row.
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Code" & Client.Code.VBtoSQLEgal

        If GCommit Then UpdateClient = MyMdb.BeginTransaction()
        ' The result reflects ExecuteQuery alone; whether a row matched the key is not examined.
        If UpdateClient Then UpdateClient = MyMdb.ExecuteQuery(Request)
        If GCommit Then MyMdb.EndTransaction(UpdateClient)

        If Not UpdateClient Then
            GGlobal.GGCI.Error.Class = "GMClient"
            GGlobal.GGCI.Error.Method = "UpdateClient"
            GGlobal.GGCI.Error.Info = Client.CompanyCode.Value & " " & Client.Code.Value
        End If
    End Function

    '
    'Should delete all orders and payments of the client
    '
    Public Function DeleteClient(ByVal Client As GClient,
                                        ByVal GCommit As Boolean) As Boolean


        ' Removes a client and everything keyed to it, children before parents: order items,
        ' orders, payment items, payment orders, extra info, operations, badge and miles history,
        ' memberships, the photo file, then the Client row. Each step runs only while every
        ' earlier one succeeded, so the first failure stops the chain and earlier deletions stay
        ' issued. In ByQuery mode statements go to GGQuery.GQuery.AddNew and GCommit has no
        ' effect. Otherwise, with GCommit, each statement gets its own begin and end pair rather
        ' than one transaction for the whole method.
        Dim Request As String
        Dim FichiersOp As GBasic.GBasicFile
        Dim MMyQuery As GGQuery.GQuery
        FichiersOp = New GBasic.GBasicFile
        MMyQuery = New GGQuery.GQuery
        ' DeleteClient doubles as the running success flag: every later statement is guarded by
        ' it.
        DeleteClient = True

        ' Item rows are selected through a subquery on the parent order table. They must therefore
        ' go before CurrentOrder itself; after the parent rows are gone, the subquery would find
        ' no Order_Code values and the items would stay.
        Request = "DELETE FROM SMICurrentOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Order_Code IN (SELECT Order_Code FROM CurrentOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal & ")"

        ' ByQuery decides per statement whether SQL goes through the GQuery object or straight to
        ' GGCI. The same MMyQuery instance is reused with a new DSN and query text for each step.
        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            ' AddNew(True) is the only call made in ByQuery mode; its Boolean feeds the same
            ' success chain as ExecuteQuery does in the other branch.
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            ' With GCommit each DELETE is wrapped on its own, and EndTransaction receives the
            ' running flag. Once a step has failed, the later pairs begin and end with nothing
            ' executed between them.
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' Same item-before-parent rule for the cancelled-order items, selected through
        ' CancelOrder.
        Request = "DELETE FROM SMICancelOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Order_Code IN (SELECT Order_Code FROM CancelOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal & ")"

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' Edit-order items, selected through EditOrder before that table is cleared further down.
        Request = "DELETE FROM SMIEditOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Order_Code IN (SELECT Order_Code FROM EditOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal & ")"

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' Archive-order items, selected through ArchiveOrder, complete the first item family.
        Request = "DELETE FROM SMIArchiveOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Order_Code IN (SELECT Order_Code FROM ArchiveOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal & ")"

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        'code ajouté le 14/03/02

        Request = "DELETE FROM SOCurrentOrder"
        ' The SO* item tables use the same four parent order tables as the SMI* ones, so they must
        ' also be deleted before those parents.
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Order_Code IN (SELECT Order_Code FROM CurrentOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal & ")"

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        Request = "DELETE FROM SOCancelOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Order_Code IN (SELECT Order_Code FROM CancelOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal & ")"

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        Request = "DELETE FROM SOEditOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Order_Code IN (SELECT Order_Code FROM EditOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal & ")"

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        Request = "DELETE FROM SOArchiveOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Order_Code IN (SELECT Order_Code FROM ArchiveOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal & ")"

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        'end

        Request = "DELETE FROM CurrentOrder"
        ' Only now are the four order tables cleared, after both item families that select through
        ' their Order_Code values.
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' CancelOrder, EditOrder and ArchiveOrder follow with the same per-client filter on
        ' Client_Code.
        Request = "DELETE FROM CancelOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        Request = "DELETE FROM EditOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        Request = "DELETE FROM ArchiveOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' Payment items link to payment orders through Payment_Code = Code rather than Order_Code.
        ' They are likewise removed before CurrentPaymentOrder and its sibling tables.
        Request = "DELETE FROM PMICurrent"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Payment_Code IN (SELECT Code FROM CurrentPaymentOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal & ")"

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        Request = "DELETE FROM PMICancel"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Payment_Code IN (SELECT Code FROM CancelPaymentOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal & ")"

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' EncashPaymentOrder items follow the same pattern; ChangeClientCode moves the client code
        ' in EncashPaymentOrder as well, so both methods cover the same four payment order tables.
        Request = "DELETE FROM PMIEncash"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Payment_Code IN (SELECT Code FROM EncashPaymentOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal & ")"

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        Request = "DELETE FROM PMIArchive"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Payment_Code IN (SELECT Code FROM ArchivePaymentOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal & ")"

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' The payment order tables go last in this group, once no item table still selects through
        ' them.
        Request = "DELETE FROM CurrentPaymentOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        Request = "DELETE FROM CancelPaymentOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        Request = "DELETE FROM EncashPaymentOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        Request = "DELETE FROM ArchivePaymentOrder"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' Extra-info rows are tied to the client's payment operations by a join on company, cash
        ' state reference and internal reference. They must be removed before
        ' ClientPaymentOperation below, or the subquery would have nothing left to match.
        Request = "DELETE FROM ClientPaymentMoreInfo"
        Request = Request & " WHERE ClientPaymentOperation_InternalRef IN (SELECT P.InternalRef FROM ClientPaymentOperation AS P,"
        Request = Request & " ClientPaymentMoreInfo AS MI"
        Request = Request & " WHERE P.CompanyCode=MI.ClientPaymentOperation_CompanyCode"
        Request = Request & " AND P.CashState_InternalRef=MI.ClientPaymentOperation_CashStateRef"
        Request = Request & " AND P.InternalRef=MI.ClientPaymentOperation_InternalRef"
        Request = Request & " AND P.ClientCompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND P.ClientCode" & Client.Code.VBtoSQLEgal & ")"
        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' Same step for sale operations: extra info first, the operations themselves after.
        Request = "DELETE FROM ClientSaleMoreInfo"
        Request = Request & " WHERE ClientSaleOperation_InternalRef IN (SELECT S.InternalRef FROM ClientSaleOperation AS S,"
        Request = Request & " ClientSaleMoreInfo AS MI"
        Request = Request & " WHERE S.CompanyCode=MI.ClientSaleOperation_CompanyCode"
        Request = Request & " AND S.CashState_InternalRef=MI.ClientSaleOperation_CashStateRef"
        Request = Request & " AND S.InternalRef=ClientSaleOperation_InternalRef"
        Request = Request & " AND S.ClientCompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND S.ClientCode" & Client.Code.VBtoSQLEgal & ")"
        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' Operations are filtered on both CompanyCode and ClientCompanyCode, each set to the
        ' client's company. An operation recorded under another CompanyCode for this client is
        ' therefore not deleted here.
        Request = "DELETE FROM ClientPaymentOperation"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND ClientCompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND ClientCode" & Client.Code.VBtoSQLEgal
        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        Request = "DELETE FROM ClientSaleOperation "
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND ClientCompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND ClientCode" & Client.Code.VBtoSQLEgal
        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' Badge history is a plain per-client delete on Client_Code, the same statement
        ' DeleteAllBadgeHistoOfClient issues.
        Request = "DELETE FROM BadgeHisto"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal
        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' The miles table names its client column ClientCode, not Client_Code, and is matched
        ' accordingly.
        Request = "DELETE FROM MileHisto"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND ClientCode" & Client.Code.VBtoSQLEgal
        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' Family memberships go before the Client row because they reference it through
        ' Client_Code.
        Request = "DELETE FROM [Member]"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' The photo file is touched only when every database deletion so far succeeded, and before
        ' the Client row itself is deleted.
        If DeleteClient Then
            ' The file is looked up as the client code plus .jpg inside PathPhoto, e.g. code C001
            ' gives C001.jpg. IsAccessible(False) must report the file before Delete is attempted.
            FichiersOp.Path = GBasicGBGlobal_definst.GB.ConcatDirectoryFile(GGlobal.GGCI.PathPhoto, Client.Code.Value & ".jpg")
            If FichiersOp.IsAccessible(False) Then
                FichiersOp.Delete()
            End If
        End If

        ' The Client row is deleted last, when none of the tables above still refers to its code.
        Request = "DELETE FROM Client"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Code" & Client.Code.VBtoSQLEgal

        If GGlobal.GGCI.ByQuery Then
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteClient Then DeleteClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteClient Then DeleteClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteClient)
        End If

        ' One error record covers the whole chain; Info names the client, not the statement that
        ' failed.
        If Not DeleteClient Then
            GGlobal.GGCI.Error.Class = "GMClient"
            GGlobal.GGCI.Error.Method = "DeleteClient"
            GGlobal.GGCI.Error.Info = Client.CompanyCode.Value & " " & Client.Code.Value
        End If
    End Function

    ''' <summary>
    ''' Renames a client's code in Client and every dependent table in three passes. First,
    ''' dependent rows move from OldCode to the literal code TMP; then the Client row takes NewCode;
    ''' finally, rows carrying TMP move to NewCode. Each UPDATE runs only while every previous one
    ''' succeeded. With Commit, the whole sequence and the photo rename share one transaction that
    ''' ends with the final result. Shared, so it needs no instance.
    ''' </summary>
    Public Shared Function ChangeClientCode(ByVal CompanyCode As GBasic.GBString, _
                                        ByVal OldCode As GBasic.GBString, _
                                        ByVal NewCode As GBasic.GBString, _
                                        ByVal Commit As Boolean) As Boolean

        Dim Request As String
        Dim MyTempCode As GBasic.GBString
        Dim Res As Boolean

        MyTempCode = New GBasic.GBString
        ' The third pass moves every row of this company that holds code TMP to NewCode, so TMP
        ' must not be a client code already in use for CompanyCode.
        MyTempCode.Value = "TMP"

        ' The only transaction opened here spans all three passes when Commit is set.
        If Commit Then GGlobal.GGCI.BeginTransaction()

        ' First pass starts with the payment order tables, each matched on Client_Code and
        ' CompanyCode.
        Request = "UPDATE ArchivePaymentOrder SET Client_Code=" & MyTempCode.VBtoSQL
        Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
        Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

        Res = GGlobal.GGCI.ExecuteQuery(Request)

        '*--code ajout le 28/08/2002
        If Res Then
            ' EncashPaymentOrder takes part in both passes, matching the four payment order tables
            ' cleared by DeleteClient.
            Request = "UPDATE EncashPaymentOrder SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        '***********************************

        If Res Then
            Request = "UPDATE CancelPaymentOrder SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE CurrentPaymentOrder SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE ArchiveOrder SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE EditOrder SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE CancelOrder SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE CurrentOrder SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE SOArchiveOrder SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE SOEditOrder SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE SOCancelOrder SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE SOCurrentOrder SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        '*--code ajouté le 10/10/2007 ********************************************************
        If Res Then
            ' The two operation tables are matched on ClientCompanyCode rather than CompanyCode.
            ' Operations are found by the client's company whichever company recorded them, unlike
            ' the DELETE in DeleteClient, which also requires CompanyCode.
            Request = "UPDATE ClientPaymentOperation SET ClientCode=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE ClientCode" & OldCode.VBtoSQLEgal
            Request = Request & " AND ClientCompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If

        If Res Then
            Request = "UPDATE ClientSaleOperation SET ClientCode=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE ClientCode" & OldCode.VBtoSQLEgal
            Request = Request & " AND ClientCompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        '***********************************************************************************
        If Res Then
            Request = "UPDATE BadgeHisto SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal
            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE MileHisto SET ClientCode=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE ClientCode" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal
            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            ' [Member] is the last dependent table moved to TMP before the Client row changes.
            Request = "UPDATE [Member] SET Client_Code=" & MyTempCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal
            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If

        ' The Client row changes directly from OldCode to NewCode between the two passes. If the
        ' UPDATE fails, for instance because NewCode is rejected by the database, Res stops the
        ' third pass and EndTransaction receives False.
        If Res Then
            Request = "UPDATE Client SET Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Code" & OldCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal
            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If

        ' Third pass: the same tables as the first pass, now moving TMP to NewCode, ending with
        ' BadgeHisto, MileHisto and [Member].
        If Res Then
            Request = "UPDATE ArchivePaymentOrder SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If

        '*--code ajout le 28/08/2002
        If Res Then
            Request = "UPDATE EncashPaymentOrder SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal
            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        '**********************************

        If Res Then
            Request = "UPDATE CancelPaymentOrder SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE CurrentPaymentOrder SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE ArchiveOrder SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE EditOrder SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE CancelOrder SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE CurrentOrder SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If

        'code ajouté le 14/03/02

        If Res Then
            Request = "UPDATE SOArchiveOrder SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE SOEditOrder SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE SOCancelOrder SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        If Res Then
            Request = "UPDATE SOCurrentOrder SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If

        '*--code ajouté le 10/10/2007 ********************************************************
        If Res Then
            Request = "UPDATE ClientPaymentOperation SET ClientCode=" & NewCode.VBtoSQL
            Request = Request & " WHERE ClientCode" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND ClientCompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If

        If Res Then
            Request = "UPDATE ClientSaleOperation SET ClientCode=" & NewCode.VBtoSQL
            Request = Request & " WHERE ClientCode" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND ClientCompanyCode" & CompanyCode.VBtoSQLEgal

            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If
        '***********************************************************************************
        ' end

        If Res Then
            Request = "UPDATE BadgeHisto SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal
            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If

        If Res Then
            Request = "UPDATE MileHisto SET ClientCode=" & NewCode.VBtoSQL
            Request = Request & " WHERE ClientCode" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal
            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If

        If Res Then
            Request = "UPDATE [Member] SET Client_Code=" & NewCode.VBtoSQL
            Request = Request & " WHERE Client_Code" & MyTempCode.VBtoSQLEgal
            Request = Request & " AND CompanyCode" & CompanyCode.VBtoSQLEgal
            Res = GGlobal.GGCI.ExecuteQuery(Request)
        End If

        If Res Then
            ' The photo follows the code: OldCode.jpg in PathPhoto is renamed to NewCode.jpg, e.g.
            ' C001.jpg to C777.jpg. This happens only when every database step succeeded and the
            ' old file is accessible. A client without a photo renames nothing and keeps Res True.
            If GBasicGBGlobal_definst.GB.FileIsAccessible(GBasicGBGlobal_definst.GB.ConcatDirectoryFile(GGlobal.GGCI.PathPhoto, OldCode.Value & ".jpg"), False) Then
                Rename(GBasicGBGlobal_definst.GB.ConcatDirectoryFile(GGlobal.GGCI.PathPhoto, OldCode.Value & ".jpg"),
                        GBasicGBGlobal_definst.GB.ConcatDirectoryFile(GGlobal.GGCI.PathPhoto, NewCode.Value & ".jpg"))
            End If
        End If
        ' EndTransaction receives Res, the outcome of the last step reached, so the whole rename
        ' is handed over as a single result.
        If Commit Then GGlobal.GGCI.EndTransaction(Res)

        ' The return value is the same Res, independent of whether a transaction was opened here.
        ChangeClientCode = Res
    End Function

    ''' <summary>
    ''' Collects the clients of a company that pass the name condition, and the surname condition
    ''' when given, adding each as a new GClient to Clients keyed by client code. No match logs an
    ''' error and returns False. Clients is appended to, not cleared, so earlier contents remain.
    ''' </summary>
    Public Function FindClientByNameSurName(ByVal CompanyCode As GBasic.GBString,
                                                ByVal Name As GBasic.GBString,
                                                ByVal SurName As GBasic.GBString,
                                                ByRef Clients As Microsoft.VisualBasic.Collection) As Boolean


        Dim q As String
        Dim Nbr As Integer
        Dim Client As GClient

        Dim myResult As GMDBResultSet

        myResult = Nothing

        FindClientByNameSurName = True

        q = "SELECT CompanyCode,Code,Name,SurName,Sex,BirthDate,Mailing,CommercialMailing,ThirdPartMailing,"
        q = q & "Address1,Address2,Address3,Address4,PostCode,Town,Country_ListCode, Nationality_ListCode,"
        q = q & "TelephonNumber,MobilNumber,FaxNumber,Mail,Identity_ListCode,IdentityNum,Comment,"
        q = q & "Heading_ListCode,ContractCustomer_CompanyCode,ContractCustomer_Code,"
        q = q & "Valid,NPAI,InsertDate,UpdateDate,ClientType,CExternalRef,CardQuantity"
        q = q & " FROM Client "
        q = q & " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal

        ' The name condition comes from CreateSQLLimitation on the SQL text of Name; the surname
        ' condition below is built the same way on the surname column.
        q = q & " AND " & GBasicGBGlobal_definst.GB.CreateSQLLimitation(True, "Name", Name.VBtoSQL, False)

        ' SurName is skipped only when its Value is DBNull. An empty string still adds a
        ' condition.
        If Not IsDBNull(SurName.Value) Then
            q = q & " AND " & GBasicGBGlobal_definst.GB.CreateSQLLimitation(True, "surname", SurName.VBtoSQL, False)
        End If
        FindClientByNameSurName = GGlobal.GGCI.ExecuteQueryWithResult(q, myResult, Nbr)

        If FindClientByNameSurName Then
            ' An empty result is treated as failure with the error record, so True always means at
            ' least one client was added.
            If Nbr = 0 Then
                GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 0, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindClient", CompanyCode.Value & " " & Name.Value)
                FindClientByNameSurName = False
            Else
                Do While Not myResult.EOF
                    ' A fresh GClient per row is required because Collection stores the reference.
                    ' Refilling one object would leave every entry showing the last row.
                    Client = New GClient
                    InitWithResult(myResult, Client, GGlobal.GGCI.BaseType)
                    ' Collection.Add raises an error when the key is already present. The code of
                    ' each added client must therefore not already be a key in Clients, including
                    ' keys from earlier calls.
                    Clients.Add(Client, Client.Code.Value)
                    Client = Nothing
                    myResult.MoveNext()
                Loop
                myResult.Close()
            End If
        Else
            GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 0, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindClient", CompanyCode.Value & " " & Name.Value)
        End If
    End Function

    ''' <summary>
    ''' Returns the company's clients whose UpdateDate is at or after lastModifDate, decoded with
    ''' MyMDB's driver type. An empty list means nothing changed; Nothing means the query failed, so
    ''' callers must test for Nothing before iterating. UpdateClient stamps UpdateDate with the
    ''' current time; inserts carry whatever UpdateDate the caller set.
    ''' </summary>
    Public Function FindAllClientPerModificationDate(ByVal CompanyCode As String, ByVal lastModifDate As Date, ByVal MyMDB As GBasic.GMDB) As List(Of GClient)

        Dim requete As String
        Dim listClients As List(Of GClient)
        Dim resultat As GMDBResultSet


        listClients = New List(Of GClient)
        requete = "SELECT CompanyCode,Code,Name,SurName,Sex,BirthDate,Mailing,CommercialMailing,ThirdPartMailing,"
        requete += "Address1,Address2,Address3,Address4,PostCode,Town,Country_ListCode, Nationality_ListCode,"
        requete += "TelephonNumber,MobilNumber,FaxNumber,Mail,Identity_ListCode,IdentityNum,Comment,"
        requete += "Heading_ListCode,ContractCustomer_CompanyCode,ContractCustomer_Code,"
        requete += "Valid,NPAI,InsertDate,UpdateDate,ClientType,CExternalRef,CardQuantity"
        requete += " FROM Client WHERE CompanyCode" & GBString.VBtoSQLEgal(CompanyCode)
        ' The comparison is inclusive: a client stamped exactly at lastModifDate is returned again
        ' by a later call that passes that same time.
        requete += " AND UpdateDate >=" & GBDate.DateTimeVBtoSQL(lastModifDate, MyMDB.BaseType)
        Dim nb As Integer
        If MyMDB.ExecuteQueryWithResult(requete, resultat, nb) Then
            ' Zero rows returns the empty list at once, before the loop touches the reader.
            If nb = 0 Then Return listClients
            Do While Not resultat.EOF
                Dim client As GClient
                client = New GClient()
                InitWithResult(resultat, client, MyMDB.BaseType)
                listClients.Add(client)
                resultat.MoveNext()
            Loop
            resultat.Close()
        Else
            GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 0, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindAllClientPerModificationDate", CompanyCode & " " & lastModifDate.ToString)
            Return Nothing
        End If
        Return listClients
    End Function

    ''' <summary>
    ''' Exact-match search in which each criterion is optional. Empty or Nothing strings and the
    ''' default Date value are left out of the WHERE clause; with all four omitted it returns every
    ''' client of the company. Equality is used, not LIKE, so "Dup" does not match "Dupont". Uses
    ''' the same empty-list versus Nothing convention as FindAllClientPerModificationDate.
    ''' </summary>
    Public Function FindAllClientPerNameSurnameBirthdateMail(ByVal CompanyCode As String, ByVal Name As String, ByVal surname As String, ByVal Birthdate As Date, ByVal Mail As String, ByVal MyMDB As GBasic.GMDB) As List(Of GClient)

        Dim requete As String
        Dim listClients As List(Of GClient)
        Dim resultat As GMDBResultSet


        listClients = New List(Of GClient)
        requete = "SELECT CompanyCode,Code,Name,SurName,Sex,BirthDate,Mailing,CommercialMailing,ThirdPartMailing,"
        requete += "Address1,Address2,Address3,Address4,PostCode,Town,Country_ListCode, Nationality_ListCode,"
        requete += "TelephonNumber,MobilNumber,FaxNumber,Mail,Identity_ListCode,IdentityNum,Comment,"
        requete += "Heading_ListCode,ContractCustomer_CompanyCode,ContractCustomer_Code,"
        requete += "Valid,NPAI,InsertDate,UpdateDate,ClientType,CExternalRef,CardQuantity"
        requete += " FROM Client WHERE CompanyCode" & GBString.VBtoSQLEgal(CompanyCode)

        ' String.IsNullOrEmpty treats Nothing and "" alike, so either one skips the criterion.
        If Not String.IsNullOrEmpty(Name) Then
            requete += " AND Name" & GBString.VBtoSQLEgal(Name)
        End If
        If Not String.IsNullOrEmpty(surname) Then
            requete += " AND SurName" & GBString.VBtoSQLEgal(surname)
        End If
        ' #12:00:00 AM# is the default Date value (Date.MinValue at midnight), so an unset
        ' Birthdate adds no condition. The date is encoded with DateVBtoSQL, date only, unlike the
        ' date-time encoding used elsewhere.
        If Birthdate <> #12:00:00 AM# Then
            requete += " AND BirthDate=" & GBDate.DateVBtoSQL(Birthdate, MyMDB.BaseType)
        End If
        If Not String.IsNullOrEmpty(Mail) Then
            requete += " AND Mail" & GBString.VBtoSQLEgal(Mail)
        End If
        Dim nb As Integer
        If MyMDB.ExecuteQueryWithResult(requete, resultat, nb) Then
            If nb = 0 Then Return listClients
            Do While Not resultat.EOF
                Dim client As GClient
                client = New GClient()
                InitWithResult(resultat, client, MyMDB.BaseType)
                listClients.Add(client)
                resultat.MoveNext()
            Loop
            resultat.Close()
        Else
            GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 0, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindAllClientPerModificationDate", CompanyCode & " " & Name)
            Return Nothing
        End If
        Return listClients
    End Function

    ''' <summary>
    ''' Inserts a badge history row while keeping one favourite per client and the Miles contract
    ''' links in step. A new favourite causes the current favourite to be looked up first and
    ''' unflagged after the insert. A non-favourite becomes favourite when the client has no badge
    ''' rows at all. For a Miles card, UpdateAllMilesCards then propagates contract and owner. With
    ''' GCommit every step shares one transaction on MyMDB.
    ''' </summary>
    Public Function AddNewBadgeHisto(ByVal BadgeHisto As GBadgeHisto, _
                                        ByVal GCommit As Boolean,
                                        ByVal MyMDB As GBasic.GMDB) As Boolean
        AddNewBadgeHisto = True
        Dim Request As String
        Dim newInternalRef As Double
        Dim theFavBadge As GBadgeHisto


        'Récupération du badge favori actuel, ou badge marqué favori si c'est le premier badge du client ajouté dans l'histo badge
        theFavBadge = Nothing
        ' Favourite is tested on the incoming object, so the caller's choice decides which of the
        ' two branches runs.
        If BadgeHisto.Favourite.Value Then
            theFavBadge = New GBadgeHisto
            ' The old favourite must be read before the insert. Afterwards two rows would carry
            ' Favourite, and FindFavouriteBadgeHisto, which demands exactly one, would fail. When
            ' none is found, theFavBadge becomes Nothing and nothing is unflagged later.
            If Not FindFavouriteBadgeHisto(BadgeHisto.CompanyCode, BadgeHisto.Client_Code, theFavBadge, MyMDB) Then
                theFavBadge = Nothing
            End If
        Else
            ' Non-favourite branch: count the client's existing badge rows to detect a first
            ' badge.
            Dim myResult As GBasic.GMDBResultSet = Nothing
            Dim nbResultats As Integer = 0
            Dim requete As String = "SELECT COUNT(InternalRef) AS Quantity"
            requete &= " FROM BadgeHisto"
            requete &= " WHERE CompanyCode" & BadgeHisto.CompanyCode.VBtoSQLEgal
            requete &= " AND Client_Code" & BadgeHisto.Client_Code.VBtoSQLEgal

            ' AndAlso short-circuits, so Quantity is read only when the query ran and returned its
            ' one row. A client with no badges gives 0 and the new badge becomes favourite; with 3
            ' existing badges the flag stays as passed.
            If (MyMDB.ExecuteQueryWithResult(requete, myResult, nbResultats)) AndAlso (nbResultats = 1) AndAlso (myResult.rdoColumns("Quantity").Value = 0) Then
                BadgeHisto.Favourite.Value = True
            End If
        End If

        ' The InternalRef written is generated here, whatever BadgeHisto.InternalRef holds. The
        ' generated value goes only into the SQL; BadgeHisto.InternalRef itself is not updated.
        newInternalRef = GBasicGBGlobal_definst.GB.InternalRef()
        ' CreationDate is overwritten with the current time on the caller's object before being
        ' encoded.
        BadgeHisto.CreationDate.Value = Now
        Request = "INSERT INTO BadgeHisto (CompanyCode,InternalRef,Client_Code,NumBadge,"
        Request = Request & "CreationDate,DeliveryDate,EndValidityDate,Valid,CauseDate,"
        Request = Request & "Cause_ListCode,CashState_InternalRef,Manual,Main_NumBadge,"
        Request = Request & "CardSystemCode,CardType,ContractCode,UnpaidCard,Favourite,MilesOwner_CompanyCode,MilesOwner_Code)"
        Request = Request & " VALUES (" & BadgeHisto.CompanyCode.VBtoSQL
        Request = Request & "," & newInternalRef
        Request = Request & "," & BadgeHisto.Client_Code.VBtoSQL
        Request = Request & "," & BadgeHisto.NumBadge.VBtoSQL
        Request = Request & "," & BadgeHisto.CreationDate.DateTimeVBtoSQL(MyMDB.BaseType)
        Request = Request & "," & BadgeHisto.DeliveryDate.DateTimeVBtoSQL(MyMDB.BaseType)
        Request = Request & "," & BadgeHisto.EndValidityDate.DateTimeVBtoSQL(MyMDB.BaseType)
        Request = Request & "," & BadgeHisto.Valid.VBtoSQL(MyMDB.BaseType)
        Request = Request & "," & BadgeHisto.CauseDate.DateTimeVBtoSQL(MyMDB.BaseType)
        Request = Request & "," & BadgeHisto.Cause_ListCode.VBtoSQL
        Request = Request & "," & BadgeHisto.CashState_InternalRef.VBtoSQL
        Request = Request & "," & BadgeHisto.Manual.VBtoSQL(MyMDB.BaseType)
        Request = Request & "," & BadgeHisto.Main_NumBadge.VBtoSQL
        Request = Request & "," & CInt(BadgeHisto.CardSystemCode)
        Request = Request & "," & CInt(BadgeHisto.CardType)
        Request = Request & "," & BadgeHisto.ContractCode.VBtoSQL
        Request = Request & "," & BadgeHisto.UnpaidCard.VBtoSQL(MyMDB.BaseType)
        Request = Request & "," & BadgeHisto.Favourite.VBtoSQL(MyMDB.BaseType)
        Request = Request & "," & BadgeHisto.MilesOwner_CompanyCode.VBtoSQL
        Request = Request & "," & BadgeHisto.MilesOwner_Code.VBtoSQL
        Request = Request & ")"

        If GCommit Then AddNewBadgeHisto = MyMDB.BeginTransaction()
        If AddNewBadgeHisto Then AddNewBadgeHisto = MyMDB.ExecuteQuery(Request)
        ' Only Miles cards trigger the propagation, and only after a successful insert. Its
        ' failure makes the whole result False, which EndTransaction then receives along with the
        ' insert.
        If AddNewBadgeHisto AndAlso BadgeHisto.CardType = GData.GDeclaration.ECardType.CTMiles Then
            AddNewBadgeHisto = UpdateAllMilesCards(BadgeHisto.CompanyCode, _
                                                    BadgeHisto.Client_Code, _
                                                    BadgeHisto.MilesOwner_CompanyCode, _
                                                    BadgeHisto.MilesOwner_Code,
                                                    BadgeHisto.ContractCode, _
                                                    MyMDB)
        End If

        If AddNewBadgeHisto Then
            ' Unflagging uses the old badge's company and InternalRef, so it changes that single
            ' row and nothing else.
            If Not theFavBadge Is Nothing Then
                AddNewBadgeHisto = UncheckOldFavouriteBadgeHisto(theFavBadge.CompanyCode, theFavBadge.InternalRef, MyMDB)
            End If
        End If

        ' The transaction, when opened here, ends after the insert, the Miles propagation and the
        ' unflagging, with the combined outcome.
        If GCommit Then MyMDB.EndTransaction(AddNewBadgeHisto)

        If Not AddNewBadgeHisto Then
            GGlobal.GGCI.Error.Class = "GMClient"
            GGlobal.GGCI.Error.Method = "AddNewBadgeHisto"
            GGlobal.GGCI.Error.Info = BadgeHisto.CompanyCode.Value & " " & BadgeHisto.Client_Code.Value
        End If
    End Function

    ''' <summary>
    ''' Deletes one badge history row by company and InternalRef. Nothing here reassigns the
    ''' favourite flag, so deleting the favourite leaves the client with none until another badge is
    ''' saved as favourite. Error context is recorded only on the direct-execution path.
    ''' </summary>
    Public Function DeleteBadgeHisto(ByVal BadgeHisto As GBadgeHisto, ByVal GCommit As Boolean) As Boolean
        Dim Request As String
        Dim MMyQuery As GGQuery.GQuery

        DeleteBadgeHisto = True

        Request = "DELETE FROM BadgeHisto"
        Request = Request & " WHERE CompanyCode" & BadgeHisto.CompanyCode.VBtoSQLEgal
        Request = Request & " AND InternalRef" & BadgeHisto.InternalRef.VBtoSQLEgal

        ' In ByQuery mode a new GQuery carries the DELETE and GCommit plays no part.
        If GGlobal.GGCI.ByQuery Then
            MMyQuery = New GGQuery.GQuery
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteBadgeHisto Then DeleteBadgeHisto = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteBadgeHisto Then DeleteBadgeHisto = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteBadgeHisto)

            If Not DeleteBadgeHisto Then
                GGlobal.GGCI.Error.Class = "GMClient"
                GGlobal.GGCI.Error.Method = "DeleteBadgeHisto"
                GGlobal.GGCI.Error.Info = BadgeHisto.CompanyCode.Value & " " & BadgeHisto.Client_Code.Value
            End If
        End If
    End Function

    'Suppression de tous les numéros de cartes d'un client
    Public Function DeleteAllBadgeHistoOfClient(ByVal Client As GClient, ByVal GCommit As Boolean) As Boolean
        ' Removes every badge history row of the client, with the same ByQuery and transaction
        ' branching as DeleteBadgeHisto. DeleteClient issues the same DELETE as one of its steps.
        Dim Request As String
        Dim MMyQuery As GGQuery.GQuery

        DeleteAllBadgeHistoOfClient = True

        Request = "DELETE FROM BadgeHisto"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Client_Code" & Client.Code.VBtoSQLEgal

        If GGlobal.GGCI.ByQuery Then
            MMyQuery = New GGQuery.GQuery
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteAllBadgeHistoOfClient Then DeleteAllBadgeHistoOfClient = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteAllBadgeHistoOfClient Then DeleteAllBadgeHistoOfClient = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteAllBadgeHistoOfClient)

            If Not DeleteAllBadgeHistoOfClient Then
                GGlobal.GGCI.Error.Class = "GMClient"
                GGlobal.GGCI.Error.Method = "DeleteAllBadgeHistoOfClient"
                GGlobal.GGCI.Error.Info = Client.CompanyCode.Value & " " & Client.Code.Value
            End If
        End If
    End Function

    ''' <summary>
    ''' Rewrites a badge history row by company and InternalRef. Like AddNewBadgeHisto, it then
    ''' propagates Miles contract data and clears the previous favourite. All queries use the
    ''' default connection. In ByQuery mode the main UPDATE goes through GGQuery.GQuery while the
    ''' follow-up updates run directly on GGlobal.GGCI.MDB, outside any GCommit transaction.
    ''' </summary>
    Public Function UpdateBadgeHisto(ByVal BadgeHisto As GBadgeHisto,
                                            ByVal GCommit As Boolean) As Boolean
        UpdateBadgeHisto = True

        Dim theFavBadge As GBadgeHisto
        theFavBadge = Nothing
        ' The favourite lookup happens before the UPDATE for the same reason as in
        ' AddNewBadgeHisto: afterwards two rows might carry the flag.
        If BadgeHisto.Favourite.Value Then
            theFavBadge = New GBadgeHisto
            ' The current favourite is discarded when none is found or when it is this very badge,
            ' so re-saving the favourite does not unflag itself. If badge R2 is favourite and R5
            ' is saved as favourite, R2 is unflagged; if R2 itself is saved again, nothing is
            ' unflagged.
            If Not FindFavouriteBadgeHisto(BadgeHisto.CompanyCode, BadgeHisto.Client_Code, theFavBadge) OrElse _
                (BadgeHisto.CompanyCode.Value = theFavBadge.CompanyCode.Value AndAlso _
                 BadgeHisto.InternalRef.Value = theFavBadge.InternalRef.Value) Then
                theFavBadge = Nothing
            End If
        End If

        Dim Request As String
        Dim MMyQuery As GGQuery.GQuery

        ' The SET list covers every column except CompanyCode and InternalRef, the key, so
        ' Client_Code can move a badge to another client of the same company.
        Request = "UPDATE BadgeHisto SET Client_Code=" & BadgeHisto.Client_Code.VBtoSQL
        Request = Request & ", NumBadge=" & BadgeHisto.NumBadge.VBtoSQL
        Request = Request & ", CreationDate=" & BadgeHisto.CreationDate.DateTimeVBtoSQL(GGlobal.GGCI.BaseType)
        Request = Request & ", DeliveryDate=" & BadgeHisto.DeliveryDate.DateTimeVBtoSQL(GGlobal.GGCI.BaseType)
        Request = Request & ", EndValidityDate=" & BadgeHisto.EndValidityDate.DateTimeVBtoSQL(GGlobal.GGCI.BaseType)
        Request = Request & ", Valid=" & BadgeHisto.Valid.VBtoSQL(GGlobal.GGCI.BaseType)
        Request = Request & ", CauseDate=" & BadgeHisto.CauseDate.DateTimeVBtoSQL(GGlobal.GGCI.BaseType)
        Request = Request & ", Manual=" & BadgeHisto.Manual.VBtoSQL(GGlobal.GGCI.BaseType)
        Request = Request & ", Cause_ListCode=" & BadgeHisto.Cause_ListCode.VBtoSQL
        Request = Request & ", CashState_InternalRef=" & BadgeHisto.CashState_InternalRef.VBtoSQL
        Request = Request & ", Main_NumBadge=" & BadgeHisto.Main_NumBadge.VBtoSQL
        Request = Request & ", CardSystemCode=" & CInt(BadgeHisto.CardSystemCode)
        Request = Request & ", CardType=" & CInt(BadgeHisto.CardType)
        Request = Request & ", ContractCode=" & BadgeHisto.ContractCode.VBtoSQL
        Request = Request & ", UnpaidCard=" & BadgeHisto.UnpaidCard.VBtoSQL(GGlobal.GGCI.BaseType)
        Request = Request & ", Favourite=" & BadgeHisto.Favourite.VBtoSQL(GGlobal.GGCI.BaseType)
        Request = Request & ", MilesOwner_CompanyCode=" & BadgeHisto.MilesOwner_CompanyCode.VBtoSQL
        Request = Request & ", MilesOwner_Code=" & BadgeHisto.MilesOwner_Code.VBtoSQL
        Request = Request & " WHERE CompanyCode" & BadgeHisto.CompanyCode.VBtoSQLEgal
        Request = Request & " AND InternalRef" & BadgeHisto.InternalRef.VBtoSQLEgal

        ' Both branches run the same three steps in the same order: row update, Miles propagation
        ' for CTMiles cards, then unflagging the old favourite.
        If GGlobal.GGCI.ByQuery Then
            MMyQuery = New GGQuery.GQuery
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If UpdateBadgeHisto Then UpdateBadgeHisto = MMyQuery.AddNew(True)
            If UpdateBadgeHisto AndAlso BadgeHisto.CardType = GData.GDeclaration.ECardType.CTMiles Then
                UpdateBadgeHisto = UpdateAllMilesCards(BadgeHisto.CompanyCode, _
                                                        BadgeHisto.Client_Code, _
                                                        BadgeHisto.MilesOwner_CompanyCode, _
                                                        BadgeHisto.MilesOwner_Code, _
                                                        BadgeHisto.ContractCode)
            End If
            If UpdateBadgeHisto Then
                If Not theFavBadge Is Nothing Then
                    UpdateBadgeHisto = UncheckOldFavouriteBadgeHisto(theFavBadge.CompanyCode, theFavBadge.InternalRef)
                End If
            End If
        Else
            ' Direct path: with GCommit all three steps share one transaction on GGlobal.GGCI,
            ' ended with the combined result.
            If GCommit Then UpdateBadgeHisto = GGlobal.GGCI.BeginTransaction()
            If UpdateBadgeHisto Then UpdateBadgeHisto = GGlobal.GGCI.ExecuteQuery(Request)
            If UpdateBadgeHisto AndAlso BadgeHisto.CardType = GData.GDeclaration.ECardType.CTMiles Then
                UpdateBadgeHisto = UpdateAllMilesCards(BadgeHisto.CompanyCode, _
                                                        BadgeHisto.Client_Code, _
                                                        BadgeHisto.MilesOwner_CompanyCode, _
                                                        BadgeHisto.MilesOwner_Code, _
                                                        BadgeHisto.ContractCode)
            End If
            If UpdateBadgeHisto Then
                If Not theFavBadge Is Nothing Then
                    UpdateBadgeHisto = UncheckOldFavouriteBadgeHisto(theFavBadge.CompanyCode, theFavBadge.InternalRef)
                End If
            End If
            If GCommit Then GGlobal.GGCI.EndTransaction(UpdateBadgeHisto)
            If Not UpdateBadgeHisto Then
                GGlobal.GGCI.Error.Class = "GMClient"
                GGlobal.GGCI.Error.Method = "UpdateBadgeHisto"
                GGlobal.GGCI.Error.Info = BadgeHisto.CompanyCode.Value & " " & BadgeHisto.Client_Code.Value
            End If
        End If
    End Function

    ''' <summary>
    ''' Finds the client's invalid badge with the latest CauseDate, through a subquery over the same
    ''' WHERE text. Exactly one row must match: two blocked badges sharing the latest CauseDate, or
    ''' none at all, return False with an error. A row whose CauseDate is NULL never equals the MAX
    ''' and is not picked.
    ''' </summary>
    Public Function FindLastBadgeHistoBlocked(ByVal CompanyCode As GBasic.GBString,
                                                ByVal ClientCode As GBasic.GBString,
                                                ByRef BadgeHisto As GBadgeHisto) As Boolean
        Dim myResult As GBasic.GMDBResultSet
        Dim Nbr As Integer
        Dim Request As String
        Dim ReqClauseWhere As String
        Dim V As GBasic.GBBoolean

        myResult = Nothing
        V = New GBasic.GBBoolean
        V.Value = False

        Request = "SELECT CompanyCode,InternalRef,Client_Code,NumBadge,CreationDate,DeliveryDate,"
        Request = Request & "EndValidityDate,Valid,CauseDate,Cause_ListCode,CashState_InternalRef,"
        Request = Request & "Manual,Main_NumBadge,CardSystemCode,CardType,ContractCode,UnpaidCard,Favourite,"
        Request = Request & "MilesOwner_CompanyCode,MilesOwner_Code"
        Request = Request & " FROM BadgeHisto"

        ' The WHERE is kept in its own string so the MAX subquery below can reuse it word for
        ' word.
        ReqClauseWhere = " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        ' Valid is encoded through a GBBoolean set to False, so the literal matches the driver
        ' type as in every flag comparison of this class.
        ReqClauseWhere = ReqClauseWhere & " AND Valid=" & V.VBtoSQL(GGlobal.GGCI.BaseType)
        ReqClauseWhere = ReqClauseWhere & " AND Client_Code" & ClientCode.VBtoSQLEgal
        Request = Request & ReqClauseWhere

        ' The subquery restricts MAX(CauseDate) to the same company, client and Valid = False rows
        ' as the outer query.
        Request = Request & " AND CauseDate=(SELECT Max(CauseDate) FROM BadgeHisto" & ReqClauseWhere & ")"


        If GGlobal.GGCI.ExecuteQueryWithResult(Request, myResult, Nbr) Then
            ' Message number 3 here and 1 in FindBadgeHisto match the Error_Renamed ordinals of
            ' these methods.
            If Nbr <> 1 Then
                GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 3, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindLastBadgeHistoBlocked", CompanyCode.Value)
                FindLastBadgeHistoBlocked = False
            Else
                InitBadgeHisto(myResult, BadgeHisto)
                FindLastBadgeHistoBlocked = True
            End If
        Else
            GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 3, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindLastBadgeHistoBlocked", CompanyCode.Value)
            FindLastBadgeHistoBlocked = False
        End If

        If Not myResult Is Nothing Then myResult.Close()

    End Function


    ''' <summary>
    ''' Reads one badge row by its company and InternalRef. Any count other than one logs an error
    ''' and returns False, and BadgeHisto is filled only on success.
    ''' </summary>
    Public Function FindBadgeHisto(ByVal CompanyCode As GBasic.GBString,
                                    ByVal InternalRef As GBasic.GBString,
                                    ByRef BadgeHisto As GBadgeHisto) As Boolean


        Dim myResult As GBasic.GMDBResultSet
        Dim Nbr As Integer
        Dim Request As String

        myResult = Nothing

        FindBadgeHisto = True

        Request = "SELECT CompanyCode,InternalRef,Client_Code,NumBadge,CreationDate,"
        Request = Request & "DeliveryDate,EndValidityDate,Valid,CauseDate,Cause_ListCode,"
        Request = Request & "CashState_InternalRef,Manual,Main_NumBadge,CardSystemCode,"
        Request = Request & "CardType,ContractCode,UnpaidCard,Favourite,"
        Request = Request & "MilesOwner_CompanyCode,MilesOwner_Code"

        Request = Request & " FROM BadgeHisto "
        Request = Request & " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        Request = Request & " AND InternalRef" & InternalRef.VBtoSQLEgal

        FindBadgeHisto = GGlobal.GGCI.ExecuteQueryWithResult(Request, myResult, Nbr)
        If FindBadgeHisto Then
            ' InternalRef is expected to be unique within a company, so a count other than 1 is
            ' reported as an error.
            If Nbr <> 1 Then
                GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 1, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindBadgeHisto", CompanyCode.Value & " " & InternalRef.Value)
                FindBadgeHisto = False
            Else
                InitBadgeHisto(myResult, BadgeHisto)
            End If
        Else
            GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 1, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindBadgeHisto", CompanyCode.Value & " " & InternalRef.Value)
        End If

        If myResult IsNot Nothing Then myResult.Close()

    End Function


    ''' <summary>
    ''' Overload that searches on the default connection.
    ''' </summary>
    Public Function FindFavouriteBadgeHisto(ByVal Client_CompanyCode As GBasic.GBString,
                                            ByVal Client_Code As GBasic.GBString,
                                            ByRef BadgeHisto As GBadgeHisto) As Boolean
        Return FindFavouriteBadgeHisto(Client_CompanyCode, Client_Code, BadgeHisto, GGlobal.GGCI.MDB)
    End Function

    ''' <summary>
    ''' Loads the client's favourite badge. Success needs the query to run and return exactly one
    ''' favourite row. Zero rows or several favourites return False with an error; AddNewBadgeHisto
    ''' and UpdateBadgeHisto treat that as "no previous favourite" and unflag nothing.
    ''' </summary>
    Public Function FindFavouriteBadgeHisto(ByVal Client_CompanyCode As GBasic.GBString,
                                            ByVal Client_Code As GBasic.GBString,
                                            ByRef BadgeHisto As GBadgeHisto, _
                                            ByVal MyMDB As GBasic.GMDB) As Boolean
        Dim myResult As GBasic.GMDBResultSet
        Dim Nbr As Integer
        Dim request As String

        myResult = Nothing
        request = "SELECT CompanyCode,InternalRef,Client_Code,NumBadge,CreationDate,DeliveryDate,"
        request = request & "EndValidityDate,Valid,CauseDate,Cause_ListCode,CashState_InternalRef,"
        request = request & "Manual,Main_NumBadge,CardSystemCode,CardType,ContractCode,UnpaidCard,Favourite,MilesOwner_CompanyCode,MilesOwner_Code"
        request = request & " FROM BadgeHisto"
        request = request & " WHERE CompanyCode" & Client_CompanyCode.VBtoSQLEgal
        request = request & " AND Client_Code" & Client_Code.VBtoSQLEgal
        ' The True literal is built by a throwaway GBBoolean so it follows MyMDB's driver type.
        request = request & " AND Favourite=" & New GBBoolean(True).VBtoSQL(MyMDB.BaseType)

        FindFavouriteBadgeHisto = MyMDB.ExecuteQueryWithResult(request, myResult, Nbr)

        If FindFavouriteBadgeHisto Then
            ' With a result set present, any count other than one fails; otherwise the current row
            ' is decoded into BadgeHisto.
            If (Nbr <> 1) And (Not myResult Is Nothing) Then
                FindFavouriteBadgeHisto = False
                GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 14, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindFavouriteBadgeHisto")
            Else
                InitBadgeHisto(myResult, BadgeHisto)
            End If
        Else
            GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 14, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindFavouriteBadgeHisto")
        End If
        If myResult IsNot Nothing Then myResult.Close()
    End Function

    ''' <summary>
    ''' Fills table with the favourite badges of every client that the list pad's filters select. It
    ''' reuses the filter WHERE from BuildObjectsPadRequest with view creation turned off. The
    ''' client view must therefore already exist, for instance from an earlier UpdateObjectsPadTable
    ''' call for the same company and cash desk. Columns not needed here are returned as empty
    ''' strings.
    ''' </summary>
    Public Function UpdateFavouriteBadgesTable(ByRef CompanyCode As GBasic.GBString,
                                        ByVal filtersFromString As Dictionary(Of String, GBasic.GBString),
                                        ByVal filtersFromInfoList As Dictionary(Of String, GBasic.GBString),
                                        ByVal filtersFromTimePeriod As Dictionary(Of String, GBasic.GBTimePeriod),
                                        ByVal sortDirections As Dictionary(Of String, GBasic.GDeclaration.ESortDirection),
                                        ByVal familyCodeAndCompany As GBasic.GCodeAndCompany,
                                        ByVal isMilesAccountLimitation As Boolean,
                                        ByRef table As DataTable) As Boolean
        Dim requete As String
        'Champs de la requete degradee
        requete = "SELECT "
        ' FormatId receives SQL fragments instead of literal codes. With the opening quote before
        ' it, the text becomes an expression the database evaluates per row, giving each badge an
        ' Id built like the view's Id column. The same construction in CreateClientsView keeps the
        ' two comparable.
        requete &= "'" & GGBasic.FormatId(New GBasic.GBString("' + RTRIM(CompanyCode) + '"), New GBasic.GBString("' + RTRIM(Client_Code)")) & " AS B2CCustomerId,"
        ' CardNumber is the only value taken from the badge besides CauseDate and Favourite; the
        ' other columns are fixed empty strings.
        requete &= " NumBadge AS CardNumber, '' AS CreationDate, '' AS DeliveryDate, '' AS EndValidityDate,"
        ' CauseDate goes through GReplaceDateNullByNull for the current driver, the same
        ' conversion CreateClientsView applies to BirthDate.
        requete &= GBasicGBGlobal_definst.GB.SQLConverter.GReplaceDateNullByNull(GGlobal.GGCI.BaseType, "[BadgeHisto].[CauseDate]", "CauseDate") & ", '' AS CauseListCode, '' AS Contrat, '' AS ContractCode, Favourite"
        requete &= " FROM BadgeHisto"
        'Filtre en plus pour la requete degradee
        requete &= " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        ' Only favourite rows of the requested company are candidates before the client
        ' restriction is added.
        requete &= " AND Favourite=" & New GBBoolean(True).VBtoSQL(GGlobal.GGCI.BaseType)
        'Décomposition de la requete sur les clients
        Dim clientsFromClause As New Text.StringBuilder(" FROM " & Me.GetClientsViewTableName(CompanyCode))
        Dim whereClause As New Text.StringBuilder
        Dim selectClause As New StringBuilder
        Dim orderByClause As New StringBuilder
        Dim reverseOrderByClause As New StringBuilder
        ' sortDirections must not be Nothing, because BuildObjectsPadRequest enumerates its keys
        ' without a check even though only the WHERE is used here.
        Dim success As Boolean = Me.BuildObjectsPadRequest(CompanyCode, filtersFromString, filtersFromInfoList, filtersFromTimePeriod, sortDirections, familyCodeAndCompany, isMilesAccountLimitation, False, selectClause, orderByClause, reverseOrderByClause, whereClause)
        If success Then
            'Ajout de la restriction sur les id client
            requete &= " AND '" & GGBasic.FormatId(New GBasic.GBString("' + RTRIM(CompanyCode) + '"), New GBasic.GBString("' + RTRIM(Client_Code)"))
            ' The badge's computed Id must be among the Ids the view returns under the pad
            ' filters. If filter building fails, the table is left untouched and False is
            ' returned.
            requete &= " IN (SELECT Id " + clientsFromClause.ToString + whereClause.ToString + ")"
            success = GGlobal.GGCI.ExecuteQueryWithResultNoNbr(requete, table)
        End If
        UpdateFavouriteBadgesTable = success
    End Function

    ''' <summary>
    ''' Lists the non-empty families, with one row per member client, for the clients the pad's
    ''' filters select. Uses the same view precondition and Id construction as
    ''' UpdateFavouriteBadgesTable; the Miles limitation is always off here.
    ''' </summary>
    Public Function UpdateB2CCustomerFamiliesTable(ByRef CompanyCode As GBasic.GBString,
                                         ByVal filtersFromString As Dictionary(Of String, GBasic.GBString),
                                         ByVal filtersFromInfoList As Dictionary(Of String, GBasic.GBString),
                                         ByVal filtersFromTimePeriod As Dictionary(Of String, GBasic.GBTimePeriod),
                                         ByVal sortDirections As Dictionary(Of String, GBasic.GDeclaration.ESortDirection),
                                         ByVal familyCodeAndCompany As GBasic.GCodeAndCompany,
                                         ByRef table As DataTable) As Boolean
        Dim requete As String
        'Champs de la requete degradee
        requete = "SELECT "
        ' Company, code and label of each family are right-trimmed so padded columns compare and
        ' display without trailing blanks.
        requete &= "RTRIM(F.CompanyCode) AS CompanyId, RTRIM(F.Code) AS Id, RTRIM(F.Label) AS [Name],"
        ' B2CCustomerId is computed from the member row, so each family appears once per member
        ' client that passes the filters.
        requete &= "'" & GGBasic.FormatId(New GBasic.GBString("' + RTRIM(M.CompanyCode) + '"), New GBasic.GBString("' + RTRIM(M.Client_Code)")) & " AS B2CCustomerId"
        requete &= " FROM Family AS F, Member AS M"
        'Filtres en plus pour la requete degradee
        requete &= " WHERE F.CompanyCode" & CompanyCode.VBtoSQLEgal
        ' Only families whose Empty flag is False are listed.
        requete &= " AND F.Empty=" & New GBBoolean(False).VBtoSQL(GGlobal.GGCI.BaseType)
        requete &= " AND F.CompanyCode=M.CompanyCode"
        requete &= " AND F.Code=M.Family_Code"
        'Décomposition de la requete sur les clients
        Dim clientsFromClause As New Text.StringBuilder(" FROM " & Me.GetClientsViewTableName(CompanyCode))
        Dim whereClause As New Text.StringBuilder
        Dim selectClause As New StringBuilder
        Dim orderByClause As New StringBuilder
        Dim reverseOrderByClause As New StringBuilder
        ' The two False arguments turn off the Miles limitation and view creation.
        Dim success As Boolean = Me.BuildObjectsPadRequest(CompanyCode, filtersFromString, filtersFromInfoList, filtersFromTimePeriod, sortDirections, familyCodeAndCompany, False, False, selectClause, orderByClause, reverseOrderByClause, whereClause)
        If success Then
            'Ajout de la restriction sur les id client
            requete &= " AND '" & GGBasic.FormatId(New GBasic.GBString("' + RTRIM(M.CompanyCode) + '"), New GBasic.GBString("' + RTRIM(M.Client_Code)"))
            ' Same restriction as in UpdateFavouriteBadgesTable, applied to the member's computed
            ' Id.
            requete &= " IN (SELECT Id " + clientsFromClause.ToString + whereClause.ToString + ")"
            success = GGlobal.GGCI.ExecuteQueryWithResultNoNbr(requete, table)
        End If
        UpdateB2CCustomerFamiliesTable = success
    End Function

    ''' <summary>
    ''' Overload used by UpdateBadgeHisto, bound to the default connection.
    ''' </summary>
    Private Function UncheckOldFavouriteBadgeHisto(ByVal Badge_CompanyCode As GBasic.GBString,
                                                    ByVal Badge_InternalRef As GBasic.GBString) As Boolean
        Return UncheckOldFavouriteBadgeHisto(Badge_CompanyCode, Badge_InternalRef, GGlobal.GGCI.MDB)
    End Function

    ''' <summary>
    ''' Clears Favourite on a single badge row. It makes no transaction calls, so it runs inside
    ''' whatever transaction its caller opened on MyMDB.
    ''' </summary>
    Private Function UncheckOldFavouriteBadgeHisto(ByVal Badge_CompanyCode As GBasic.GBString,
                                                    ByVal Badge_InternalRef As GBasic.GBString,
                                                    ByVal MyMDB As GBasic.GMDB) As Boolean
        Dim request As String

        request = "UPDATE BadgeHisto SET Favourite=" & New GBBoolean(False).VBtoSQL(MyMDB.BaseType)
        request = request & " WHERE CompanyCode" & Badge_CompanyCode.VBtoSQLEgal
        request = request & " AND InternalRef" & Badge_InternalRef.VBtoSQLEgal

        ' The initial True is overwritten straight away by ExecuteQuery's result.
        UncheckOldFavouriteBadgeHisto = True
        UncheckOldFavouriteBadgeHisto = MyMDB.ExecuteQuery(request)
    End Function


    ''' <summary>
    ''' Opens the shared HistoResult cursor over the badge history of a company, optionally narrowed
    ''' to one client, and decodes the first row. An empty Client_Code lists every client's badges.
    ''' Zero rows closes the cursor and returns False with an error; FindNextBadgeHisto must then
    ''' not be called.
    ''' </summary>
    Public Function FindFirstBadgeHisto(ByVal CompanyCode As GBasic.GBString,
                                        ByVal Client_Code As GBasic.GBString,
                                        ByRef BadgeHisto As GBadgeHisto) As Boolean

        Dim Request As String
        Dim Nbr As Integer

        FindFirstBadgeHisto = True

        Request = "SELECT CompanyCode,InternalRef,Client_Code,NumBadge,CreationDate,DeliveryDate,"
        Request = Request & "EndValidityDate,Valid,CauseDate,Cause_ListCode,CashState_InternalRef,"
        Request = Request & "Manual,Main_NumBadge,CardSystemCode,CardType,ContractCode,UnpaidCard,Favourite,"
        Request = Request & "MilesOwner_CompanyCode,MilesOwner_Code"
        Request = Request & " FROM BadgeHisto"
        Request = Request & " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        ' A client condition is added only when Client_Code.Value is not the empty string.
        If Client_Code.Value <> "" Then Request = Request & " AND Client_Code" & Client_Code.VBtoSQLEgal

        ' The cursor is stored in the field HistoResult, not a local, so FindNextBadgeHisto can
        ' continue from it.
        FindFirstBadgeHisto = GGlobal.GGCI.ExecuteQueryWithResult(Request, HistoResult, Nbr)

        ' Zero rows counts as failure even though the query ran, matching FindFirstClient.
        If Nbr = 0 And Not HistoResult Is Nothing Then
            HistoResult.Close()
            FindFirstBadgeHisto = False
        End If

        If FindFirstBadgeHisto Then
            InitBadgeHisto(HistoResult, BadgeHisto)
        End If

        'Pas d'histo
        If Not FindFirstBadgeHisto Then
            GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 2, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "FindFirstBadgeHisto")
        End If

    End Function

    ''' <summary>
    ''' Continues the enumeration started by FindFirstBadgeHisto; call it only after that returned
    ''' True. At EOF it closes HistoResult and returns False. InitBadgeHisto skips null columns, so
    ''' if the caller refills the same object, a null in the next row keeps the previous row's value
    ''' for that field.
    ''' </summary>
    Public Function FindNextBadgeHisto(ByRef BadgeHisto As GBadgeHisto) As Boolean
        FindNextBadgeHisto = True

        ' The first row was already decoded by FindFirstBadgeHisto, so moving first is what yields
        ' the second badge on the first call.
        HistoResult.MoveNext()

        If HistoResult.EOF Then
            FindNextBadgeHisto = False
            HistoResult.Close()
        End If

        If FindNextBadgeHisto Then
            InitBadgeHisto(HistoResult, BadgeHisto)
        End If
    End Function

    ''' <summary>
    ''' Copies the current row into BadgeHisto. Six nullable columns are assigned only when not
    ''' DBNull, so an object reused across rows can carry stale values in them. Every badge SELECT
    ''' in this class lists the twenty columns read here.
    ''' </summary>
    Private Sub InitBadgeHisto(ByVal myResult As GBasic.GMDBResultSet, ByRef BadgeHisto As GBadgeHisto)

        BadgeHisto.CompanyCode.SQLToVB(myResult.rdoColumns("CompanyCode").Value)
        BadgeHisto.InternalRef.SQLToVB(myResult.rdoColumns("InternalRef").Value)
        BadgeHisto.Client_Code.SQLToVB(myResult.rdoColumns("Client_Code").Value)
        BadgeHisto.NumBadge.SQLToVB(myResult.rdoColumns("NumBadge").Value)
        BadgeHisto.CreationDate.Value = myResult.rdoColumns("CreationDate").Value
        BadgeHisto.DeliveryDate.Value = myResult.rdoColumns("DeliveryDate").Value
        ' EndValidityDate, CauseDate, Cause_ListCode, CashState_InternalRef, CardSystemCode and
        ' CardType are the guarded columns; the remaining ones are assigned unconditionally.
        If Not IsDBNull(myResult.rdoColumns("EndValidityDate").Value) Then
            BadgeHisto.EndValidityDate.Value = myResult.rdoColumns("EndValidityDate").Value
        End If
        BadgeHisto.Valid.Value = myResult.rdoColumns("Valid").Value
        If Not IsDBNull(myResult.rdoColumns("CauseDate").Value) Then
            BadgeHisto.CauseDate.Value = myResult.rdoColumns("CauseDate").Value
        End If
        If Not IsDBNull(myResult.rdoColumns("Cause_ListCode").Value) Then
            BadgeHisto.Cause_ListCode.SQLToVB(myResult.rdoColumns("Cause_ListCode"))
        End If
        If Not IsDBNull(myResult.rdoColumns("CashState_InternalRef").Value) Then
            BadgeHisto.CashState_InternalRef.SQLToVB(myResult.rdoColumns("CashState_InternalRef").Value)
        End If
        BadgeHisto.Manual.Value = myResult.rdoColumns("Manual").Value
        BadgeHisto.Main_NumBadge.SQLToVB(myResult.rdoColumns("Main_NumBadge").Value)
        BadgeHisto.UnpaidCard.Value = myResult.rdoColumns("UnpaidCard").Value
        BadgeHisto.Favourite.Value = myResult.rdoColumns("Favourite").Value
        BadgeHisto.MilesOwner_CompanyCode.SQLToVB(myResult.rdoColumns("MilesOwner_CompanyCode").Value)
        BadgeHisto.MilesOwner_Code.SQLToVB(myResult.rdoColumns("MilesOwner_Code").Value)
        If Not IsDBNull(myResult.rdoColumns("CardSystemCode").Value) Then
            ' CardSystemCode and CardType are stored as integers, see the CInt in the writers, and
            ' cast back to their enums here.
            BadgeHisto.CardSystemCode = CType(myResult.rdoColumns("CardSystemCode").Value, GGCardSystem.GDeclaration.ECardSystem)
        End If
        If Not IsDBNull(myResult.rdoColumns("CardType").Value) Then
            BadgeHisto.CardType = CType(myResult.rdoColumns("CardType").Value, GData.GDeclaration.ECardType)
        End If
        BadgeHisto.ContractCode.SQLToVB(myResult.rdoColumns("ContractCode").Value)

    End Sub

    ''' <summary>
    ''' Renvoie le badge du client demandé ayant le numéro de badge spécifié.
    ''' </summary>
    ''' <param name="IsValid">
    ''' True: Si le serial number identifie un badge valide, alors ne renvoie que ce badge.
    ''' False: Renvoie en priorité le badge valide, sinon renvoie le badge le plus récent
    ''' </param>
    Public Function FindBadgeHistoFromClientAndSerialNumber(ByVal CompanyCode As GBasic.GBString,
                                                            ByVal SerialNumber As GBasic.GBString,
                                                            ByVal Client_Code As GBasic.GBString,
                                                            ByVal IsValid As Boolean,
                                                            ByRef BadgeHisto As GBadgeHisto) As Boolean

        ' Found starts False, so any path that does not set it returns False; the early exit for
        ' IsValid also leaves the function's default False. A Nothing Client_Code searches the
        ' badges of every client of the company.
        Dim Found As Boolean
        Dim nbr As Integer
        Dim Request As String
        Dim RequestValid As String
        Dim myResult As GBasic.GMDBResultSet

        myResult = Nothing

        'Champs de sélection lors de la lecture des types de badges
        Request = "SELECT CompanyCode,InternalRef,Client_Code,NumBadge,CreationDate,DeliveryDate,"
        Request = Request & "EndValidityDate,Valid,CauseDate,Cause_ListCode,CashState_InternalRef,"
        Request = Request & "Manual,Main_NumBadge,CardSystemCode,CardType,ContractCode,UnpaidCard,Favourite,"
        Request = Request & "MilesOwner_CompanyCode,MilesOwner_Code"
        'Critère de restriction sur le CompanyCode et NumBadge
        Request = Request & " FROM BadgeHisto WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        ' The badge number is matched exactly through VBtoSQLEgal, together with the company.
        Request = Request & " AND NumBadge" & SerialNumber.VBtoSQLEgal
        'Restriction éventuelle sur le code client
        If Not Client_Code Is Nothing Then
            Request = Request & " AND Client_Code" & Client_Code.VBtoSQLEgal
        End If
        'On cherche en priorité le badge valide
        RequestValid = Request & " AND Valid=" & New GBBoolean(True).VBtoSQL(GGlobal.GGCI.BaseType)
        ' With several valid rows for the number, the first row returned is used, since this query
        ' has no ORDER BY.
        If GGlobal.GGCI.ExecuteQueryWithResult(RequestValid, myResult, nbr) And (nbr > 0) Then
            InitBadgeHisto(myResult, BadgeHisto)
            Found = True
            If Not myResult Is Nothing Then myResult.Close()
        Else
            'Si IsValid alors on ne cherche pas le badge non valide
            If IsValid Then Exit Function
            'Aucun badge valide trouvé: on cherche le badge non valide le plus récent
            Request = Request & " ORDER BY CauseDate DESC"
            ' Fallback query: every row with this number, newest CauseDate first, so the first row
            ' decoded is the most recently blocked one. If a number was blocked twice, the row
            ' with the later CauseDate is returned.
            If GGlobal.GGCI.ExecuteQueryWithResult(Request, myResult, nbr) And (nbr > 0) Then
                InitBadgeHisto(myResult, BadgeHisto)
                Found = True
            Else
                Found = False
            End If
            If Not myResult Is Nothing Then myResult.Close()
        End If
        FindBadgeHistoFromClientAndSerialNumber = Found
    End Function


    ''' <summary>
    ''' Returns the trimmed badge number from the first matching row, or "" when there is none;
    ''' OnValidOnly limits the search to valid badges. The Boolean reports only whether the query
    ''' ran, so True with an empty SerialNumber means no badge. With several badges, the database's
    ''' row order decides which number is returned.
    ''' </summary>
    Public Function FindSerialNumberFromClient(ByVal CompanyCode As GBasic.GBString,
                                                ByVal Client_Code As GBasic.GBString,
                                                ByVal OnValidOnly As Boolean,
                                                ByRef SerialNumber As GBasic.GBString) As Boolean
        Dim request As String
        Dim Nbr As Integer
        Dim myResult As GMDBResultSet

        myResult = Nothing

        request = "SELECT NumBadge FROM BadgeHisto "
        request = request & " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        request = request & " AND Client_Code" & Client_Code.VBtoSQLEgal
        If OnValidOnly Then
            request = request & " AND Valid=" & New GBBoolean(True).VBtoSQL(GGlobal.GGCI.BaseType)
        End If

        FindSerialNumberFromClient = GGlobal.GGCI.ExecuteQueryWithResult(request, myResult, Nbr)
        If FindSerialNumberFromClient Then
            ' SerialNumber is left unchanged when the query fails; only a successful query sets
            ' it, to a number or to "".
            If Nbr <> 0 Then
                SerialNumber.Value = Trim(myResult.rdoColumns("NumBadge").Value)
            Else
                SerialNumber.Value = ""
            End If
        End If

        If myResult IsNot Nothing Then myResult.Close()
    End Function

    ''' <summary>
    ''' Returns the number of the client's valid favourite badge. Only a single matching row yields
    ''' a number; zero or several rows yield "" while the function still returns True when the query
    ''' ran.
    ''' </summary>
    Public Function FindValidFavouriteCardFromClient(ByVal CompanyCode As GBasic.GBString,
                                                        ByVal Client_Code As GBasic.GBString,
                                                        ByRef SerialNumber As GBasic.GBString) As Boolean

        Dim request As String
        Dim Nbr As Integer
        Dim myResult As GMDBResultSet

        myResult = Nothing

        request = "SELECT NumBadge FROM BadgeHisto "
        request = request & " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        request = request & " AND Client_Code" & Client_Code.VBtoSQLEgal
        request = request & " AND Valid=" & New GBBoolean(True).VBtoSQL(GGlobal.GGCI.BaseType)
        request = request & " AND Favourite=" & New GBBoolean(True).VBtoSQL(GGlobal.GGCI.BaseType)

        FindValidFavouriteCardFromClient = GGlobal.GGCI.ExecuteQueryWithResult(request, myResult, Nbr)
        If FindValidFavouriteCardFromClient Then
            ' Exactly one row is required here, unlike FindSerialNumberFromClient, which takes the
            ' first of any count.
            If Nbr = 1 Then
                SerialNumber.Value = Trim(myResult.rdoColumns("NumBadge").Value)
            Else
                SerialNumber.Value = ""
            End If
        End If

        If myResult IsNot Nothing Then myResult.Close()
    End Function

    ''' <summary>
    ''' Marks a badge invalid by number: every BadgeHisto row of the company with that NumBadge gets
    ''' Valid = False plus the cause date, cause code and Manual flag. It runs on the default
    ''' connection with the usual GCommit pattern.
    ''' </summary>
    Public Function BadgeBlocked(ByVal CompanyCode As GBasic.GBString,
                                    ByVal SerialNumber As GBasic.GBString,
                                    ByVal CauseDate As GBasic.GBDate,
                                    ByVal CauseLabel As GBasic.GBString,
                                    ByVal Manual As GBasic.GBBoolean,
                                    ByVal GCommit As Boolean,
                                    Optional ByVal CashState_InternalRef As GBasic.GBString = Nothing) As Boolean
        Dim request As String
        Dim Valid As GBBoolean

        Valid = New GBBoolean
        BadgeBlocked = True

        Valid.Value = False

        ' Valid is encoded from a GBBoolean set to False, following the driver type like the other
        ' flags.
        request = "UPDATE BadgeHisto SET Valid=" & Valid.VBtoSQL(GGlobal.GGCI.BaseType)
        request = request & ", CauseDate=" & CauseDate.DateTimeVBtoSQL(GGlobal.GGCI.BaseType)
        request = request & ", Cause_ListCode=" & CauseLabel.VBtoSQL
        request = request & ", Manual=" & Manual.VBtoSQL(GGlobal.GGCI.BaseType)

        ' CashState_InternalRef is written only when an argument with a non-empty Value is
        ' supplied; otherwise the column keeps its stored value.
        If Not CashState_InternalRef Is Nothing Then
            If CashState_InternalRef.Value <> "" Then
                request = request & ", CashState_InternalRef=" & CashState_InternalRef.VBtoSQL
            End If
        End If
        ' The WHERE names company and number only, not the client, so all rows carrying this
        ' number in the company are updated together.
        request = request & " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        request = request & " AND NumBadge" & SerialNumber.VBtoSQLEgal

        If GCommit Then BadgeBlocked = GGlobal.GGCI.BeginTransaction()
        If BadgeBlocked Then BadgeBlocked = GGlobal.GGCI.ExecuteQuery(request)
        If GCommit Then GGlobal.GGCI.EndTransaction(BadgeBlocked)

        If Not BadgeBlocked Then
            GGlobal.GGCI.Error.Class = "GMClient"
            GGlobal.GGCI.Error.Method = "BadgeBlocked"
            GGlobal.GGCI.Error.Info = CompanyCode.Value & " " & SerialNumber.Value
        End If
    End Function

    ''' <summary>
    ''' Returns True when at least one valid badge with this number belongs to the client. A Nothing
    ''' SerialNumber exits at once and leaves the default False. A failed query also yields False,
    ''' which callers cannot tell apart from "not valid".
    ''' </summary>
    Public Function IsValid(ByVal CompanyCode As GBasic.GBString,
                            ByVal ClientCode As GBasic.GBString,
                            ByVal SerialNumber As GBasic.GBString) As Boolean

        Dim Request As String
        Dim Nbr As Integer
        Dim myResult As GBasic.GMDBResultSet
        Dim resultat As Boolean
        Dim valid As New GBBoolean
        valid.Value = True

        ' The early exit happens before any SQL is built, since SerialNumber.VBtoSQLEgal would
        ' need an object.
        If SerialNumber Is Nothing Then Exit Function
        Request = "SELECT NumBadge FROM BadgeHisto WHERE NumBadge" & SerialNumber.VBtoSQLEgal _
                & " AND Client_Code" & ClientCode.VBtoSQLEgal _
                & " AND Valid=" & valid.VBtoSQL(GGlobal.GGCI.BaseType)
        ' The reader is closed right away; only the row count Nbr is used.
        resultat = GGlobal.GGCI.ExecuteQueryWithResult(Request, myResult, Nbr)
        If Not myResult Is Nothing Then myResult.Close()
        If resultat Then
            IsValid = (Nbr > 0)
        Else
            IsValid = False
        End If
    End Function

    '
    'Teste l'existence d'une photo associée au client
    '
    Public Function IsPhotoExist(ByRef ClientCode As GBasic.GBString) As Boolean
        ' Checks for the client's photo, the client code plus .jpg inside PathPhoto, using Dir. A
        ' trailing backslash is added to PathPhoto first when missing, so the file name is joined
        ' to a directory path ending in a backslash.
        Dim RealFileName As String

        RealFileName = GGlobal.GGCI.PathPhoto
        ' Right(…, 1) reads the last character; an empty PathPhoto gets a lone backslash.
        If Right(RealFileName, 1) <> "\" Then
            RealFileName = RealFileName & "\"
        End If
        RealFileName = GBasicGBGlobal_definst.GB.ConcatDirectoryFile(RealFileName, ClientCode.Value & ".jpg")

        ' Any error raised by Dir, for instance on an unreachable path, jumps to the label and
        ' returns False instead of propagating.
        On Error GoTo LBL_IsPhotoExist
        Dim test As String
        ' Dir returns an empty string when nothing matches, which the comparison below turns into
        ' False.
        test = Dir(RealFileName)
        On Error GoTo 0
        IsPhotoExist = (test <> "")
        Exit Function
LBL_IsPhotoExist:
        IsPhotoExist = False
    End Function

    ''' <summary>
    ''' Returns the full path of the client's photo, built the same way as in IsPhotoExist, or ""
    ''' when it does not exist; callers can treat "" as no photo.
    ''' </summary>
    Public Function ClientPhotoPath(ByVal ClientCode As GBasic.GBString) As String
        Dim Path As String
        If Me.IsPhotoExist(ClientCode) Then
            Path = GGlobal.GGCI.PathPhoto
            If Right(Path, 1) <> "\" Then
                Path &= "\"
            End If
            ClientPhotoPath = GBasicGBGlobal_definst.GB.ConcatDirectoryFile(Path, ClientCode.Value & ".jpg")
        Else
            ClientPhotoPath = ""
        End If
    End Function

    ''' <summary>
    ''' Finds which client held a badge number at an operation date: the badge must be valid and
    ''' delivered on or before that date. If the first matching row has a CauseDate, the query is
    ''' rerun with CauseDate on or after the operation date. Client_Code is set to "" when no row
    ''' qualifies, and the Boolean reports only whether the queries ran.
    ''' </summary>
    Public Function FindClientFromOperationDate(ByVal CompanyCode As GBasic.GBString,
                            ByVal NumBadge As GBasic.GBString,
                            ByVal OperationDate As GBasic.GBDate,
                            ByRef Client_Code As GBasic.GBString) As Boolean

        Dim Request As String
        Dim Nbr As Integer
        Dim myResult As GMDBResultSet
        Dim V As GBasic.GBBoolean
        Dim C As GBasic.GBDate
        Dim Res As Boolean

        V = New GBasic.GBBoolean
        C = New GBasic.GBDate
        Res = True
        V.Value = True

        Request = "SELECT Client_Code,NumBadge,CauseDate FROM BadgeHisto "
        Request = Request & " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        Request = Request & " AND NumBadge" & NumBadge.VBtoSQLEgal
        ' DeliveryDate <= OperationDate: a badge delivered after the operation cannot be the one
        ' used for it.
        Request = Request & " AND DeliveryDate<=" & OperationDate.DateTimeVBtoSQL(GGlobal.GGCI.BaseType)
        Request = Request & " AND Valid=" & V.VBtoSQL(GGlobal.GGCI.BaseType)

        Res = GGlobal.GGCI.ExecuteQueryWithResult(Request, myResult, Nbr)

        If Res Then
            If Nbr <> 0 Then
                '
                'Tout d'abord est-ce que le badge est encore valide
                '
                C.Value = myResult.rdoColumns("CauseDate").Value
                ' Only the first row's CauseDate decides whether the narrower query runs, and the
                ' first reader is closed before the second replaces it. With CauseDate set and an
                ' operation later than it, the second query finds nothing and Client_Code ends up
                ' empty.
                If Not C.DateIsNull Then
                    myResult.Close()
                    ' The narrower query is the first request plus one condition, so every earlier
                    ' restriction still applies.
                    Request = Request & " AND CauseDate>=" & OperationDate.DateTimeVBtoSQL(GGlobal.GGCI.BaseType)
                    Res = GGlobal.GGCI.ExecuteQueryWithResult(Request, myResult, Nbr)
                End If
                ' The client code comes from the first row of whichever query ran last, and is
                ' empty when that query found none.
                If Nbr <> 0 Then
                    Client_Code.SQLToVB(myResult.rdoColumns("Client_Code").Value)
                Else
                    Client_Code.Value = ""
                End If
            Else
                Client_Code.Value = ""
            End If
        End If

        FindClientFromOperationDate = Res

        If Not myResult Is Nothing Then myResult.Close()

    End Function

    ''' <summary>
    ''' Moves all of a client's orders, then its payment orders, between the given work tables
    ''' through GGlobal.MOrder and GGlobal.MPaymentOrder. Payments are moved only when the order
    ''' transfer succeeded. With GCommit both share one transaction ended with the combined result,
    ''' and both transfers are called with False as their last argument.
    ''' </summary>
    Public Function TransferSaleAndPayment(ByRef Client As GClient,
                            ByRef ArchiveDate As GBasic.GBDate,
                            ByRef SaleSourceTable As GDeclaration.EOrderWorkTable,
                            ByRef SaleDestinationTable As GDeclaration.EOrderWorkTable,
                            ByRef PaymentSourceTable As GDeclaration.EPaymentOrderWorkTable,
                            ByRef PaymentDestinationTable As GDeclaration.EPaymentOrderWorkTable,
                            ByRef GCommit As Boolean) As Boolean

        Dim Result As Boolean

        Result = True

        ' The order transfer call below replaces Result whatever BeginTransaction returned.
        If GCommit Then Result = GGlobal.GGCI.BeginTransaction()
        Result = GGlobal.MOrder.TransferAllFromClient(Client,
                            ArchiveDate,
                            SaleSourceTable,
                            SaleDestinationTable,
                            False)
        ' The payment transfer is skipped when the order transfer failed, so Result then reports
        ' the order failure.
        If Result Then
            Result = GGlobal.MPaymentOrder.TransferAllFromClient(Client,
                                ArchiveDate,
                                PaymentSourceTable,
                                PaymentDestinationTable,
                                False)
        End If
        If GCommit Then GGlobal.GGCI.EndTransaction(Result)

        TransferSaleAndPayment = Result
    End Function

    ''' <summary>
    ''' Loads the client's .jpg file from PathPhoto into the Photo column through GGCI.UpdateBlob.
    ''' An empty code returns False without touching the database.
    ''' </summary>
    Public Function AddNewPicture(ByVal Client As GClient) As Boolean

        If Client.Code.Value = "" Then
            AddNewPicture = False
        Else
            ' The WHERE passed to UpdateBlob names only Code, so a Client row with the same code
            ' in another company receives the same file.
            AddNewPicture = GGlobal.GGCI.UpdateBlob("Client",
                                                    "Photo",
                                                    "WHERE Code" & Client.Code.VBtoSQLEgal,
                                                    GBasicGBGlobal_definst.GB.ConcatDirectoryFile(GGlobal.GGCI.PathPhoto, Client.Code.Value & ".jpg"))
        End If

    End Function


    ''' <summary>
    ''' Sets Photo to NULL on every Client row that has one, in every company. Photo files on disk
    ''' are not touched.
    ''' </summary>
    Public Function DeleteAllPicture(ByVal GCommit As Boolean) As Boolean
        Dim Request As String
        Dim MMyQuery As GGQuery.GQuery

        DeleteAllPicture = True

        ' The IS NOT NULL filter limits the UPDATE to rows that actually hold a photo.
        Request = "UPDATE Client SET Photo=NULL"
        Request = Request & " WHERE Photo IS NOT NULL"

        If GGlobal.GGCI.ByQuery Then
            MMyQuery = New GGQuery.GQuery
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeleteAllPicture Then DeleteAllPicture = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeleteAllPicture Then DeleteAllPicture = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeleteAllPicture)

            If Not DeleteAllPicture Then
                GGlobal.GGCI.Error.Class = "GMClient"
                GGlobal.GGCI.Error.Method = "DeleteAllPicture"
                GGlobal.GGCI.Error.Info = ""
            End If
        End If
    End Function


    ''' <summary>
    ''' Clears the stored Photo of one client. The .jpg file under PathPhoto stays, so IsPhotoExist
    ''' can still report a photo afterwards.
    ''' </summary>
    Public Function DeletePicture(ByVal Client As GClient, ByVal GCommit As Boolean) As Boolean
        Dim Request As String
        Dim MMyQuery As GGQuery.GQuery

        DeletePicture = True

        Request = "UPDATE Client SET Photo=NULL"
        Request = Request & " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        Request = Request & " AND Code" & Client.Code.VBtoSQLEgal

        If GGlobal.GGCI.ByQuery Then
            MMyQuery = New GGQuery.GQuery
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = Request
            If DeletePicture Then DeletePicture = MMyQuery.AddNew(True)
        Else
            If GCommit Then GGlobal.GGCI.BeginTransaction()
            If DeletePicture Then DeletePicture = GGlobal.GGCI.ExecuteQuery(Request)
            If GCommit Then GGlobal.GGCI.EndTransaction(DeletePicture)

            If Not DeletePicture Then
                GGlobal.GGCI.Error.Class = "GMClient"
                GGlobal.GGCI.Error.Method = "DeletePicture"
                GGlobal.GGCI.Error.Info = Client.CompanyCode.Value & "-" & Client.Code.Value
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True when any badge of the client names SerialNumber as its Main_NumBadge. A Nothing
    ''' SerialNumber returns False, and so does a failed query.
    ''' </summary>
    Public Function IsClone(ByVal CompanyCode As GBasic.GBString,
                            ByVal ClientCode As GBasic.GBString,
                            ByVal SerialNumber As GBasic.GBString) As Boolean

        Dim Request As String
        Dim Nbr As Integer
        Dim myResult As GBasic.GMDBResultSet
        Dim resultat As Boolean

        myResult = Nothing

        If SerialNumber Is Nothing Then Exit Function

        ' Only Main_NumBadge and Client_Code are compared; Valid plays no part, so invalid badges
        ' count too.
        Request = "SELECT Main_NumBadge FROM BadgeHisto WHERE Main_NumBadge" & SerialNumber.VBtoSQLEgal _
                & " AND Client_Code" & ClientCode.VBtoSQLEgal

        resultat = GGlobal.GGCI.ExecuteQueryWithResult(Request, myResult, Nbr)

        If resultat Then
            IsClone = (Nbr > 0)
        Else
            IsClone = False
        End If

        If Not myResult Is Nothing Then myResult.Close()
    End Function

    ''' <summary>
    ''' Fills one 50-row page of the client list pad. BuildObjectsPadRequest first recreates the
    ''' client view and returns the select, order, reverse order and WHERE clauses. A count of the
    ''' filtered rows sets filteredObjectsNumber and the page count, and a nested TOP query then
    ''' picks the page. Without any filter, the table gets its columns and no rows. Column captions
    ''' come from the message table.
    ''' </summary>
    Public Function UpdateObjectsPadTable(ByVal companyCode As GBasic.GBString,
                                            ByVal filtersFromString As Dictionary(Of String, GBasic.GBString),
                                            ByVal filtersFromInfoList As Dictionary(Of String, GBasic.GBString),
                                            ByVal filtersFromTimePeriod As Dictionary(Of String, GBasic.GBTimePeriod),
                                            ByVal sortDirections As Dictionary(Of String, GBasic.GDeclaration.ESortDirection),
                                            ByVal currentPageNumber As Integer,
                                            ByRef table As DataTable,
                                            ByRef filteredObjectsNumber As Integer,
                                            ByVal familyCodeAndCompany As GBasic.GCodeAndCompany,
                                            ByVal isMilesAccountLimitation As Boolean) As Boolean
        'Client
        Dim basicClientSelectClause As New System.Text.StringBuilder
        Dim orderByClause As New System.Text.StringBuilder
        Dim reverseOrderByClause As New System.Text.StringBuilder
        Dim whereClause As New System.Text.StringBuilder
        ' View creation is requested here (the True argument). If it fails, whereClause keeps its
        ' empty initial content, which the paging below treats like a negative page number.
        Me.BuildObjectsPadRequest(companyCode, filtersFromString, filtersFromInfoList, filtersFromTimePeriod, _
                                    sortDirections, familyCodeAndCompany, isMilesAccountLimitation, True, _
                                    basicClientSelectClause, orderByClause, reverseOrderByClause, _
                                    whereClause)
        ' The view name depends on the company and on GGCI.CashDeskCode; see
        ' GetClientsViewTableName.
        Dim clientsViewName As String = Me.GetClientsViewTableName(companyCode)
        'Récupération de la liste des clients filtrés
        Dim filtersAreApplied As Boolean = Me.ExistAtLeastOneFilter(filtersFromString, filtersFromInfoList, filtersFromTimePeriod) OrElse _
                                           (Not familyCodeAndCompany Is Nothing AndAlso _
                                            Not String.IsNullOrEmpty(familyCodeAndCompany.Code) AndAlso _
                                            Not String.IsNullOrEmpty(familyCodeAndCompany.CompanyCode))
        ' A filter counts when a string or info-list filter has a value, when a time period is
        ' present, or when a complete family code and company are given.
        If filtersAreApplied Then
            filteredObjectsNumber = 0
            Dim selectClientsWhereClause As New System.Text.StringBuilder("SELECT COUNT(*) FROM " + clientsViewName + " " + whereClause.ToString)
            Dim dTable As DataTable = Nothing
            If GGlobal.GGCI.ExecuteQueryWithResultNoNbr(selectClientsWhereClause.ToString, dTable) Then
                ' The count is read from the first cell. If the query fails, the count stays 0 and
                ' the page count becomes 1.
                filteredObjectsNumber = dTable.Rows(0)(0)
            End If
            Dim totalPagesNumber As Integer = 0
            ' Ceiling division by the page size 50: 0 rows gives 1 page, 100 rows give 2, 120 rows
            ' give 3.
            If filteredObjectsNumber = 0 Then
                totalPagesNumber = 1
            ElseIf filteredObjectsNumber Mod 50 = 0 Then
                totalPagesNumber = filteredObjectsNumber \ 50
            Else
                totalPagesNumber = (filteredObjectsNumber \ 50) + 1
            End If
            Dim fromClause As New Text.StringBuilder()
            ' A negative page number, or an empty WHERE, reads the whole filtered view without
            ' TOP.
            If whereClause.Length = 0 OrElse currentPageNumber < 0 Then
                fromClause.Append(" FROM " + clientsViewName)
            ElseIf currentPageNumber = 1 Then
                fromClause.Append(" FROM (SELECT TOP ")
                fromClause.Append(50.ToString())
                fromClause.Append(" c.* FROM " + clientsViewName + " AS c")
                If whereClause.Length > 0 Then
                    Dim tempWhereClause As New System.Text.StringBuilder(whereClause.ToString)
                    ' The clauses were built with the view name as qualifier; inside the subquery
                    ' the view is read under the alias c, so the qualifier is rewritten to match.
                    tempWhereClause.Replace(clientsViewName + ".", "c.")
                    fromClause.Append(tempWhereClause.ToString())
                End If
                Dim orderByClause2 As New System.Text.StringBuilder(orderByClause.ToString)
                orderByClause2.Replace(clientsViewName + ".", "c.")
                fromClause.Append(orderByClause2.ToString)
                fromClause.Append(") AS " + clientsViewName)
            ElseIf ((currentPageNumber = totalPagesNumber)) Then
                Dim takenReverseNumber As Integer = filteredObjectsNumber - ((totalPagesNumber - 1) * 50)
                ' A zero remainder is replaced by a full page of 50.
                If takenReverseNumber = 0 Then takenReverseNumber = 50
                fromClause.Append(" FROM (SELECT TOP " + takenReverseNumber.ToString + " c.* FROM " + clientsViewName + " AS c")
                If whereClause.Length > 0 Then
                    Dim tempWhereClause As New System.Text.StringBuilder(whereClause.ToString)
                    tempWhereClause.Replace(clientsViewName + ".", "c.")
                    fromClause.Append(tempWhereClause.ToString())
                End If
                Dim reverseOrderByClause2 As New System.Text.StringBuilder(reverseOrderByClause.ToString)
                reverseOrderByClause2.Replace(clientsViewName + ".", "c.")
                fromClause.Append(reverseOrderByClause2.ToString)
                fromClause.Append(") AS " + clientsViewName)
            ElseIf currentPageNumber > totalPagesNumber / 2 Then
                Dim takenReverseNumber As Integer = filteredObjectsNumber - ((currentPageNumber - 1) * 50)
                fromClause.Append(" FROM (SELECT TOP ")
                fromClause.Append(50)
                fromClause.Append(" c1.* FROM (SELECT TOP ")
                fromClause.Append(takenReverseNumber.ToString())
                fromClause.Append(" c2.* FROM " + clientsViewName + " AS c2")
                If whereClause.Length > 0 Then
                    Dim tempWhereClause As New System.Text.StringBuilder(whereClause.ToString)
                    tempWhereClause.Replace(clientsViewName + ".", "c2.")
                    fromClause.Append(tempWhereClause.ToString())
                End If
                Dim reverseOrderByClause2 As New System.Text.StringBuilder(reverseOrderByClause.ToString)
                reverseOrderByClause2.Replace(clientsViewName + ".", "c2.")
                fromClause.Append(reverseOrderByClause2.ToString)
                fromClause.Append(") AS c1 ")
                ' The WHERE is repeated at the second level under the alias c1, so both nested
                ' selects see the same filters.
                If whereClause.Length > 0 Then
                    Dim tempWhereClause As New System.Text.StringBuilder(whereClause.ToString)
                    tempWhereClause.Replace(clientsViewName + ".", "c1.")
                    fromClause.Append(tempWhereClause.ToString())
                End If
                Dim orderByClause2 As New System.Text.StringBuilder(orderByClause.ToString)
                orderByClause2.Replace(clientsViewName + ".", "c1.")
                fromClause.Append(orderByClause2.ToString)
                fromClause.Append(") AS " + clientsViewName)
            Else
                Dim takenNumber As Integer = currentPageNumber * 50
                fromClause.Append(" FROM (SELECT TOP ")
                fromClause.Append(50)
                fromClause.Append(" c1.* FROM (SELECT TOP ")
                fromClause.Append(takenNumber.ToString())
                fromClause.Append(" c2.* FROM " + clientsViewName + " AS c2")
                If whereClause.Length > 0 Then
                    Dim tempWhereClause As New System.Text.StringBuilder(whereClause.ToString)
                    tempWhereClause.Replace(clientsViewName + ".", "c2.")
                    fromClause.Append(tempWhereClause.ToString())
                End If
                Dim orderByClause2 As New System.Text.StringBuilder(orderByClause.ToString)
                orderByClause2.Replace(clientsViewName + ".", "c2.")
                fromClause.Append(orderByClause2.ToString)
                fromClause.Append(") AS c1 ")
                If whereClause.Length > 0 Then
                    Dim tempWhereClause As New System.Text.StringBuilder(whereClause.ToString)
                    tempWhereClause.Replace(clientsViewName + ".", "c1.")
                    fromClause.Append(tempWhereClause.ToString())
                End If
                ' The reverse order here is what selects the tail of the inner TOP; the final
                ' query below then restores the normal order.
                Dim reverseOrderByClause2 As New System.Text.StringBuilder(reverseOrderByClause.ToString)
                reverseOrderByClause2.Replace(clientsViewName + ".", "c1.")
                fromClause.Append(reverseOrderByClause2.ToString)
                fromClause.Append(") AS " + clientsViewName)
            End If

            ' The derived table is aliased with the view's own name, so the view-qualified select,
            ' WHERE and ORDER BY apply to it unchanged. The final ORDER BY fixes the row order
            ' within the page.
            If Not GGlobal.GGCI.ExecuteQueryWithResultNoNbr(basicClientSelectClause.ToString + fromClause.ToString + whereClause.ToString + orderByClause.ToString, table) Then Return False
        Else
            filteredObjectsNumber = 0
            ' WHERE 1=2 returns no rows but still gives the table its columns, so the captions
            ' below can be set.
            If Not GGlobal.GGCI.ExecuteQueryWithResultNoNbr(basicClientSelectClause.ToString + " FROM " + clientsViewName + " WHERE 1=2", table) Then Return False
        End If

        'Mise à jour des libellés du DataTable client
        For Each colCli As DataColumn In table.Columns
            ' Captions use message numbers 4 to 13, which coincide with the EColumn members of
            ' Error_Renamed. Columns not listed, such as Id, keep their default caption.
            Select Case colCli.ColumnName
                Case "Code"
                    colCli.Caption = GGlobal.MMessage.FindMessage(0, 4)
                Case "Name"
                    colCli.Caption = GGlobal.MMessage.FindMessage(0, 5)
                Case "SurName"
                    colCli.Caption = GGlobal.MMessage.FindMessage(0, 6)
                Case "PostCode"
                    colCli.Caption = GGlobal.MMessage.FindMessage(0, 7)
                Case "Town"
                    colCli.Caption = GGlobal.MMessage.FindMessage(0, 8)
                Case "CountryLabel"
                    colCli.Caption = GGlobal.MMessage.FindMessage(0, 9)
                Case "ClientTypeLabel"
                    colCli.Caption = GGlobal.MMessage.FindMessage(0, 10)
                Case "ContractCustomerLabel"
                    colCli.Caption = GGlobal.MMessage.FindMessage(0, 11)
                Case "CExternalRef"
                    colCli.Caption = GGlobal.MMessage.FindMessage(0, 12)
                Case "BirthDate"
                    colCli.Caption = GGlobal.MMessage.FindMessage(0, 13)
            End Select
        Next
        Return True
    End Function

    ''' <summary>
    ''' Counts the clients the pad could show before filters. Without options, that is all the
    ''' company's clients. With the Miles limitation, clients with no owner Miles card but at least
    ''' one miles history row. Otherwise, with a family, the members of that family. A failed query
    ''' returns 0.
    ''' </summary>
    Public Function GetTotalObjectsNumber(ByVal companyCode As GBasic.GBString,
                                            ByVal familyCodeAndCompany As GBasic.GCodeAndCompany,
                                            ByVal isMilesAccountLimitation As Boolean) As Integer
        Dim requete As String
        ' A family restriction needs both its Code and its CompanyCode to be non-empty; a partial
        ' one is ignored.
        Dim restrictionOnFamily As Boolean = (Not familyCodeAndCompany Is Nothing AndAlso Not String.IsNullOrEmpty(familyCodeAndCompany.Code) AndAlso Not String.IsNullOrEmpty(familyCodeAndCompany.CompanyCode))
        ' The branches are exclusive: when a family and the Miles limitation are both given, only
        ' the Miles condition applies.
        If (Not restrictionOnFamily) AndAlso (Not isMilesAccountLimitation) Then
            requete = "SELECT COUNT(*) FROM Client WHERE CompanyCode" & companyCode.VBtoSQLEgal
        ElseIf isMilesAccountLimitation Then
            'Restriction sur les clients n'ayant aucune carte fidélité propriétaire
            requete = "SELECT COUNT(*) FROM Client WHERE CompanyCode" & companyCode.VBtoSQLEgal
            ' An owner Miles card is a CTMiles badge with both MilesOwner columns NULL. NOT EXISTS
            ' keeps clients without one.
            requete &= " AND NOT EXISTS (SELECT * FROM BadgeHisto"
            requete &= " WHERE BadgeHisto.CompanyCode=Client.CompanyCode"
            requete &= " AND BadgeHisto.Client_Code=Client.Code"
            requete &= " AND BadgeHisto.CardType =" & CInt(GData.GDeclaration.ECardType.CTMiles)
            requete &= " AND BadgeHisto.MilesOwner_CompanyCode IS NULL"
            requete &= " AND BadgeHisto.MilesOwner_Code IS NULL)"
            ' The client must also have at least one MileHisto row, so clients with no miles
            ' activity are not counted.
            requete &= " AND EXISTS (SELECT * FROM MileHisto WHERE MileHisto.CompanyCode=Client.CompanyCode"
            requete &= " AND MileHisto.ClientCode=Client.Code)"
        Else
            'Restriction uniquement sur un client d'une seule famille
            requete = "SELECT COUNT(*) FROM Client AS c, [Member] AS m WHERE c.CompanyCode" & companyCode.VBtoSQLEgal
            ' The family count joins on client code alone; the member's company comes from
            ' familyCodeAndCompany, not from the client.
            requete &= " AND c.Code = m.Client_Code"
            requete &= " AND m.CompanyCode" & New GBasic.GBString(familyCodeAndCompany.CompanyCode).VBtoSQLEgal
            requete &= " AND m.Family_Code" & New GBasic.GBString(familyCodeAndCompany.Code).VBtoSQLEgal
        End If
        Dim table As DataTable = Nothing
        If GGlobal.GGCI.ExecuteQueryWithResultNoNbr(requete, table) Then
            Return table.Rows(0)(0)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns the 1-based page, 50 rows each, on which the object with Id objectId appears under
    ''' the current filters and sort. It returns -1 when objectId is empty, when the object is not
    ''' in the view, or when the page query fails. It recreates the view, reads the object's sort
    ''' values, counts the rows that sort at or before it, and converts that position into a page.
    ''' </summary>
    Public Function GetObjectsPadPage(ByVal companyCode As GBasic.GBString,
                                      ByVal filtersFromString As Dictionary(Of String, GBasic.GBString),
                                      ByVal filtersFromInfoList As Dictionary(Of String, GBasic.GBString),
                                      ByVal filtersFromTimePeriod As Dictionary(Of String, GBasic.GBTimePeriod),
                                      ByVal sortDirections As Dictionary(Of String, GBasic.GDeclaration.ESortDirection),
                                      ByVal familyCodeAndCompany As GBasic.GCodeAndCompany,
                                      ByVal isMilesAccountLimitation As Boolean,
                                      ByVal objectId As String) As Integer
        ' An empty objectId returns -1 before the view is rebuilt.
        If String.IsNullOrEmpty(objectId) Then Return -1
        Dim basicClientSelectClause As New System.Text.StringBuilder
        Dim orderByClause As New System.Text.StringBuilder
        Dim reverseOrderByClause As New System.Text.StringBuilder
        Dim whereClause As New System.Text.StringBuilder
        Me.BuildObjectsPadRequest(companyCode, filtersFromString, filtersFromInfoList, filtersFromTimePeriod, _
                                    sortDirections, familyCodeAndCompany, isMilesAccountLimitation, True, _
                                    basicClientSelectClause, orderByClause, reverseOrderByClause, _
                                    whereClause)
        Dim clientsFromsClause As New System.Text.StringBuilder(" FROM " + Me.GetClientsViewTableName(companyCode))
        'Récupération des valeurs clés du client
        Dim tableClient As GBasic.GMDBResultSet = Nothing
        ' The object's row is read from the view, so its sort values are the displayed ones, e.g.
        ' CountryLabel rather than the raw list code.
        Dim requete As New System.Text.StringBuilder("SELECT * FROM " + Me.GetClientsViewTableName(companyCode) + " WHERE " + Me.GetClientsViewTableName(companyCode) + ".Id " + New GBasic.GBString(objectId).VBtoSQLEgal)
        Dim nbr As Integer = -1
        Dim currentId As New GBasic.GBString()
        Dim currentCode As New GBasic.GBString()
        Dim currentName As New GBasic.GBString()
        Dim currentSurName As New GBasic.GBString()
        Dim currentPostCode As New GBasic.GBString()
        Dim currentTown As New GBasic.GBString()
        Dim currentCountryLabel As New GBasic.GBString()
        Dim currentClientTypeLabel As New GBasic.GBString()
        Dim currentContractCustomerRef As New GBasic.GBString()
        Dim currentCExternalRef As New GBasic.GBString()
        Dim currentBirthDate As New GBasic.GBDate
        ' Exactly one row must match the Id; otherwise the object is treated as absent and -1 is
        ' returned.
        If GGlobal.GGCI.ExecuteQueryWithResult(requete.ToString, tableClient, nbr) AndAlso nbr = 1 Then
            currentId.SQLToVB(tableClient.rdoColumns("Id"))
            currentCode.SQLToVB(tableClient.rdoColumns("Code"))
            currentName.SQLToVB(tableClient.rdoColumns("Name"))
            currentSurName.SQLToVB(tableClient.rdoColumns("SurName"))
            currentPostCode.SQLToVB(tableClient.rdoColumns("PostCode"))
            currentTown.SQLToVB(tableClient.rdoColumns("Town"))
            currentCountryLabel.SQLToVB(tableClient.rdoColumns("CountryLabel"))
            ' Label values receive the same SetListCode call as the filter codes before they are
            ' used in comparisons.
            GGlobal.SetListCode(currentCountryLabel)
            currentClientTypeLabel.SQLToVB(tableClient.rdoColumns("ClientTypeLabel"))
            GGlobal.SetListCode(currentClientTypeLabel)
            currentContractCustomerRef.SQLToVB(tableClient.rdoColumns("ContractCustomerLabel"))
            currentCExternalRef.SQLToVB(tableClient.rdoColumns("CExternalRef"))
            ' A NULL birth date becomes a null GBDate, whose SQL text then serves as the
            ' comparison value for a BirthDate sort.
            If IsDBNull(tableClient.rdoColumns("BirthDate").Value) Then
                currentBirthDate.SetDateTimeNull()
            Else
                currentBirthDate.Value = tableClient.rdoColumns("BirthDate").Value
            End If
        Else
            Return -1
        End If
        ' The reader is closed only on this success path; the -1 return above leaves the method
        ' before reaching it.
        If tableClient IsNot Nothing Then tableClient.Close()
        'Récupération de la page
        Dim tempWhereClause2 As New System.Text.StringBuilder("(SELECT COUNT(*) FROM " + Me.GetClientsViewTableName(companyCode))
        ' This subquery requires the object itself to pass the filters. It is built from
        ' whereClause before the ordering predicate is appended further down, so it checks the
        ' filters only.
        If whereClause.Length > 0 Then
            tempWhereClause2.Insert(0, " AND ")
            tempWhereClause2.Append(whereClause.ToString + " AND ")
        Else
            tempWhereClause2.Insert(0, " WHERE ")
            tempWhereClause2.Append(" WHERE ")
        End If
        ' The appended text closes the COUNT subquery and requires it to equal 1, i.e. the
        ' object's Id occurs exactly once among the filtered rows.
        tempWhereClause2.Append("Id" + New GBasic.GBString(objectId).VBtoSQLEgal + ")=1")
        'Détermination de la clause WHERE sur le nom
        Dim pageRequest As New System.Text.StringBuilder
        ' tempWhereClause1 accumulates the equality prefix over the earlier keys; tempWhereClause
        ' accumulates the "sorts before" alternatives.
        Dim tempWhereClause1 As New System.Text.StringBuilder
        Dim tempWhereClause As New System.Text.StringBuilder
        ' For sort keys k1, k2 with the object's values v1, v2, this builds k1 < v1 OR (k1 = v1
        ' AND k2 < v2), with > for descending keys.
        If Not sortDirections Is Nothing AndAlso sortDirections.Count > 0 Then
            For Each key As String In sortDirections.Keys
                If tempWhereClause1.Length > 0 Then
                    tempWhereClause1.Append(" AND ")
                End If
                Dim sortColumn As String = Me.GetClientsViewTableName(companyCode) & "." & QuoteColumnName(key)
                Dim currentValue As New GBasic.GBString
                Dim tempGBDate As GBasic.GBDate = Nothing
                Select Case key
                    Case "Code"
                        currentValue = currentCode
                    Case "Name"
                        currentValue = currentName
                    Case "SurName"
                        currentValue = currentSurName
                    Case "PostCode"
                        currentValue = currentPostCode
                    Case "Town"
                        currentValue = currentTown
                    Case "CountryLabel"
                        currentValue = currentCountryLabel
                    Case "ClientTypeLabel"
                        currentValue = currentClientTypeLabel
                    Case "ContractCustomerLabel"
                        currentValue = currentContractCustomerRef
                    Case "CExternalRef"
                        currentValue = currentCExternalRef
                    Case "BirthDate"
                        currentValue = Nothing
                        tempGBDate = currentBirthDate
                End Select
                ' String keys compare against TranslateLikeCriteria output and BirthDate against
                ' the SQL date text. A key not named in the Select Case keeps an empty
                ' currentValue.
                Dim tempCriteria As String = If(Not currentValue Is Nothing, currentValue.TranslateLikeCriteria(False), tempGBDate.DateTimeVBtoSQL(GGlobal.GGCI.BaseType))
                ' A one-character criterion is wrapped in single quotes before it is used in the
                ' comparison.
                If tempCriteria.Length = 1 Then tempCriteria = "'" & tempCriteria & "'"
                ' Ascending keys use <, descending ones >. For Name ascending this adds
                ' view.[Name] < v, where v is the object's name.
                Dim tempString2 As String = sortColumn + IIf(sortDirections(key) = GBasic.GDeclaration.ESortDirection.ESDAscending, "<", ">") + tempCriteria
                If tempWhereClause.Length > 0 Then
                    tempString2 = " OR (" + tempWhereClause1.ToString + tempString2 + ")"
                End If
                tempWhereClause.Append(tempString2)
                ' After each key its equality is added to the prefix, so the next key's
                ' alternative applies only to rows tied on all earlier keys.
                tempWhereClause1.Append(sortColumn + If(Not currentValue Is Nothing, currentValue.VBtoSQLEgal, "=" + tempCriteria))
            Next
        End If
        ' The trailing AND lets the Id comparison below follow the equality prefix directly.
        If tempWhereClause1.Length > 0 Then
            tempWhereClause1.Append(" AND")
        End If
        ' The final tie-break accepts rows equal on every sort key whose computed Id is less than
        ' or equal to the object's. This matches the Id ASC tail of the ORDER BY and counts the
        ' object itself.
        If tempWhereClause.Length > 0 Then
            tempWhereClause.Append(" OR (" + tempWhereClause1.ToString)
            ' The Id is recomputed from CompanyCode and Code with the same FormatId construction
            ' as the view's Id column, so the comparison is like for like.
            tempWhereClause.Append(" '" + GGBasic.FormatId(New GBasic.GBString("' + RTRIM(" + Me.GetClientsViewTableName(companyCode) + ".CompanyCode) + '"), New GBasic.GBString("' + RTRIM(" + Me.GetClientsViewTableName(companyCode) + ".Code)")) + " <= " + currentId.TranslateLikeCriteria(False) + ")")
            ' With filters present, the ordering predicate is ANDed to them in parentheses, so its
            ' ORs cannot escape the filter conditions.
            If whereClause.Length > 0 Then
                whereClause.Append(" AND (" + tempWhereClause.ToString + ")")
            Else
                whereClause.Append(tempWhereClause.ToString())
            End If
        End If
        ' The query returns one row per client that sorts at or before the object; the row count
        ' is the object's 1-based position.
        pageRequest.Append("SELECT " + Me.GetClientsViewTableName(companyCode) + ".Code " + clientsFromsClause.ToString + whereClause.ToString + tempWhereClause2.ToString)
        Dim selectedObjectTable As GBasic.GMDBResultSet = Nothing
        Dim selectedObjectNbr As Integer = -1
        ' Only the row count selectedObjectNbr is used, not the rows themselves.
        If GGlobal.GGCI.ExecuteQueryWithResult(pageRequest.ToString, selectedObjectTable, selectedObjectNbr) Then
            ' Position to page: 0 gives page 1, 100 gives 100\50 = 2, 120 gives 120\50 = 2 with a
            ' remainder, so page 3.
            If selectedObjectNbr = 0 Then Return 1
            If selectedObjectNbr Mod 50 = 0 Then
                Return selectedObjectNbr \ 50
            Else
                Return (selectedObjectNbr \ 50) + 1
            End If
        Else
            If Not selectedObjectTable Is Nothing Then selectedObjectTable.Close()
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Produces the four clause builders shared by the pad methods, optionally recreating the
    ''' client view first. Returns False only when view creation fails; the ByRef builders then keep
    ''' what the caller passed. sortDirections must not be Nothing, because its keys are enumerated
    ''' unconditionally. The WHERE always starts with the company condition and appends all filters
    ''' as one AND ( … ) group.
    ''' </summary>
    Private Function BuildObjectsPadRequest(ByVal companyCode As GBasic.GBString,
                                            ByVal filtersFromString As Dictionary(Of String, GBasic.GBString),
                                            ByVal filtersFromInfoList As Dictionary(Of String, GBasic.GBString),
                                            ByVal filtersFromTimePeriod As Dictionary(Of String, GBasic.GBTimePeriod),
                                            ByVal sortDirections As Dictionary(Of String, GBasic.GDeclaration.ESortDirection),
                                            ByVal familyCodeAndCompany As GBasic.GCodeAndCompany,
                                            ByVal isMilesAccountLimitation As Boolean,
                                            ByVal createView As Boolean,
                                            ByRef selectClause As System.Text.StringBuilder,
                                            ByRef orderByClause As System.Text.StringBuilder,
                                            ByRef reverseOrderByClause As System.Text.StringBuilder,
                                            ByRef whereClause As System.Text.StringBuilder) As Boolean

        'Création de la vue
        If createView Then
            ' Rebuilding the view on every request with createView set means its contents reflect
            ' the current Client rows and label tables.
            If Not Me.CreateClientsView(companyCode, familyCodeAndCompany, isMilesAccountLimitation) Then
                Return False
            End If
        End If

        'Information sur les clients
        Dim clientTypeInfoList As New GBasic.GBString(GDataGDGlobal_definst.GD.GetSystemInfoList(GData.GDeclaration.EInfoListType.ELTClientType).Code)
        Dim clientsViewName As String = Me.GetClientsViewTableName(companyCode)

        'Pour la construction de la requete de selection du nombre d'objets
        selectClause = New System.Text.StringBuilder("SELECT " + clientsViewName + ".Id, " + clientsViewName + ".Name,")
        ' The selected columns are the ones UpdateObjectsPadTable captions and GetObjectsPadPage
        ' compares; CompanyCode is used for filtering but not selected.
        selectClause.Append(clientsViewName + ".SurName," + clientsViewName + ".BirthDate," + clientsViewName + ".PostCode,")
        selectClause.Append(clientsViewName + ".Town," + clientsViewName + ".CountryLabel,")
        selectClause.Append(clientsViewName + ".ClientTypeLabel," + clientsViewName + ".ContractCustomerLabel,")
        selectClause.Append(clientsViewName + ".Code," + clientsViewName + ".CExternalRef")

        'Construction du order by et du reverse order by
        orderByClause = New System.Text.StringBuilder
        reverseOrderByClause = New System.Text.StringBuilder
        ' Each sort key gets its direction and the reverse clause gets the opposite. For {Name:
        ' ascending} the result is ORDER BY view.[Name] ASC, view.Id ASC, and the reverse is ORDER
        ' BY view.[Name] DESC, view.Id DESC.
        For Each key As String In sortDirections.Keys
            If orderByClause.Length > 0 Then orderByClause.Append(", ")
            If reverseOrderByClause.Length > 0 Then reverseOrderByClause.Append(", ")
            orderByClause.Append(clientsViewName + "." + QuoteColumnName(key))
            reverseOrderByClause.Append(clientsViewName + "." + QuoteColumnName(key))
            If sortDirections(key) = GBasic.GDeclaration.ESortDirection.ESDDescending Then
                orderByClause.Append(" DESC")
                reverseOrderByClause.Append(" ASC")
            Else
                orderByClause.Append(" ASC")
                reverseOrderByClause.Append(" DESC")
            End If
        Next
        ' Id is appended as the final key so the order is total, which the TOP paging and
        ' GetObjectsPadPage's tie-break depend on.
        If orderByClause.Length > 0 Then orderByClause.Append(", ")
        If reverseOrderByClause.Length > 0 Then reverseOrderByClause.Append(", ")
        orderByClause.Append(clientsViewName + ".Id ASC")
        reverseOrderByClause.Append(clientsViewName + ".Id DESC")
        ' " ORDER BY " is inserted at the front last, so the loop above only has to deal with
        ' commas.
        orderByClause.Insert(0, " ORDER BY ")
        reverseOrderByClause.Insert(0, " ORDER BY ")

        'Construction du where
        Dim filtersOnWhereClause As New System.Text.StringBuilder
        'Filtres sur la requete dégradée
        If Not filtersFromString Is Nothing AndAlso filtersFromString.Count > 0 Then
            ' String filters use LIKE with TranslateLikeCriteria output; the column name is the
            ' dictionary key, quoted by QuoteColumnName.
            For Each key As String In filtersFromString.Keys
                If filtersOnWhereClause.Length > 0 Then filtersOnWhereClause.Append(" AND ")
                filtersOnWhereClause.Append(clientsViewName + "." + QuoteColumnName(key) + " LIKE " + filtersFromString(key).TranslateLikeCriteria(False))
            Next
        End If
        If Not filtersFromInfoList Is Nothing AndAlso filtersFromInfoList.Count > 0 Then
            ' Info-list filters compare codes for equality rather than labels.
            For Each key As String In filtersFromInfoList.Keys
                If filtersOnWhereClause.Length > 0 Then filtersOnWhereClause.Append(" AND ")
                Dim filterCode As New GBasic.GBString
                ' Label columns are filtered on their code columns in the view: CountryLabel on
                ' Country, ClientTypeLabel on ClientType, ContractCustomerLabel on
                ' ContractCustomer. Each code is the child part of the filter Id, taken through
                ' GetChildCodeFromId.
                If key = "CountryLabel" Then
                    filtersOnWhereClause.Append(clientsViewName + ".Country")
                    filterCode.Value = GBasic.GGBasic.GetChildCodeFromId(filtersFromInfoList(key).Value).Value
                ElseIf key = "ClientTypeLabel" Then
                    filtersOnWhereClause.Append(clientsViewName + ".ClientType")
                    filterCode.Value = GBasic.GGBasic.GetChildCodeFromId(filtersFromInfoList(key).Value).Value
                ElseIf key = "ContractCustomerLabel" Then
                    filtersOnWhereClause.Append(clientsViewName + ".ContractCustomer")
                    filterCode.Value = GBasic.GGBasic.GetChildCodeFromId(filtersFromInfoList(key).Value).Value
                Else
                    filtersOnWhereClause.Append(clientsViewName + "." + QuoteColumnName(key))
                    filterCode.Value = filtersFromInfoList(key).Value
                End If
                ' Country and client type codes receive SetListCode, the same call SetAllListCodes
                ' applies before client rows are written.
                If key = "CountryLabel" OrElse key = "ClientTypeLabel" Then
                    GGlobal.SetListCode(filterCode)
                ElseIf key = "ContractCustomerLabel" Then
                    ' An empty contract-customer code is replaced by a single space before
                    ' VBtoSQLEgal builds the comparison.
                    If String.IsNullOrEmpty(filterCode.Value) Then
                        filterCode.Value = " "
                    End If
                End If
                filtersOnWhereClause.Append(filterCode.VBtoSQLEgal)
            Next
        End If
        If Not filtersFromTimePeriod Is Nothing AndAlso filtersFromTimePeriod.Count > 0 Then
            For Each key As String In filtersFromTimePeriod.Keys
                If filtersOnWhereClause.Length > 0 Then filtersOnWhereClause.Append(" AND ")
                ' Time periods are inclusive on both ends and encoded as dates only through
                ' DateVBtoSQL.
                filtersOnWhereClause.Append("(" + clientsViewName + "." + QuoteColumnName(key) + " >= ")
                filtersOnWhereClause.Append(filtersFromTimePeriod(key).StartDate.DateVBtoSQL(GGlobal.GGCI.BaseType))
                filtersOnWhereClause.Append(" AND ")
                filtersOnWhereClause.Append(clientsViewName + "." + QuoteColumnName(key) + " <= ")
                filtersOnWhereClause.Append(filtersFromTimePeriod(key).EndDate.DateVBtoSQL(GGlobal.GGCI.BaseType))
                filtersOnWhereClause.Append(")")
            Next
        End If
        ' All filters are grouped in one parenthesised AND block after the company condition.
        If filtersOnWhereClause.Length > 0 Then
            filtersOnWhereClause.Insert(0, " AND (")
            filtersOnWhereClause.Append(")")
        End If
        ' whereClause is replaced by a new builder, so whatever the caller passed in is discarded
        ' on success.
        whereClause = New System.Text.StringBuilder(" WHERE " + clientsViewName + ".CompanyCode ")
        whereClause.Append(companyCode.VBtoSQLEgal)
        whereClause.Append(filtersOnWhereClause.ToString)
        Return True
    End Function

    ''' <summary>
    ''' Drops and recreates the view the pad reads. It is a UNION of two selects over Client:
    ''' clients with a contract customer, labelled from tmpCodeLabel, and clients without one, whose
    ''' contract columns are empty strings. Country and client type labels are joined from
    ''' tmpInfoLabel only when their info lists are configured; otherwise empty strings are
    ''' selected. Family and Miles options add the same restriction to both halves.
    ''' </summary>
    Private Function CreateClientsView(ByVal companyCode As GBasic.GBString,
                                       ByVal familyCodeAndCompany As GBasic.GCodeAndCompany,
                                       ByVal isMilesAccountLimitation As Boolean) As Boolean
        Dim clientTypeInfoList As New GBasic.GBString(GDataGDGlobal_definst.GD.GetSystemInfoList(GData.GDeclaration.EInfoListType.ELTClientType).Code)
        Dim restrictionOnFamily As Boolean = False
        ' The family restriction applies only when both Code and CompanyCode are non-empty, the
        ' same test used in the pad methods.
        If (Not familyCodeAndCompany Is Nothing AndAlso Not String.IsNullOrEmpty(familyCodeAndCompany.Code) AndAlso Not String.IsNullOrEmpty(familyCodeAndCompany.CompanyCode)) Then
            restrictionOnFamily = True
        End If
        '1ere requete de la vue
        Dim clientsViewString1 As New System.Text.StringBuilder("SELECT c.CompanyCode, '")
        ' The Id column is what the pad methods use to find an object. The same FormatId
        ' construction appears in GetObjectsPadPage and the two table methods, which keeps their
        ' comparisons aligned.
        clientsViewString1.Append(GGBasic.FormatId(New GBasic.GBString("' + RTRIM(c.CompanyCode) + '"), New GBasic.GBString("' + RTRIM(c.Code)")))
        clientsViewString1.Append(" AS Id, c.Name, c.SurName")
        ' BirthDate goes through GReplaceDateNullByNull for the current driver before it reaches
        ' the view.
        clientsViewString1.Append(", " & GBasicGBGlobal_definst.GB.SQLConverter.GReplaceDateNullByNull(GGlobal.GGCI.BaseType, "c.BirthDate", "BirthDate"))
        clientsViewString1.Append(", c.PostCode, c.Town")
        ' A label row matches when it belongs to the client's company or has a blank CompanyCode,
        ' and carries InfoType 0 and the configured list code.
        If Not GGlobal.GGCI.InfoListItemIsEmpty(GGlobal.GGCI.CConfig.InfoListCountry) Then
            clientsViewString1.Append(", t1.Code AS Country, t1.Label AS CountryLabel")
        Else
            clientsViewString1.Append(", '' AS Country, '' AS CountryLabel")
        End If
        If Not GGlobal.GGCI.InfoListItemIsEmpty(clientTypeInfoList) Then
            clientsViewString1.Append(", t2.Code AS ClientType, t2.Label AS ClientTypeLabel")
        Else
            clientsViewString1.Append(", '' AS ClientType, '' AS ClientTypeLabel")
        End If
        ' ContractCustomer exposes the raw code; the filter in BuildObjectsPadRequest compares
        ' against it.
        clientsViewString1.Append(", t3.Code As ContractCustomer")
        Dim company As GData.GCompany = GData.GDataProxy.GetCompany(GDataGDGlobal_definst.GD.CompanyCode)
        ' The label format follows the company's B2BOrderBy: code then label ("C1 Label") when
        ' ordering by code, otherwise label with the code in parentheses ("Label (C1)"), both
        ' trimmed.
        If (Not company Is Nothing AndAlso company.B2BOrderBy = GData.GDeclaration.EOrderContractCustomer.Code) Then
            clientsViewString1.Append(", LTRIM(RTRIM(t3.Code)) + ' ' + LTRIM(RTRIM(t3.Label)) As ContractCustomerLabel")
        Else
            clientsViewString1.Append(", LTRIM(RTRIM(t3.Label)) + ' (' + LTRIM(RTRIM(t3.Code)) + ')' As ContractCustomerLabel")
        End If
        clientsViewString1.Append(", c.Code, c.CExternalRef")
        'From 1ere requete de la vue
        Dim fromStr11 As New System.Text.StringBuilder(" FROM Client as c")
        ' tmpInfoLabel is joined once per configured list, under aliases t1 and t2, matching the
        ' columns selected above.
        If Not GGlobal.GGCI.InfoListItemIsEmpty(GGlobal.GGCI.CConfig.InfoListCountry) Then
            fromStr11.Append(", tmpInfoLabel AS t1")
        End If
        If Not GGlobal.GGCI.InfoListItemIsEmpty(clientTypeInfoList) Then
            fromStr11.Append(", tmpInfoLabel AS t2")
        End If
        ' tmpCodeLabel is always joined; in this half it supplies the contract customer's code and
        ' label.
        fromStr11.Append(", tmpCodeLabel AS t3")
        ' With a family restriction, [Member] is joined so only members of that family remain.
        If restrictionOnFamily Then
            fromStr11.Append(", [Member] AS m")
        End If
        'Where 1ere requete de la vue
        Dim WhereStr11 As New System.Text.StringBuilder(" WHERE c.CompanyCode ")
        ' Both halves start from the company of the request.
        WhereStr11.Append(companyCode.VBtoSQLEgal)
        If Not GGlobal.GGCI.InfoListItemIsEmpty(GGlobal.GGCI.CConfig.InfoListCountry) Then
            WhereStr11.Append(" AND ((c.CompanyCode = t1.CompanyCode")
            WhereStr11.Append(" OR RTRIM(t1.CompanyCode) = '')")
            WhereStr11.Append(" AND c.Country_ListCode = t1.Code")
            WhereStr11.Append(" AND t1.InfoList_Code" + GGlobal.GGCI.CConfig.InfoListCountry.VBtoSQLEgal)
            WhereStr11.Append(" AND t1.InfoType=" & 0)
            WhereStr11.Append(")")
        End If
        If Not GGlobal.GGCI.InfoListItemIsEmpty(clientTypeInfoList) Then
            WhereStr11.Append(" AND ((c.CompanyCode = t2.CompanyCode")
            WhereStr11.Append(" OR RTRIM(t2.CompanyCode) = '')")
            WhereStr11.Append(" AND c.ClientType = t2.Code")
            WhereStr11.Append(" AND t2.InfoList_Code" + clientTypeInfoList.VBtoSQLEgal)
            WhereStr11.Append(" AND t2.InfoType=" & 0)
            WhereStr11.Append(")")
        End If
        ' First half: both contract customer key columns are set and joined to tmpCodeLabel on
        ' company and code.
        WhereStr11.Append(" AND NOT c.ContractCustomer_CompanyCode IS NULL AND NOT c.ContractCustomer_Code IS NULL")
        WhereStr11.Append(" AND c.ContractCustomer_CompanyCode = t3.CompanyCode AND c.ContractCustomer_Code = t3.Code")
        ' Member rows are matched on the client code, with their company and family taken from
        ' familyCodeAndCompany.
        If restrictionOnFamily Then
            WhereStr11.Append(" AND c.Code = m.Client_Code")
            WhereStr11.Append(" AND m.CompanyCode")
            WhereStr11.Append(New GBasic.GBString(familyCodeAndCompany.CompanyCode).VBtoSQLEgal)
            WhereStr11.Append(" AND m.Family_Code")
            WhereStr11.Append(New GBasic.GBString(familyCodeAndCompany.Code).VBtoSQLEgal)
        End If
        ' The Miles limitation keeps clients holding at least one CTMiles badge with no owner.
        If isMilesAccountLimitation Then
            WhereStr11.Append(" AND EXISTS (SELECT * FROM BadgeHisto")
            WhereStr11.Append(" WHERE BadgeHisto.CompanyCode=c.CompanyCode")
            WhereStr11.Append(" AND BadgeHisto.Client_Code=c.Code")
            WhereStr11.Append(" AND BadgeHisto.CardType =" & CInt(GData.GDeclaration.ECardType.CTMiles))
            WhereStr11.Append(" AND BadgeHisto.MilesOwner_CompanyCode IS NULL")
            WhereStr11.Append(" AND BadgeHisto.MilesOwner_Code IS NULL)")
        End If
        '2eme requete de la vue
        Dim clientsViewString2 As New System.Text.StringBuilder("SELECT c.CompanyCode, '")
        ' Second half: same Id and columns, built with the same FormatId call, so rows from both
        ' halves share one Id format.
        clientsViewString2.Append(GGBasic.FormatId(New GBasic.GBString("' + RTRIM(c.CompanyCode) + '"), New GBasic.GBString("' + RTRIM(c.Code)")))
        clientsViewString2.Append(" AS Id, c.Name, c.SurName")
        clientsViewString2.Append(", " & GBasicGBGlobal_definst.GB.SQLConverter.GReplaceDateNullByNull(GGlobal.GGCI.BaseType, "c.BirthDate", "BirthDate"))
        clientsViewString2.Append(", c.PostCode, c.Town")
        If Not GGlobal.GGCI.InfoListItemIsEmpty(GGlobal.GGCI.CConfig.InfoListCountry) Then
            clientsViewString2.Append(", t1.Code AS Country, t1.Label AS CountryLabel")
        Else
            clientsViewString2.Append(", '' AS Country, '' AS CountryLabel")
        End If
        If Not GGlobal.GGCI.InfoListItemIsEmpty(clientTypeInfoList) Then
            clientsViewString2.Append(", t2.Code AS ClientType, t2.Label AS ClientTypeLabel")
        Else
            clientsViewString2.Append(", '' AS ClientType, '' AS ClientTypeLabel")
        End If
        ' Contract columns are empty strings here, which the ContractCustomer filter meets by
        ' comparing against a single space.
        clientsViewString2.Append(", '' As ContractCustomer, '' As ContractCustomerLabel, c.Code, c.CExternalRef")
        'From 2eme requete de la vue
        Dim fromStr21 As New System.Text.StringBuilder(" FROM Client as c")
        If Not GGlobal.GGCI.InfoListItemIsEmpty(GGlobal.GGCI.CConfig.InfoListCountry) Then
            fromStr21.Append(", tmpInfoLabel AS t1")
        End If
        If Not GGlobal.GGCI.InfoListItemIsEmpty(clientTypeInfoList) Then
            fromStr21.Append(", tmpInfoLabel AS t2")
        End If
        fromStr21.Append(", tmpCodeLabel AS t3")
        If restrictionOnFamily Then
            fromStr21.Append(", [Member] AS m")
        End If
        'Where 2eme requete de la vue
        Dim whereStr21 As New System.Text.StringBuilder(" WHERE c.CompanyCode ")
        ' The same company, label and option conditions as the first half follow.
        whereStr21.Append(companyCode.VBtoSQLEgal)
        If Not GGlobal.GGCI.InfoListItemIsEmpty(GGlobal.GGCI.CConfig.InfoListCountry) Then
            whereStr21.Append(" AND ((c.CompanyCode = t1.CompanyCode")
            whereStr21.Append(" OR RTRIM(t1.CompanyCode) = '')")
            whereStr21.Append(" AND c.Country_ListCode = t1.Code")
            whereStr21.Append(" AND t1.InfoList_Code" + GGlobal.GGCI.CConfig.InfoListCountry.VBtoSQLEgal)
            whereStr21.Append(" AND t1.InfoType=" & 0)
            whereStr21.Append(")")
        End If
        If Not GGlobal.GGCI.InfoListItemIsEmpty(clientTypeInfoList) Then
            whereStr21.Append(" AND ((c.CompanyCode = t2.CompanyCode")
            whereStr21.Append(" OR RTRIM(t2.CompanyCode) = '')")
            whereStr21.Append(" AND c.ClientType = t2.Code")
            whereStr21.Append(" AND t2.InfoList_Code" + clientTypeInfoList.VBtoSQLEgal)
            whereStr21.Append(" AND t2.InfoType=" & 0)
            whereStr21.Append(")")
        End If
        ' Second half: no contract customer. The tmpCodeLabel row with blank CompanyCode and Code
        ' only has to exist; if tmpCodeLabel holds no such row, these clients do not appear in the
        ' view.
        whereStr21.Append(" AND c.ContractCustomer_CompanyCode IS NULL AND c.ContractCustomer_Code IS NULL AND t3.CompanyCode='' AND t3.Code=''")
        If restrictionOnFamily Then
            whereStr21.Append(" AND c.Code = m.Client_Code")
            whereStr21.Append(" AND m.CompanyCode")
            whereStr21.Append(New GBasic.GBString(familyCodeAndCompany.CompanyCode).VBtoSQLEgal)
            whereStr21.Append(" AND m.Family_Code")
            whereStr21.Append(New GBasic.GBString(familyCodeAndCompany.Code).VBtoSQLEgal)
        End If
        If isMilesAccountLimitation Then
            whereStr21.Append(" AND EXISTS (SELECT * FROM BadgeHisto")
            whereStr21.Append(" WHERE BadgeHisto.CompanyCode=c.CompanyCode")
            whereStr21.Append(" AND BadgeHisto.Client_Code=c.Code")
            whereStr21.Append(" AND BadgeHisto.CardType =" & CInt(GData.GDeclaration.ECardType.CTMiles))
            whereStr21.Append(" AND BadgeHisto.MilesOwner_CompanyCode IS NULL")
            whereStr21.Append(" AND BadgeHisto.MilesOwner_Code IS NULL)")
        End If
        'Création de la view
        Dim viewName As String = Me.GetClientsViewTableName(companyCode)
        ' The previous object is dropped by driver type, as a TABLE for the native driver and as a
        ' VIEW for ODBC. The DROP result is not checked, so the absence of a view on first use
        ' does not stop creation.
        If GGlobal.GGCI.BaseType = GBasic.GDeclaration.EDBDriverType.DBTNative Then
            GGlobal.GGCI.ExecuteQuery("DROP TABLE " + viewName)
        ElseIf GGlobal.GGCI.BaseType = GBasic.GDeclaration.EDBDriverType.DBTODBC Then
            GGlobal.GGCI.ExecuteQuery("DROP VIEW " + viewName)
        End If
        ' The view is created under the same name GetClientsViewTableName gives every reader.
        Dim creationViewString As New System.Text.StringBuilder("CREATE VIEW " + viewName + " AS ")
        creationViewString.Append("(" + clientsViewString1.ToString + fromStr11.ToString + WhereStr11.ToString + ")")
        ' UNION also removes duplicate rows between the two halves.
        creationViewString.Append(" UNION ")
        creationViewString.Append("(" + clientsViewString2.ToString + fromStr21.ToString + whereStr21.ToString + ")")
        ' A failed CREATE VIEW returns False, which BuildObjectsPadRequest passes on.
        If Not GGlobal.GGCI.ExecuteQuery(creationViewString.ToString) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Concatenates the company code and the cash desk code onto a fixed prefix, e.g. company 01
    ''' and desk 03 give ClientsView0103. Each company and desk pair gets its own view, so one desk
    ''' rebuilding its view does not replace another's.
    ''' </summary>
    Private Function GetClientsViewTableName(ByVal companyCode As GBasic.GBString) As String
        Return "ClientsView" + companyCode.Value + GGlobal.GGCI.CashDeskCode.Value
    End Function

    ''' <summary>
    ''' Wraps a name in brackets and doubles any closing bracket, e.g. a]b becomes [a]]b], so a
    ''' dictionary key cannot end the identifier early.
    ''' </summary>
    Private Shared Function QuoteColumnName(ByVal name As String) As String
        Return "[" & name.Replace("]", "]]") & "]"
    End Function

    ''' <summary>
    ''' Returns True as soon as one filter would constrain the pad: a non-empty string filter, an
    ''' info-list filter whose resulting code is non-empty, or any time period entry. It repeats the
    ''' code mapping of BuildObjectsPadRequest.
    ''' </summary>
    Public Function ExistAtLeastOneFilter(ByVal filtersFromString As Dictionary(Of String, GBasic.GBString),
                                          ByVal filtersFromInfoList As Dictionary(Of String, GBasic.GBString),
                                          ByVal filtersFromTimePeriod As Dictionary(Of String, GBasic.GBTimePeriod)) As Boolean
        Dim result As Boolean = False
        'Filtres sur la requete dégradée
        If Not result AndAlso Not filtersFromString Is Nothing AndAlso filtersFromString.Count > 0 Then
            ' A string filter counts only when its Value is neither Nothing nor empty.
            For Each key As String In filtersFromString.Keys
                result = Not String.IsNullOrEmpty(filtersFromString(key).Value)
                If result Then Exit For
            Next
        End If
        ' Because an empty contract-customer code is turned into a space, any
        ' ContractCustomerLabel entry counts as a filter.
        If Not result AndAlso Not filtersFromInfoList Is Nothing AndAlso filtersFromInfoList.Count > 0 Then
            For Each key As String In filtersFromInfoList.Keys
                Dim filterCode As New GBasic.GBString
                If key = "CountryLabel" Then
                    filterCode.Value = GBasic.GGBasic.GetChildCodeFromId(filtersFromInfoList(key).Value).Value
                ElseIf key = "ClientTypeLabel" Then
                    filterCode.Value = GBasic.GGBasic.GetChildCodeFromId(filtersFromInfoList(key).Value).Value
                ElseIf key = "ContractCustomerLabel" Then
                    filterCode.Value = GBasic.GGBasic.GetChildCodeFromId(filtersFromInfoList(key).Value).Value
                Else
                    filterCode.Value = filtersFromInfoList(key).Value
                End If
                If key = "CountryLabel" OrElse key = "ClientTypeLabel" Then
                    GGlobal.SetListCode(filterCode)
                ElseIf key = "ContractCustomerLabel" Then
                    If String.IsNullOrEmpty(filterCode.Value) Then
                        filterCode.Value = " "
                    End If
                End If
                result = Not String.IsNullOrEmpty(filterCode.Value)
                If result Then Exit For
            Next
        End If
        ' Any time period entry counts, whatever its dates; the loop stops at the first key.
        If Not result AndAlso Not filtersFromTimePeriod Is Nothing AndAlso filtersFromTimePeriod.Count > 0 Then
            For Each key As String In filtersFromTimePeriod.Keys
                result = True
                If result Then Exit For
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Inserts one miles history row. A zero InternalRef is replaced by a generated one and a null
    ''' InsertDate by the current time before the SQL is built. Uses the usual GCommit pattern on
    ''' MyMDB.
    ''' </summary>
    Friend Function AddMileHisto(ByVal MileHisto As GMileHisto, ByVal gcommit As Boolean, ByVal MyMDB As GMDB) As Boolean
        Dim Request As String
        AddMileHisto = True
        ' InternalRef 0 means "not yet assigned"; a non-zero value supplied by the caller is kept.
        If MileHisto.InternalRef = 0 Then
            MileHisto.InternalRef = GBasicGBGlobal_definst.GB.InternalRef()
        End If
        ' InsertDate defaults to the current time, which GetMilesAmountBeforeDate filters on.
        If MileHisto.InsertDate.DateIsNull Then
            MileHisto.InsertDate.Value = Now
        End If
        Request = "INSERT INTO MileHisto (CompanyCode,ClientCode,InternalRef,CashDeskRef,"
        Request = Request & "UserCompanyCode,UserCode,CashDeskCompanyCode,CashDeskCode,CashDeskModelCompanyCode,"
        Request = Request & "CashDeskModelCode,TransactionCode,SaleRef,OperationDate,OperationType,"
        Request = Request & "Label,Quantity,InsertDate) VALUES (" & MileHisto.CompanyCode.VBtoSQL
        Request = Request & "," & MileHisto.ClientCode.VBtoSQL
        Request = Request & "," & MileHisto.InternalRef
        Request = Request & "," & MileHisto.CashDeskRef.VBtoSQL
        Request = Request & "," & MileHisto.UserCompanyCode.VBtoSQL
        Request = Request & "," & MileHisto.UserCode.VBtoSQL
        Request = Request & "," & MileHisto.CashDeskCompanyCode.VBtoSQL
        Request = Request & "," & MileHisto.CashDeskCode.VBtoSQL
        Request = Request & "," & MileHisto.CashDeskModelCompanyCode.VBtoSQL
        Request = Request & "," & MileHisto.CashDeskModelCode.VBtoSQL
        Request = Request & "," & MileHisto.TransactionCode
        Request = Request & "," & MileHisto.SaleRef
        Request = Request & "," & MileHisto.OperationDate.DateTimeVBtoSQL(MyMDB.BaseType)
        Request = Request & "," & CInt(MileHisto.OperationType)
        Request = Request & "," & MileHisto.Label.VBtoSQL
        Request = Request & "," & MileHisto.Quantity
        Request = Request & "," & MileHisto.InsertDate.DateTimeVBtoSQL(MyMDB.BaseType)
        Request = Request & ")"

        ' Same transaction pattern as the other writers, on the given connection.
        If gcommit Then AddMileHisto = MyMDB.BeginTransaction()
        If AddMileHisto Then AddMileHisto = MyMDB.ExecuteQuery(Request)
        If gcommit Then MyMDB.EndTransaction(AddMileHisto)

        If Not AddMileHisto Then
            GGlobal.GGCI.Error.Class = "GMClient"
            GGlobal.GGCI.Error.Method = "AddMileHisto"
            GGlobal.GGCI.Error.Info = MileHisto.CompanyCode.Value & " " & MileHisto.ClientCode.Value
        End If
    End Function

    ''' <summary>
    ''' Returns the client's miles rows with OperationDate on or after fromDate, excluding rows of
    ''' excludedCashDeskCode when one is given. Nothing means the query failed; an empty list means
    ''' no rows.
    ''' </summary>
    Friend Function GetAllMileHistoFromDate(ByVal Client As GClient, ByVal fromDate As Date, ByVal excludedCashDeskCode As GBasic.GBString, ByVal MyMDB As GMDB) As List(Of GMileHisto)
        Dim result As List(Of GMileHisto) = Nothing
        Dim requete As String
        requete = "SELECT CompanyCode,ClientCode,InternalRef,CashDeskRef,"
        requete &= "UserCompanyCode,UserCode,CashDeskCompanyCode,CashDeskCode,CashDeskModelCompanyCode,"
        requete &= "CashDeskModelCode,TransactionCode,SaleRef,OperationDate,OperationType,"
        requete &= "Label,Quantity,InsertDate"
        requete &= " FROM MileHisto"
        requete &= " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        requete &= " AND ClientCode" & Client.Code.VBtoSQLEgal
        ' fromDate is a plain Date encoded through the shared DateTimeVBtoSQL helper for MyMDB's
        ' driver.
        requete &= " AND OperationDate >=" & GBDate.DateTimeVBtoSQL(fromDate, MyMDB.BaseType)
        ' A Nothing excludedCashDeskCode adds no cash desk condition.
        If Not excludedCashDeskCode Is Nothing Then
            requete &= " AND CashdeskCode" & excludedCashDeskCode.VBtoSQLDiff
        End If
        Dim myResult As GMDBResultSet = Nothing
        ' The list is created only when the query ran, which is how callers tell failure (Nothing)
        ' from no rows (empty list).
        If MyMDB.ExecuteQueryWithResultNoNbr(requete, myResult) Then
            result = New List(Of GMileHisto)
            Dim milhis As GMileHisto
            While Not myResult.EOF
                milhis = New GMileHisto
                InitMileHisto(myResult, milhis)
                result.Add(milhis)
                myResult.MoveNext()
            End While
        End If
        If Not myResult Is Nothing Then myResult.Close()
        Return result
    End Function

    ''' <summary>
    ''' Same as GetAllMileHistoFromDate without the date and cash desk conditions.
    ''' </summary>
    Friend Function GetAllMileHisto(ByVal Client As GClient, ByVal MyMdb As GMDB) As List(Of GMileHisto)
        Dim result As List(Of GMileHisto) = Nothing
        Dim requete As String
        requete = "SELECT CompanyCode,ClientCode,InternalRef,CashDeskRef,"
        requete &= "UserCompanyCode,UserCode,CashDeskCompanyCode,CashDeskCode,CashDeskModelCompanyCode,"
        requete &= "CashDeskModelCode,TransactionCode,SaleRef,OperationDate,OperationType,"
        requete &= "Label,Quantity,InsertDate"
        requete &= " FROM MileHisto"
        requete &= " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        requete &= " AND ClientCode" & Client.Code.VBtoSQLEgal
        Dim myResult As GMDBResultSet = Nothing
        If MyMdb.ExecuteQueryWithResultNoNbr(requete, myResult) Then
            result = New List(Of GMileHisto)
            Dim milhis As GMileHisto
            While Not myResult.EOF
                milhis = New GMileHisto
                InitMileHisto(myResult, milhis)
                result.Add(milhis)
                myResult.MoveNext()
            End While
        End If
        If Not myResult Is Nothing Then myResult.Close()
        Return result
    End Function

    ''' <summary>
    ''' Copies one MileHisto row into milhis. The numeric and enum columns are assigned only when
    ''' not DBNull, so a fresh GMileHisto keeps its defaults for them.
    ''' </summary>
    Private Sub InitMileHisto(ByVal res As GMDBResultSet, ByRef milhis As GMileHisto)
        milhis.CashDeskCode.SQLToVB(res.rdoColumns("CashDeskCode").Value)
        milhis.CashDeskCompanyCode.SQLToVB(res.rdoColumns("CashDeskCompanyCode").Value)
        milhis.CashDeskModelCode.SQLToVB(res.rdoColumns("CashDeskModelCode").Value)
        milhis.CashDeskModelCompanyCode.SQLToVB(res.rdoColumns("CashDeskModelCompanyCode").Value)
        milhis.CashDeskRef.SQLToVB(res.rdoColumns("CashDeskRef").Value)
        milhis.ClientCode.SQLToVB(res.rdoColumns("ClientCode").Value)
        milhis.CompanyCode.SQLToVB(res.rdoColumns("CompanyCode").Value)
        milhis.InsertDate.SQLToVB(res.rdoColumns("InsertDate").Value)
        ' InternalRef, OperationType, Quantity, SaleRef and TransactionCode are the guarded
        ' columns; the string and date fields go through SQLToVB.
        If Not IsDBNull(res.rdoColumns("InternalRef").Value) Then milhis.InternalRef = res.rdoColumns("InternalRef").Value
        milhis.Label.SQLToVB(res.rdoColumns("Label").Value)
        milhis.OperationDate.SQLToVB(res.rdoColumns("OperationDate").Value)
        If Not IsDBNull(res.rdoColumns("OperationType").Value) Then milhis.OperationType = CType(res.rdoColumns("OperationType").Value, GDeclaration.EMileOperationType)
        If Not IsDBNull(res.rdoColumns("Quantity").Value) Then milhis.Quantity = res.rdoColumns("Quantity").Value
        If Not IsDBNull(res.rdoColumns("SaleRef").Value) Then milhis.SaleRef = res.rdoColumns("SaleRef").Value
        If Not IsDBNull(res.rdoColumns("TransactionCode").Value) Then milhis.TransactionCode = res.rdoColumns("TransactionCode").Value
        milhis.UserCode.SQLToVB(res.rdoColumns("UserCode").Value)
        milhis.UserCompanyCode.SQLToVB(res.rdoColumns("UserCompanyCode").Value)
    End Sub

    ''' <summary>
    ''' Sum of Quantity over all the client's miles rows; rows of 100 and 50 give 150. SUM over no
    ''' rows is NULL, which yields 0, and a failed query also yields 0.
    ''' </summary>
    Friend Function GetMilesAmount(ByVal Client As GClient) As Integer
        Dim requete As String
        requete = "SELECT SUM(Quantity) as Qty"
        requete &= " FROM MileHisto"
        requete &= " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        requete &= " AND ClientCode" & Client.Code.VBtoSQLEgal
        Dim myResult As GMDBResultSet = Nothing
        Dim resultat As Boolean = GGlobal.GGCI.ExecuteQueryWithResultNoNbr(requete, myResult)
        Dim qty As Integer = 0
        If resultat Then
            If Not myResult.EOF Then
                ' The Qty value is assigned to an Integer, so the sum must fit that type.
                If Not IsDBNull(myResult.rdoColumns("Qty").Value) Then qty = myResult.rdoColumns("Qty").Value
            End If
        End If
        If Not myResult Is Nothing Then myResult.Close()
        Return qty
    End Function

    ''' <summary>
    ''' Returns True when the client has at least one miles history row; a failed query returns
    ''' False.
    ''' </summary>
    Friend Function ExistAtLeastOneMileHisto(ByVal Client As GClient) As Boolean
        Dim exists As Boolean = False
        Dim requete As String
        requete = "SELECT Count(ClientCode) as Qty"
        requete &= " FROM MileHisto"
        requete &= " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        requete &= " AND ClientCode" & Client.Code.VBtoSQLEgal
        Dim myResult As GMDBResultSet = Nothing
        If GGlobal.GGCI.ExecuteQueryWithResultNoNbr(requete, myResult) Then
            If Not myResult.EOF Then
                ' COUNT never returns NULL, but the guard keeps the same shape as the SUM readers.
                If Not IsDBNull(myResult.rdoColumns("Qty").Value) Then exists = CInt(myResult.rdoColumns("Qty").Value) <> 0
            End If
        End If
        If Not myResult Is Nothing Then myResult.Close()
        Return exists
    End Function

    ''' <summary>
    ''' Returns True when the client has at least one CTMiles badge whose MilesOwner columns are
    ''' both NULL.
    ''' </summary>
    Friend Function ExistAtLeastOneMileCardOwner(ByVal Client As GClient) As Boolean
        Dim exists As Boolean = False
        Dim requete As String
        requete = "SELECT Count(*) as Qty"
        requete &= " FROM BadgeHisto"
        requete &= " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        requete &= " AND Client_Code" & Client.Code.VBtoSQLEgal
        requete &= " AND CardType=" & CInt(GData.GDeclaration.ECardType.CTMiles)
        ' Both owner columns must be NULL; a row with only one of them set is not counted here.
        requete &= " AND MilesOwner_CompanyCode IS NULL"
        requete &= " AND MilesOwner_Code IS NULL"
        Dim myResult As GMDBResultSet = Nothing
        If GGlobal.GGCI.ExecuteQueryWithResultNoNbr(requete, myResult) Then
            If Not myResult.EOF Then
                If Not IsDBNull(myResult.rdoColumns("Qty").Value) Then exists = CInt(myResult.rdoColumns("Qty").Value) <> 0
            End If
        End If
        If Not myResult Is Nothing Then myResult.Close()
        Return exists
    End Function

    ''' <summary>
    ''' Counterpart of ExistAtLeastOneMileCardOwner: CTMiles badges that name an owner in both
    ''' columns.
    ''' </summary>
    Friend Function ExistAtLeastOneMileCardLinked(ByVal Client As GClient) As Boolean
        Dim exists As Boolean = False
        Dim requete As String
        requete = "SELECT Count(*) as Qty"
        requete &= " FROM BadgeHisto"
        requete &= " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        requete &= " AND Client_Code" & Client.Code.VBtoSQLEgal
        requete &= " AND CardType=" & CInt(GData.GDeclaration.ECardType.CTMiles)
        requete &= " AND MilesOwner_CompanyCode IS NOT NULL"
        requete &= " AND MilesOwner_Code IS NOT NULL"
        Dim myResult As GMDBResultSet = Nothing
        If GGlobal.GGCI.ExecuteQueryWithResultNoNbr(requete, myResult) Then
            If Not myResult.EOF Then
                If Not IsDBNull(myResult.rdoColumns("Qty").Value) Then exists = CInt(myResult.rdoColumns("Qty").Value) <> 0
            End If
        End If
        If Not myResult Is Nothing Then myResult.Close()
        Return exists
    End Function

    ''' <summary>
    ''' Reads the badge company code and contract code of the client's first owner Miles card, both
    ''' trimmed and left Nothing when NULL. Returns True when at least one such card exists. The
    ''' ByRef outputs are cleared to Nothing first, so a False result leaves them empty.
    ''' </summary>
    Friend Function GetOwnerMileCardContract(ByVal Client As GClient, _
                                             ByRef contractCompanyCode As String, _
                                             ByRef contractCode As String) As Boolean
        Dim result As Boolean = False
        contractCompanyCode = Nothing
        contractCode = Nothing
        Dim requete As String
        requete = "SELECT RTRIM(CompanyCode) AS ContractCC, RTRIM(ContractCode) AS ContractC"
        requete &= " FROM BadgeHisto"
        requete &= " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        requete &= " AND Client_Code" & Client.Code.VBtoSQLEgal
        requete &= " AND CardType=" & CInt(GData.GDeclaration.ECardType.CTMiles)
        requete &= " AND MilesOwner_CompanyCode IS NULL"
        requete &= " AND MilesOwner_Code IS NULL"
        Dim nb As Integer = 0
        Dim myResult As GMDBResultSet = Nothing
        If GGlobal.GGCI.ExecuteQueryWithResult(requete, myResult, nb) Then
            ' The row count is converted to Boolean: 0 gives False, any other count gives True.
            result = nb
            ' With several owner cards, the first row returned supplies the codes.
            If Not myResult.EOF Then
                If Not IsDBNull(myResult.rdoColumns("ContractCC").Value) Then contractCompanyCode = myResult.rdoColumns("ContractCC").Value
                If Not IsDBNull(myResult.rdoColumns("ContractC").Value) Then contractCode = myResult.rdoColumns("ContractC").Value
            End If
        End If
        If Not myResult Is Nothing Then myResult.Close()
        Return result
    End Function

    ''' <summary>
    ''' Same shape as GetOwnerMileCardContract for the client's linked Miles cards, also returning
    ''' the owner's company and code from the first row.
    ''' </summary>
    Friend Function GetLinkedMileCardContract(ByVal Client As GClient, _
                                                ByRef ownerCompanyCode As String, _
                                                ByRef ownerCode As String, _
                                                ByRef contractCompanyCode As String, _
                                                ByRef contractCode As String) As Boolean
        Dim result As Boolean = False
        ownerCompanyCode = Nothing
        ownerCode = Nothing
        contractCompanyCode = Nothing
        contractCode = Nothing
        Dim requete As String
        requete = "SELECT RTRIM(MilesOwner_CompanyCode) AS OwnerCompanyCode, RTRIM(MilesOwner_Code) AS OwnerCode,"
        requete &= " RTRIM(CompanyCode) AS ContractCC, RTRIM(ContractCode) AS ContractC"
        requete &= " FROM BadgeHisto"
        requete &= " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        requete &= " AND Client_Code" & Client.Code.VBtoSQLEgal
        requete &= " AND CardType=" & CInt(GData.GDeclaration.ECardType.CTMiles)
        requete &= " AND MilesOwner_CompanyCode IS NOT NULL"
        requete &= " AND MilesOwner_Code IS NOT NULL"
        Dim nb As Integer = 0
        Dim myResult As GMDBResultSet = Nothing
        If GGlobal.GGCI.ExecuteQueryWithResult(requete, myResult, nb) Then
            result = nb
            If Not myResult.EOF Then
                If Not IsDBNull(myResult.rdoColumns("OwnerCompanyCode").Value) Then ownerCompanyCode = myResult.rdoColumns("OwnerCompanyCode").Value
                If Not IsDBNull(myResult.rdoColumns("OwnerCode").Value) Then ownerCode = myResult.rdoColumns("OwnerCode").Value
                If Not IsDBNull(myResult.rdoColumns("ContractCC").Value) Then contractCompanyCode = myResult.rdoColumns("ContractCC").Value
                If Not IsDBNull(myResult.rdoColumns("ContractC").Value) Then contractCode = myResult.rdoColumns("ContractC").Value
            End If
        End If
        If Not myResult Is Nothing Then myResult.Close()
        Return result
    End Function

    ''' <summary>
    ''' Returns True only when the client has exactly one owner Miles card and at least one Miles
    ''' card anywhere names this client as owner. One owner card and three linked cards give True.
    ''' Two owner cards give False without running the second query. One owner card and no linked
    ''' cards give False.
    ''' </summary>
    Friend Function UniqueMilesCardOwnerDefinesContractOnLinkedMilesCards(ByVal clientCompanycode As GBasic.GBString, ByVal clientCode As GBasic.GBString) As Boolean
        Dim definesContract As Boolean = False
        Dim requete As String
        requete = "SELECT Count(*) AS Qty"
        requete &= " FROM BadgeHisto"
        requete &= " WHERE CompanyCode" & clientCompanycode.VBtoSQLEgal
        requete &= " AND Client_Code" & clientCode.VBtoSQLEgal
        requete &= " AND CardType=" & CInt(GData.GDeclaration.ECardType.CTMiles)
        requete &= " AND MilesOwner_CompanyCode IS NULL"
        requete &= " AND MilesOwner_Code IS NULL"
        Dim myResult As GMDBResultSet = Nothing
        Dim resultat As Boolean = GGlobal.GGCI.ExecuteQueryWithResultNoNbr(requete, myResult)
        If resultat Then
            If Not myResult.EOF Then
                ' Qty = 1 is required, so zero or several owner cards end the check here.
                If Not IsDBNull(myResult.rdoColumns("Qty").Value) Then definesContract = (CInt(myResult.rdoColumns("Qty").Value) = 1)
                ' The second count looks across all companies and clients for CTMiles badges whose
                ' MilesOwner equals this client.
                If definesContract Then
                    requete = "SELECT Count(*) as Qty"
                    requete &= " FROM BadgeHisto"
                    requete &= " WHERE CardType=" & CInt(GData.GDeclaration.ECardType.CTMiles)
                    requete &= " AND MilesOwner_CompanyCode" & clientCompanycode.VBtoSQLEgal
                    requete &= " AND MilesOwner_Code" & clientCode.VBtoSQLEgal
                    myResult = Nothing
                    resultat = GGlobal.GGCI.ExecuteQueryWithResultNoNbr(requete, myResult)
                    If resultat Then
                        If Not myResult.EOF Then
                            If Not IsDBNull(myResult.rdoColumns("Qty").Value) Then definesContract = (CInt(myResult.rdoColumns("Qty").Value) <> 0)
                        End If
                    End If
                    If Not myResult Is Nothing Then myResult.Close()
                End If
            End If
            If Not myResult Is Nothing Then myResult.Close()
        End If
        Return definesContract
    End Function

    ''' <summary>
    ''' Overload used by UpdateBadgeHisto, bound to the default connection.
    ''' </summary>
    Private Function UpdateAllMilesCards(ByVal ClientCompanyCode As GBasic.GBString, _
                                         ByVal ClientCode As GBasic.GBString, _
                                         ByVal newOwnerCompanyCode As GBasic.GBString, _
                                         ByVal newOwnerCode As GBasic.GBString, _
                                         ByVal newContractCode As GBasic.GBString) As Boolean
        Return UpdateAllMilesCards(ClientCompanyCode, ClientCode, newOwnerCompanyCode, newOwnerCode, newContractCode, GGlobal.GGCI.MDB)
    End Function

    ''' <summary>
    ''' Keeps a Miles card group consistent after a Miles card is saved. With no new owner, the
    ''' client's own owner Miles cards and every Miles card naming the client as owner receive
    ''' newContractCode. With an owner, the client's Miles cards that already name an owner are
    ''' pointed to the new owner and given the contract. Blank client codes do nothing and return
    ''' True.
    ''' </summary>
    Private Function UpdateAllMilesCards(ByVal ClientCompanyCode As GBasic.GBString, _
                                         ByVal ClientCode As GBasic.GBString, _
                                         ByVal newOwnerCompanyCode As GBasic.GBString, _
                                         ByVal newOwnerCode As GBasic.GBString, _
                                         ByVal newContractCode As GBasic.GBString, _
                                         ByVal MyMDB As GMDB) As Boolean
        Dim result As Boolean = True
        ' Both client codes must be non-empty, as reported by ToString, or no UPDATE is issued.
        If Not String.IsNullOrEmpty(ClientCompanyCode.ToString) AndAlso Not String.IsNullOrEmpty(ClientCode.ToString) Then
            Dim tempRequest As String = String.Empty
            ' Either owner part empty selects the owner branch. Saving an owner card with contract
            ' K2 gives every card linked to that owner the contract K2 as well.
            If String.IsNullOrEmpty(newOwnerCompanyCode.ToString) OrElse String.IsNullOrEmpty(newOwnerCode.ToString) Then
                tempRequest = "UPDATE BadgeHisto SET ContractCode=" & newContractCode.VBtoSQL
                tempRequest &= " WHERE CardType=" & CInt(GData.GDeclaration.ECardType.CTMiles)
                tempRequest &= " AND (("
                tempRequest &= " MilesOwner_CompanyCode IS NULL"
                tempRequest &= " AND MilesOwner_Code IS NULL"
                tempRequest &= " AND CompanyCode" & ClientCompanyCode.VBtoSQLEgal
                tempRequest &= " AND Client_Code" & ClientCode.VBtoSQLEgal
                tempRequest &= ") OR ("
                tempRequest &= " MilesOwner_CompanyCode" & ClientCompanyCode.VBtoSQLEgal
                tempRequest &= " AND MilesOwner_Code" & ClientCode.VBtoSQLEgal
                tempRequest &= "))"
            Else
                ' Linked branch: only rows whose owner columns are already non-NULL are repointed;
                ' the client's own owner cards, if any, are left alone.
                tempRequest = "UPDATE BadgeHisto SET ContractCode=" & newContractCode.VBtoSQL
                tempRequest &= ", MilesOwner_CompanyCode=" & newOwnerCompanyCode.VBtoSQL
                tempRequest &= ", MilesOwner_Code=" & newOwnerCode.VBtoSQL
                tempRequest &= " WHERE CompanyCode" & ClientCompanyCode.VBtoSQLEgal
                tempRequest &= " AND Client_Code" & ClientCode.VBtoSQLEgal
                tempRequest &= " AND CardType=" & CInt(GData.GDeclaration.ECardType.CTMiles)
                tempRequest &= " AND MilesOwner_CompanyCode IS NOT NULL"
                tempRequest &= " AND MilesOwner_Code IS NOT NULL"
            End If
            result = MyMDB.ExecuteQuery(tempRequest)
            If Not result Then
                GGlobal.GGCI.Error.Class = "GMClient"
                GGlobal.GGCI.Error.Method = "UpdateAllMilesCards"
                GGlobal.GGCI.Error.Info = ClientCompanyCode.Value & " " & ClientCode.Value
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Loads every Miles badge naming ownerClient as owner, ordered by company and client. Returns
    ''' False with an error both on query failure and when there are none. After a successful query
    ''' the list is created even if it stays empty.
    ''' </summary>
    Friend Function FindAllLinkedMilesBadgeHisto(ByVal ownerClient As GClient, _
                                                 ByRef linkedMilesBadgeHisto As List(Of GBadgeHisto)) As Boolean
        Dim request As String
        request = "SELECT CompanyCode,InternalRef,Client_Code,NumBadge,CreationDate,DeliveryDate,"
        request &= "EndValidityDate,Valid,CauseDate,Cause_ListCode,CashState_InternalRef,"
        request &= "Manual,Main_NumBadge,CardSystemCode,CardType,ContractCode,UnpaidCard,Favourite,"
        request &= "MilesOwner_CompanyCode,MilesOwner_Code"
        request &= " FROM BadgeHisto"
        request &= " WHERE MilesOwner_CompanyCode" & ownerClient.CompanyCode.VBtoSQLEgal
        request &= " AND MilesOwner_Code" & ownerClient.Code.VBtoSQLEgal
        request &= " AND CardType=" & CInt(GData.GDeclaration.ECardType.CTMiles)
        ' The ORDER BY groups the linked cards by company, then by client.
        request &= " ORDER BY CompanyCode,Client_Code"

        Dim myResult As GBasic.GMDBResultSet = Nothing
        Dim Nbr As Integer
        Dim resultat As Boolean = GGlobal.GGCI.ExecuteQueryWithResult(request, myResult, Nbr)
        If resultat Then
            linkedMilesBadgeHisto = New List(Of GBadgeHisto)
            ' A new GBadgeHisto is created after each Add because the list keeps references;
            ' refilling one object would make every entry show the last row.
            Dim tempHisto As GBadgeHisto = New GBadgeHisto
            While Not myResult.EOF
                InitBadgeHisto(myResult, tempHisto)
                linkedMilesBadgeHisto.Add(tempHisto)
                tempHisto = New GBadgeHisto
                myResult.MoveNext()
            End While
        End If

        ' No linked cards is reported as an error, with message number 15, the
        ' EFindLinkedMilesBadge ordinal.
        If (Not resultat) OrElse (Nbr = 0) Then
            resultat = False
            GGlobal.GGCI.Error.Init(GGlobal.MMessage, 0, 15, GBasic.GDeclaration.EErrorLevel.ELError, "GMClient", "GetAllLinkedMilesCards")
        End If
        If Not myResult Is Nothing Then myResult.Close()

        Return resultat
    End Function

    ''' <summary>
    ''' Sum of Quantity over rows inserted strictly before minDate. The filter uses InsertDate, not
    ''' OperationDate. NULL or a failed query gives 0.
    ''' </summary>
    Friend Function GetMilesAmountBeforeDate(ByVal Client As GClient, ByVal minDate As GBasic.GBDate) As Integer
        Dim result As Integer = 0
        Dim requete As String
        requete = "SELECT Sum(Quantity) As Qty"
        requete &= " FROM MileHisto"
        requete &= " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        requete &= " AND ClientCode" & Client.Code.VBtoSQLEgal
        ' The strict < excludes rows stamped exactly at minDate.
        requete &= " AND InsertDate < " & minDate.DateTimeVBtoSQL(GGlobal.GGCI.BaseType)
        Dim myResult As GMDBResultSet = Nothing
        If GGlobal.GGCI.ExecuteQueryWithResultNoNbr(requete, myResult) Then
            If Not myResult.EOF Then
                If Not IsDBNull(myResult.rdoColumns("Qty").Value) Then result = myResult.rdoColumns("Qty").Value
            End If
        End If
        If Not myResult Is Nothing Then myResult.Close()
        Return result
    End Function

    ''' <summary>
    ''' Removes all miles history of the client, with the same ByQuery and GCommit branching as the
    ''' badge deletions.
    ''' </summary>
    Friend Function DeleteAllMilesHistoOfClient(ByVal Client As GClient, ByVal gcommit As Boolean) As Boolean
        Dim request As String
        request = "DELETE FROM MileHisto"
        request &= " WHERE CompanyCode" & Client.CompanyCode.VBtoSQLEgal
        request &= " AND ClientCode" & Client.Code.VBtoSQLEgal
        DeleteAllMilesHistoOfClient = True
        If GGlobal.GGCI.ByQuery Then
            Dim MMyQuery As New GGQuery.GQuery
            MMyQuery.DSN.Value = GGlobal.GGCI.DSN
            MMyQuery.Query.Value = request
            If DeleteAllMilesHistoOfClient Then DeleteAllMilesHistoOfClient = MMyQuery.AddNew(True)
        Else
            If gcommit Then DeleteAllMilesHistoOfClient = GGlobal.GGCI.BeginTransaction()
            If DeleteAllMilesHistoOfClient Then DeleteAllMilesHistoOfClient = GGlobal.GGCI.ExecuteQuery(request)
            If gcommit Then GGlobal.GGCI.EndTransaction(DeleteAllMilesHistoOfClient)
            If Not DeleteAllMilesHistoOfClient Then
                GGlobal.GGCI.Error.Class = "GMClient"
                GGlobal.GGCI.Error.Method = "DeleteAllMilesHistoOfClient"
                GGlobal.GGCI.Error.Info = Client.CompanyCode.Value & " " & Client.Code.Value
            End If
        End If
    End Function

End Class

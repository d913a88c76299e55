' Synchronises the local ski-control tables with the records read through GGSD370 and removes
' local rows that GGSD370 no longer returns. Init must run first: it starts the modules and loads
' the configuration and the message database that every prompt and log line uses. Each Actu entry
' point follows the same path. A Fill method collects every local reference, an Actualize method
' walks the GGSD370 records and updates or adds each one while striking matched references from
' that collection, and a Purge method logs and deletes whatever is left. The purge texts are
' concatenated and written to Actu.log, which ShowLogActu can open.
Imports GSDControl
Imports GSDControl.GDeclaration
Imports GData
Imports GBasic
Imports GPLApplication
Imports GUI

Friend Class GGUIControlInterface
    ''' <summary>
    ''' Indexes of texts in message group 45 of MMessage, used for prompts, the closing log line and
    ''' the per-domain headers of the purge log.
    ''' </summary>
    Private Enum ELabel
        EActuTitle = 0
        EActuAskLog = 1
        ETitleDeletedCustomerTypeList = 2
        ETitleDeletedValidityList = 3
        ETitleDeletedTicketList = 4
        EActuFinished = 5
        EConfirmUpdateMask54 = 6
    End Enum

    Private Const MyDomain As EUIControlDomain = EUIControlDomain.EUIGGUI
    ''' <summary>
    ''' True only when the ini key Parameters/ReturnList holds exactly 1; it is set by Init.
    ''' </summary>
    Public ReturnList As Boolean
    Public MDataBaseName As String
    Public PictureName As String
    ''' <summary>
    ''' Set by ActuSki to the SDCompanyCode of the company whose code matches
    ''' GGlobal.UI.Company.Code; it keeps its previous value when no such company is found.
    ''' </summary>
    Public OwnPool As Integer
    Public CurrentMode As EUIControlMode
    Public Company As New GCompany
    Public Cashier As New GCashier
    Public HS2 As New GACHS2G7Config

    '--------------------------------------------------
    'Init
    '--------------------------------------------------
    Public Function Init() As Boolean
        Dim lReturnList As Short
        Dim ok As Boolean
        Dim HelpFileName As String = String.Empty

        'Init Private Launch Module
        ok = GGPL.Init

        ' And is not short-circuiting, so GU.Init runs even when GGPL.Init failed; ok then stays
        ' False.
        ok = ok And GU.Init
        ' The splash screen is shown only for interactive runs, and the matching unload at the end
        ' is guarded the same way.
        If Not autorun Then
            GU.ShowSplash(ApplicationEnum.GGUIControlInterface)
        End If

        'Init Security Module
        If ok Then
            ok = GSA.Init
        End If

        'init data module
        If ok Then
            ok = GD.Init
        End If

        'init device module (chip types)
        If ok Then
            ok = GDev.Init
        End If

        'Init SDControl Module
        If ok Then
            ok = GGSDC.Init
        End If

        'open Config file
        If ok Then
            ' The result of Config.Init is not checked; a bad ini file shows up as failures of the
            ' reads that follow.
            Config.Init(GB.ConcatDirectoryFile(GB.GPath, "Ini\GUIControlInterface.ini"))
        End If

        'Get values for variables
        If ok Then
            ' Read la location du fichier des Message
            ok = Config.ReadString("Database", "Message", "", MDataBaseName)
            ' The message database name is stored relative to G7Path and joined here even if the
            ' read failed, in which case MMessage.Init is skipped and Init returns False.
            MDataBaseName = GB.ConcatDirectoryFile(GB.G7Path, MDataBaseName)
            If ok Then
                ' MMessage must be ready before any FindMessage call, which ShowLogActu,
                ' SaveLogActu, the Purge methods and UpdateSD370Mask54 all make.
                ok = MMessage.Init(MDataBaseName)
            End If
            If ok Then
                ok = Config.ReadInteger("Parameters", "ReturnList", 1, lReturnList)
            End If
            If ok Then
                ' The second = is a comparison, so a stored 0 or 2 gives False and only 1 gives
                ' True.
                ReturnList = lReturnList = 1
            End If
        End If

        If ok Then
            ' The picture setting is optional: a failed read clears PictureName and restores ok,
            ' so it never makes Init fail.
            ok = Config.ReadString("Parameters", "Picture", "", PictureName)
            If Not ok Then
                PictureName = ""
                ok = True
            End If
        End If

        If ok Then
            ' A failed read here does make Init return False, yet MHelp.FileName is still built
            ' from GHelpPath and whatever HelpFileName holds.
            ok = Config.ReadString("Help", "HelpFile", "", HelpFileName)
            MHelp.FileName = GB.ConcatDirectoryFile(GB.GHelpPath, HelpFileName)
        End If

        ' Unloaded whether or not initialisation succeeded, so an early failure does not leave the
        ' splash on screen.
        If Not autorun Then
            GU.UnloadSplash()
        End If

        Init = ok

    End Function

    ''' <summary>
    ''' Writes a timestamp, the accumulated text and the closing message to Log\Actu.log under
    ''' GLocalPath. The StreamWriter path constructor overwrites any previous file. Exceptions are
    ''' swallowed, and the literal 1 converts to True, so callers always get True.
    ''' </summary>
    Private Function SaveLogActu(ByVal log As System.Text.StringBuilder) As Boolean
        Try
            'Open the file to write
            Dim LogFile As New System.IO.StreamWriter(GB.GLocalPath & "\Log\Actu.log")
            LogFile.WriteLine(Now.ToString)
            LogFile.Write(log.ToString)
            LogFile.WriteLine(MMessage.FindMessage(45, ELabel.EActuFinished))
            'Close the file
            LogFile.Close()
        Catch ex As Exception
        End Try
        Return 1
    End Function
    Public Sub ShowLogActu()
        ' The prompt and title come from message group 45. If Notepad cannot be started, the
        ' exception is ignored and nothing is shown.
        If MessageBox.Show(MMessage.FindMessage(45, ELabel.EActuAskLog), MMessage.FindMessage(45, ELabel.EActuTitle), MessageBoxButtons.YesNo) = vbYes Then
            Try
                Process.Start("Notepad", GB.GLocalPath & "\Log\Actu.log")
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Runs ActuSki first, then refreshes customer types, validities and tickets before any purge,
    ''' so every leftover set is complete. Tickets are purged before customer types and validities
    ''' because PurgeTicket looks up each ticket's customer type and validity for its log line. Any
    ''' failed step returns False, and no log is written.
    ''' </summary>
    Public Function ActuAll() As Boolean
        ' These start as Nothing; the Actualize and Purge methods replace them through their ByRef
        ' parameters.
        Dim DeletedCTs As GCollectionInteger = Nothing
        Dim DeletedVs As GCollectionInteger = Nothing
        Dim DeletedTs As GCollectionGACSkiTicket = Nothing
        Dim logCT As System.Text.StringBuilder = Nothing
        Dim logV As System.Text.StringBuilder = Nothing
        Dim logT As System.Text.StringBuilder = Nothing
        ' Receives the "Skip ... greater than 255" lines from the two Actualize calls. The purge
        ' logs are created inside the Purge methods instead.
        Dim log As New System.Text.StringBuilder

        If Not ActuSki() Then
            Return False
        End If
        If Not ActualizeCustomerType(DeletedCTs, log) Then
            Return False
        End If
        If Not ActualizeValidity(DeletedVs, log) Then
            Return False
        End If
        If Not ActualizeTicket(DeletedTs) Then
            Return False
        End If
        If Not PurgeTicket(DeletedTs, logT) Then
            Return False
        End If
        If Not PurgeCustomerType(DeletedCTs, logCT) Then
            Return False
        End If
        If Not PurgeValidity(DeletedVs, logV) Then
            Return False
        End If
        ' Final text order is: skip lines, deleted customer types, deleted validities, deleted
        ' tickets. Append changes logCT itself and returns it, so the chain builds one combined
        ' text.
        SaveLogActu(log.Append(logCT.Append(logV.ToString).Append(logT.ToString)))
        Return True
    End Function

    ''' <summary>
    ''' Refreshes tickets for one domain code and deletes local tickets of that domain that GGSD370
    ''' no longer returns; FillTs treats code 0 as every domain.
    ''' </summary>
    Public Function ActuTicket(ByVal SDDomainCode As Short) As Boolean
        Dim DeletedTs As GCollectionGACSkiTicket = Nothing
        Dim log As System.Text.StringBuilder = Nothing

        If Not ActualizeTicket(DeletedTs, SDDomainCode) Then
            Return False
        End If
        If Not PurgeTicket(DeletedTs, log) Then
            Return False
        End If
        SaveLogActu(log)
        Return True
    End Function

    ''' <summary>
    ''' After the customer types of the domain are refreshed, local tickets of that domain that
    ''' still point to a deleted customer type are purged first, then the customer types themselves.
    ''' For example, if DeletedCTs holds 12 and 15, a ticket whose ACSkiCustomerType_SDInternalRef
    ''' is 15 lands in TicketsToPurge.
    ''' </summary>
    Public Function ActuCustomerType(ByVal SDDomainCode As Short) As Boolean
        Dim DomainTickets As GCollectionGACSkiTicket
        Dim TicketsToPurge As GCollectionGACSkiTicket
        Dim DeletedCTs As GCollectionInteger = Nothing
        Dim logCTs As System.Text.StringBuilder = Nothing
        Dim logTs As System.Text.StringBuilder = Nothing
        Dim log As New System.Text.StringBuilder

        If Not ActualizeCustomerType(DeletedCTs, log, SDDomainCode) Then
            Return False
        End If
        ' Reads the local tickets, not the GGSD370 ones, keeping only those whose emitter domain
        ' matches.
        FillTs(DomainTickets, SDDomainCode)
        TicketsToPurge = New GCollectionGACSkiTicket
        For Each T As GACSkiTicket In DomainTickets
            Dim CTPurged As Boolean = False
            ' Linear scan of the leftover references for each ticket, so the cost grows with
            ' tickets times deleted customer types.
            For Each value As Integer In DeletedCTs
                If value = T.ACSkiCustomerType_SDInternalRef Then
                    CTPurged = True
                    Exit For
                End If
            Next
            If CTPurged Then
                TicketsToPurge.Add(T)
            End If
        Next
        If Not PurgeTicket(TicketsToPurge, logTs) Then
            Return False
        End If
        If Not PurgeCustomerType(DeletedCTs, logCTs) Then
            Return False
        End If
        ' The log order is skip lines, then deleted customer types, then deleted tickets.
        SaveLogActu(log.Append(logCTs.Append(logTs.ToString)))
        Return True
    End Function

    ''' <summary>
    ''' Same pattern as ActuCustomerType, matching tickets on their validity reference instead of
    ''' their customer type reference.
    ''' </summary>
    Public Function ActuValidity(ByVal SDDomainCode As Short) As Boolean
        Dim DomainTickets As GCollectionGACSkiTicket
        Dim TicketsToPurge As GCollectionGACSkiTicket
        Dim DeletedVs As GCollectionInteger = Nothing
        Dim logVs As System.Text.StringBuilder = Nothing
        Dim logTs As System.Text.StringBuilder = Nothing
        Dim log As New System.Text.StringBuilder

        If Not ActualizeValidity(DeletedVs, log, SDDomainCode) Then
            Return False
        End If
        FillTs(DomainTickets, SDDomainCode)
        TicketsToPurge = New GCollectionGACSkiTicket
        For Each T As GACSkiTicket In DomainTickets
            Dim VPurged As Boolean = False
            For Each value As Integer In DeletedVs
                If value = T.ACSkiValidity_SDInternalRef Then
                    VPurged = True
                    Exit For
                End If
            Next
            If VPurged Then
                TicketsToPurge.Add(T)
            End If
        Next
        If Not PurgeTicket(TicketsToPurge, logTs) Then
            Return False
        End If
        If Not PurgeValidity(DeletedVs, logVs) Then
            Return False
        End If
        SaveLogActu(log.Append((logVs.Append(logTs.ToString))))
        Return True
    End Function

    ''' <summary>
    ''' DeletedCTs starts as every local reference for the domain. A GGSD370 record whose reference
    ''' is in it is updated and struck out; any other record is added. What remains are local
    ''' references GGSD370 no longer returns. The loop stops at the first failed write, and the last
    ''' write result is returned.
    ''' </summary>
    Private Function ActualizeCustomerType(ByRef DeletedCTs As GCollectionInteger, ByVal log As System.Text.StringBuilder, Optional ByVal SDDomainCode As Short = 0) As Boolean
        Dim SDCustomerType As New GACSkiCustomerType
        Dim Found As Boolean
        Dim ok As Boolean = True

        FillCTs(DeletedCTs, SDDomainCode)

        ' Uses the same domain code that filled the local list, so both sides cover the same
        ' scope.
        Found = GGSD370.FindFirstCustomerType(SDCustomerType, SDDomainCode)
        Do While Found
            ' Records with a right code above 255 are neither written nor struck out. A local row
            ' with the same reference therefore stays in DeletedCTs and is purged later.
            If SDCustomerType.SDRightCode > 255 Then
                'Programming error: RightCode>255 must be migrate to returned list
                log.Append(String.Format("Skip CustomerType greater than 255 Pool:{0} RightCode:{1}  Code:{2} '{3}'", SDDomainCode, SDCustomerType.SDRightCode, SDCustomerType.SDInternalRef, SDCustomerType.SDLabel.Value))
                log.AppendLine()
            Else
                ' Each record is written in its own transaction, closed with that write's result,
                ' so earlier records stay written when a later one fails.
                GGSDC.BeginTransaction()
                If DeletedCTs.ExistItem(SDCustomerType.SDInternalRef) Then
                    ok = SDCustomerType.Update()
                    If ok Then
                        ' The reference is struck out only after a successful update; after a
                        ' failure the loop exits anyway.
                        DeletedCTs.Remove(SDCustomerType.SDInternalRef)
                    End If
                Else
                    ok = SDCustomerType.AddNew()
                End If
                GGSDC.EndTransaction(ok)
                If Not ok Then
                    Exit Do
                End If
            End If
            ' The cursor refills the same SDCustomerType object, which is why the write must
            ' finish before this call.
            Found = GGSD370.FindNextCustomerType(SDCustomerType)
        Loop
        Return ok
    End Function

    ''' <summary>
    ''' Replaces the caller's collection with every local reference, keyed by its text form, in
    ''' SDInternalRef order. If the query fails, the collection stays empty, so every GGSD370 record
    ''' is then treated as new and added.
    ''' </summary>
    Private Sub FillCTs(ByRef CTs As GCollectionInteger, ByVal SDDomainCode As Short)
        Dim SQlQuery As String
        Dim resultNext As GBasic.GMDBResultSet = Nothing
        Dim NumRows, I As Integer
        Dim ref As Integer

        CTs = New GCollectionInteger
        SQlQuery = "SELECT SDInternalRef FROM ACSkiCustomerType"
        ' Code 0 leaves out the WHERE clause and so selects every domain.
        If SDDomainCode <> 0 Then
            SQlQuery &= " WHERE SDDomainCode=" & SDDomainCode
        End If
        SQlQuery &= " ORDER BY SDInternalRef"
        If GGSDC.ExecuteQueryWithResult(SQlQuery, resultNext, NumRows) Then
            For I = 0 To NumRows - 1
                ' NumRows drives the loop; MoveNext advances the result set after each row is
                ' read.
                ref = resultNext.rdoColumns("SDInternalRef").Value
                CTs.Add(ref, ref.ToString, Nothing, Nothing)
                resultNext.MoveNext()
            Next I
        End If
        ' The result set may still be Nothing when the query produced none, hence the
        ' null-conditional Close.
        resultNext?.Close()
    End Sub

    ''' <summary>
    ''' Replaces the caller's log with a new builder. For each leftover reference found locally, it
    ''' writes one line per customer-type link and then deletes the type with its links. References
    ''' not found are skipped without a line. A type with no links is deleted without any line.
    ''' </summary>
    Private Function PurgeCustomerType(ByVal DeletedRefs As GCollectionInteger, ByRef log As System.Text.StringBuilder) As Boolean
        Dim SDCustomerType As GACSkiCustomerType
        Dim CTsLink As GCollectionGACSkiCustomerTypeLink
        Dim CTL As GACSkiCustomerTypeLink
        Dim lastdomain As Integer = 0

        log = New System.Text.StringBuilder
        For Each ref As Integer In DeletedRefs
            SDCustomerType = New GACSkiCustomerType
            If GGSDC.FindCustomerType(ref, SDCustomerType) Then
                CTsLink = New GCollectionGACSkiCustomerTypeLink
                SDCustomerType.GetAllCustomerTypeLink(CTsLink)
                For Each CTL In CTsLink
                    ' A header is written whenever the domain differs from the previous one. Rows
                    ' come in reference order, not domain order, so one domain can get several
                    ' headers, and domain 0 never gets one because lastdomain starts at 0.
                    If lastdomain <> SDCustomerType.SDDomainCode Then
                        log.Append(ControlChars.CrLf)
                        lastdomain = SDCustomerType.SDDomainCode
                        log.Append(FindDomainCodeLabel(lastdomain))
                        log.Append(" - ")
                        log.Append(MMessage.FindMessage(45, ELabel.ETitleDeletedCustomerTypeList))
                        log.Append(ControlChars.CrLf)
                    End If
                    ' Fixed-width columns, for example {0,-20} left-aligns the contract customer
                    ' code in 20 characters. The more-info value is cut to 15 characters by Left,
                    ' and the product-type and customer-type codes are printed with no space
                    ' between them.
                    log.AppendFormat("{0,-20} {1,-20} {2}{3} {4,-5} {5,-15} {6,-6} {7}", CTL.GContractCustomer_Code.Value, CTL.GPriceGroup_Code.Value, CTL.GProductType_Code.Value, CTL.GCustomerType_Code.Value, CTL.GMoreInfo_Code.Value, Left(CTL.GMoreInfo_Value.Value, 15), SDCustomerType.SDCode.Value, SDCustomerType.SDLabel.Value)
                    log.Append(ControlChars.CrLf)
                Next
                ' The first failed delete ends the purge with False; references after it are
                ' neither logged nor deleted.
                If Not SDCustomerType.DeleteWithLink(True) Then
                    Return False
                End If
            End If
        Next ref
        Return True
    End Function

    ''' <summary>
    ''' Same update-or-add pass as ActualizeCustomerType, for validities. The credit row for the
    ''' validity's law control is written in the same transaction: UpdateLawControl after an update,
    ''' AddNewLawControl after an add.
    ''' </summary>
    Private Function ActualizeValidity(ByRef DeletedVs As GCollectionInteger, ByVal log As System.Text.StringBuilder, Optional ByVal SDDomainCode As Short = 0) As Boolean
        Dim SDValidity As New GACSkiValidity
        Dim Found As Boolean
        Dim ok As Boolean = True

        FillVs(DeletedVs, SDDomainCode)
        Found = GGSD370.FindFirstValidity(SDValidity, SDDomainCode)
        Do While Found
            ' Validities with a left code above 255 are skipped and logged the same way, so a
            ' matching local row stays among the leftovers and is purged.
            If SDValidity.SDLeftCode > 255 Then
                'Programming error: LeftCode>255 must be migrate to returned list
                log.Append(String.Format("Skip Validity greater than 255 Pool:{0} LeftCode:{1}  Code:{2} '{3}'", SDDomainCode, SDValidity.SDLeftCode, SDValidity.SDInternalRef, SDValidity.SDLabel.Value))
                log.AppendLine()
            Else
                GGSDC.BeginTransaction()
                If DeletedVs.ExistItem(SDValidity.SDInternalRef) Then
                    ok = SDValidity.Update()
                    If ok Then
                        Found = UpdateLawControl(SDValidity)
                    End If
                    If ok Then
                        DeletedVs.Remove(SDValidity.SDInternalRef)
                    End If
                Else
                    ok = SDValidity.AddNew()
                    If ok Then
                        Found = AddNewLawControl(SDValidity)
                    End If
                End If
                GGSDC.EndTransaction(ok)
                If Not ok Then
                    Exit Do
                End If
            End If
            Found = GGSD370.FindNextValidity(SDValidity)
        Loop
        Return ok
    End Function

    ''' <summary>
    ''' Same as FillCTs, reading references from ACSkiValidity.
    ''' </summary>
    Private Sub FillVs(ByRef Vs As GCollectionInteger, ByVal SDDomainCode As Short)
        Dim SQlQuery As String
        Dim resultNext As GBasic.GMDBResultSet = Nothing
        Dim NumRows, I As Integer
        Dim ref As Integer

        Vs = New GCollectionInteger
        SQlQuery = "SELECT SDInternalRef FROM ACSkiValidity"
        If SDDomainCode <> 0 Then
            SQlQuery &= " WHERE SDDomainCode=" & SDDomainCode
        End If
        SQlQuery &= " ORDER BY SDInternalRef"
        If GGSDC.ExecuteQueryWithResult(SQlQuery, resultNext, NumRows) Then
            For I = 0 To NumRows - 1
                ref = resultNext.rdoColumns("SDInternalRef").Value
                Vs.Add(ref, ref.ToString, Nothing, Nothing)
                resultNext.MoveNext()
            Next I
        End If
        resultNext?.Close()
    End Sub

    ''' <summary>
    ''' Mirrors PurgeCustomerType for validities: one log line per validity link, then
    ''' DeleteWithLink, stopping with False at the first failed delete.
    ''' </summary>
    Private Function PurgeValidity(ByVal DeletedRefs As GCollectionInteger, ByRef log As System.Text.StringBuilder) As Boolean
        Dim SDValidity As GACSkiValidity
        Dim VsLink As GCollectionGACSkiValidityLink
        Dim VL As GACSkiValidityLink
        Dim lastdomain As Integer = 0

        log = New System.Text.StringBuilder
        For Each ref As Integer In DeletedRefs
            SDValidity = New GACSkiValidity
            If GGSDC.FindValidity(ref, SDValidity) Then
                VsLink = New GCollectionGACSkiValidityLink
                SDValidity.GetAllValidityLink(VsLink)
                For Each VL In VsLink
                    If lastdomain <> SDValidity.SDDomainCode Then
                        log.Append(ControlChars.CrLf)
                        lastdomain = SDValidity.SDDomainCode
                        log.Append(FindDomainCodeLabel(lastdomain))
                        log.Append(" - ")
                        log.Append(MMessage.FindMessage(45, ELabel.ETitleDeletedValidityList))
                        log.Append(ControlChars.CrLf)
                    End If
                    ' {0,1} right-aligns the product type in one character and the unit code
                    ' follows with no gap; usage is padded to 4 characters and the code to 6.
                    log.AppendFormat("{0,1}{1}{2,-4} {3,-6} {4}", VL.GProductType_Code.Value, VL.GUnit_Code.Value, VL.GUsage, SDValidity.SDCode.Value, SDValidity.SDLabel.Value)
                    log.Append(ControlChars.CrLf)
                Next
                If Not SDValidity.DeleteWithLink(True) Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Same update-or-add pass for tickets, with no right-code or left-code filter. FirstTicketCode
    ''' is passed to both the first and the next call as the companion object the GGSD370 cursor
    ''' uses.
    ''' </summary>
    Private Function ActualizeTicket(ByRef DeletedTickets As GCollectionGACSkiTicket, Optional ByVal SDDomainCode As Short = 0) As Boolean
        Dim SDTicket As New GACSkiTicket
        Dim FirstTicketCode As New GACSkiTicketCodeFreetime
        Dim Found As Boolean
        Dim ok As Boolean = True

        DeletedTickets = New GCollectionGACSkiTicket
        ' FillTs replaces the collection created on the line above with the local tickets of the
        ' domain, keyed by reference text.
        FillTs(DeletedTickets, SDDomainCode)
        Found = GGSD370.FindFirstTicket(SDTicket, FirstTicketCode, SDDomainCode)
        Do While Found
            GGSDC.BeginTransaction()
            If DeletedTickets.ExistItem(SDTicket.SDInternalRef) Then
                ok = SDTicket.Update()
                If ok Then
                    DeletedTickets.Remove(SDTicket.SDInternalRef)
                End If
            Else
                ok = SDTicket.AddNew()
            End If
            GGSDC.EndTransaction(ok)
            If Not ok Then
                Exit Do
            End If
            Found = GGSD370.FindNextTicket(SDTicket, FirstTicketCode)
        Loop
        Return ok
    End Function

    ''' <summary>
    ''' Writes one line per leftover ticket and deletes it. Customer types and validities are cached
    ''' by reference, so each is read once per call. These lookups need the referenced rows to still
    ''' exist locally, which is why ActuAll runs this before PurgeCustomerType and PurgeValidity.
    ''' </summary>
    Private Function PurgeTicket(ByVal DeletedTickets As GCollectionGACSkiTicket, ByRef log As System.Text.StringBuilder) As Boolean
        Dim t As GACSkiTicket
        Dim lastdomain As Integer = 0
        Dim Vs As New GCollectionGACSkiValidity
        Dim CTs As New GCollectionGACSkiCustomerType

        log = New System.Text.StringBuilder
        For Each t In DeletedTickets
            ' Headers change on the ticket's emitter domain and follow FillTs order, so one domain
            ' may repeat and domain 0 gets no header.
            If lastdomain <> t.SDEmiterDomain Then
                log.Append(ControlChars.CrLf)
                lastdomain = t.SDEmiterDomain
                log.Append(FindDomainCodeLabel(lastdomain))
                log.Append(" - ")
                log.Append(MMessage.FindMessage(45, ELabel.ETitleDeletedTicketList))
                log.Append(ControlChars.CrLf)
            End If
            Dim ct As GACSkiCustomerType
            ct = CTs.FindItem(t.ACSkiCustomerType_SDInternalRef)
            If ct Is Nothing Then
                ct = New GACSkiCustomerType
                ' The lookup result is not checked. The object is cached under whatever
                ' SDInternalRef the lookup left in it, and its fields are printed as they stand.
                GGSDC.FindCustomerType(t.ACSkiCustomerType_SDInternalRef, ct)
                CTs.Add(ct, ct.SDInternalRef)
            End If
            Dim v As GACSkiValidity
            v = Vs.FindItem(t.ACSkiValidity_SDInternalRef)
            If v Is Nothing Then
                v = New GACSkiValidity
                GGSDC.FindValidity(t.ACSkiValidity_SDInternalRef, v)
                Vs.Add(v, v.SDInternalRef)
            End If
            ' Customer-type and validity codes are padded to 6 characters and their labels to 40.
            ' The last column is message group 35 indexed by the ticket's code type.
            log.AppendFormat("{0,-6} {1,-6} {2,-40} {3,-40} {4}", ct.SDCode.Value, v.SDCode.Value, ct.SDLabel.Value, v.SDLabel.Value, MMessage.FindMessage(35, t.GCodeType))
            log.Append(ControlChars.CrLf)
            ' The first failed delete returns False; later tickets stay undeleted and unlogged.
            If Not t.Delete(True) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Refreshes domains, then period groups, then sections through GGlobal.UI, stopping with False
    ''' at the first failure. A company that cannot be found leaves OwnPool unchanged and does not
    ''' make the method fail.
    ''' </summary>
    Public Function ActuSki() As Boolean
        If Not GACSkiDomain.ActuDomain() Then
            Return False
        End If
        If Not GGSD370.UpdateAllPeriodGroup() Then
            Return False
        End If
        If Not GGlobal.UI.ActuSection Then
            Return False
        End If

        Dim comp As New GACSkiCompany
        If comp.Find(GGlobal.UI.Company.Code) Then
            OwnPool = comp.SDCompanyCode
        End If

        Return True
    End Function

    ''' <summary>
    ''' Deletes every local section and re-adds each one GGSD370 returns. A single transaction
    ''' covers the delete and all inserts and is closed with the final result; the first failed
    ''' insert ends the loop.
    ''' </summary>
    Private Function ActuSection() As Boolean
        Dim Sec As New GACSkiSection
        Dim found, ok As Boolean

        ok = True
        found = True

        GGSDC.BeginTransaction()
        ok = GGSDC.DeleteAllSection()

        If ok Then
            found = GGSD370.FindFirstSection(Sec)
            Do While found
                ok = Sec.AddNew()
                If Not ok Then Exit Do
                found = GGSD370.FindNextSection(Sec)
            Loop
        End If
        GGSDC.EndTransaction(ok)

        Return ok
    End Function

    ''' <summary>
    ''' SDLawControl picks which credit table to copy, and paired law controls share one table, for
    ''' example EDure and EpointOnTimeCredit both use time credits. The credit is read from GGSD370
    ''' by the validity reference and added locally. An unmatched law control only shows a message
    ''' box and returns True.
    ''' </summary>
    Private Function AddNewLawControl(ByRef ACSkiValidity As GACSkiValidity) As Boolean
        Dim sdtimecredit As New GACSkiTimeCredit
        Dim sdNoconstimecredit As New GACSkiNoConsTimeCredit
        Dim sdpointcredit As New GACSkiPointCredit
        Dim sdsectioncredit As New GACSkiSectionCredit
        Dim sdhourcredit As New GACSkiHourCredit
        Dim sdfreetimecredit As New GACSkiFreetimeCredit
        Dim sdmulticredit As GACSkiMultiCredit
        Dim found As Boolean = True

        Select Case ACSkiValidity.SDLawControl
            Case ELawControl.EDure, ELawControl.EpointOnTimeCredit
                found = GGSD370.FindTimeCredit(ACSkiValidity.SDInternalRef, sdtimecredit)
                If found Then found = sdtimecredit.AddNew()
            Case ELawControl.ETemps, ELawControl.EpointOnNoConsTimeCredit
                found = GGSD370.FindNoConsTimeCredit(ACSkiValidity.SDInternalRef, sdNoconstimecredit)
                If found Then found = sdNoconstimecredit.AddNew()
            Case ELawControl.EPoints, ELawControl.EPointOnPointCredit
                found = GGSD370.FindPointCredit(ACSkiValidity.SDInternalRef, sdpointcredit)
                If found Then found = sdpointcredit.AddNew()
            Case ELawControl.EtimeCreditSection
                found = GGSD370.FindSectionCredit(ACSkiValidity.SDInternalRef, sdsectioncredit)
                If found Then found = sdsectioncredit.AddNew()
            Case ELawControl.EMulti
                sdmulticredit = New GACSkiMultiCredit
                found = GGSD370.FindMultiCredit(ACSkiValidity.SDInternalRef, sdmulticredit)
                If found Then
                    ' Each of the five multi-credit slots is normalised by CheckNewSDDays before
                    ' the row is added.
                    With sdmulticredit
                        CheckNewSDDays(.SDPool1, .SDDays1, .SDInitDays1, .SDLen1)
                        CheckNewSDDays(.SDPool2, .SDDays2, .SDInitDays2, .SDLen2)
                        CheckNewSDDays(.SDPool3, .SDDays3, .SDInitDays3, .SDLen3)
                        CheckNewSDDays(.SDPool4, .SDDays4, .SDInitDays4, .SDLen4)
                        CheckNewSDDays(.SDPool5, .SDDays5, .SDInitDays5, .SDLen5)
                        found = .AddNew()
                    End With
                End If
            Case ELawControl.ENbreHours
                found = GGSD370.FindHourCredit(ACSkiValidity.SDInternalRef, sdhourcredit)
                If found Then found = sdhourcredit.AddNew()
            Case ELawControl.EFreeTime
                found = GGSD370.FindFreeTimeCredit(ACSkiValidity.SDInternalRef, sdfreetimecredit)
                If found Then found = sdfreetimecredit.AddNew()
            Case Else
                MsgBox(String.Format("Error AddNewLawControl ref:{0} domain:{1} left={2} <{3}> Unknown mask:{4}", ACSkiValidity.SDInternalRef, ACSkiValidity.SDDomainCode, ACSkiValidity.SDLeftCode, ACSkiValidity.SDLabel, ACSkiValidity.SDLawControl))
        End Select

        Return found
    End Function

    ''' <summary>
    ''' Same law-control mapping as AddNewLawControl, but it updates an existing credit and returns
    ''' False as soon as a read or write fails. An unmatched law control changes nothing and returns
    ''' True.
    ''' </summary>
    Private Function UpdateLawControl(ByRef ACSkiValidity As GACSkiValidity) As Boolean
        Dim sdtimecredit As New GACSkiTimeCredit
        Dim sdNoconstimecredit As New GACSkiNoConsTimeCredit
        Dim sdpointcredit As New GACSkiPointCredit
        Dim sdsectioncredit As New GACSkiSectionCredit
        Dim sdhourcredit As New GACSkiHourCredit
        Dim sdfreetimecredit As New GACSkiFreetimeCredit

        Select Case ACSkiValidity.SDLawControl
            Case ELawControl.EDure, ELawControl.EpointOnTimeCredit
                If Not GGSD370.FindTimeCredit(ACSkiValidity.SDInternalRef, sdtimecredit) Then Return False
                If Not sdtimecredit.Update() Then Return False
            Case ELawControl.ETemps, ELawControl.EpointOnNoConsTimeCredit
                If Not GGSD370.FindNoConsTimeCredit(ACSkiValidity.SDInternalRef, sdNoconstimecredit) Then Return False
                If Not sdNoconstimecredit.Update() Then Return False
            Case ELawControl.EPoints, ELawControl.EPointOnPointCredit
                If Not GGSD370.FindPointCredit(ACSkiValidity.SDInternalRef, sdpointcredit) Then Return False
                If Not sdpointcredit.Update() Then Return False
            Case ELawControl.EtimeCreditSection
                If Not GGSD370.FindSectionCredit(ACSkiValidity.SDInternalRef, sdsectioncredit) Then Return False
                If Not sdsectioncredit.Update() Then Return False
            Case ELawControl.EMulti
                Dim sdmultiSD As New GACSkiMultiCredit
                Dim sdmultiSC As New GACSkiMultiCredit
                If Not GGSD370.FindMultiCredit(ACSkiValidity.SDInternalRef, sdmultiSD) Then
                    Return False
                End If
                ' The local multi credit supplies the old slot values, so the day counters already
                ' stored are merged into the fresh GGSD370 values instead of being reset.
                If Not GGSDC.FindMultiCredit(ACSkiValidity.SDInternalRef, sdmultiSC) Then
                    Return False
                End If
                With sdmultiSD
                    CheckOldSDDays(sdmultiSC.SDPool1, sdmultiSC.SDDays1, sdmultiSC.SDInitDays1, sdmultiSC.SDLen1, .SDPool1, .SDDays1, .SDInitDays1, .SDLen1)
                    CheckOldSDDays(sdmultiSC.SDPool2, sdmultiSC.SDDays2, sdmultiSC.SDInitDays2, sdmultiSC.SDLen2, .SDPool2, .SDDays2, .SDInitDays2, .SDLen2)
                    CheckOldSDDays(sdmultiSC.SDPool3, sdmultiSC.SDDays3, sdmultiSC.SDInitDays3, sdmultiSC.SDLen3, .SDPool3, .SDDays3, .SDInitDays3, .SDLen3)
                    CheckOldSDDays(sdmultiSC.SDPool4, sdmultiSC.SDDays4, sdmultiSC.SDInitDays4, sdmultiSC.SDLen4, .SDPool4, .SDDays4, .SDInitDays4, .SDLen4)
                    CheckOldSDDays(sdmultiSC.SDPool5, sdmultiSC.SDDays5, sdmultiSC.SDInitDays5, sdmultiSC.SDLen5, .SDPool5, .SDDays5, .SDInitDays5, .SDLen5)
                    If Not .Update() Then
                        Return False
                    End If
                End With
            Case ELawControl.ENbreHours
                If Not GGSD370.FindHourCredit(ACSkiValidity.SDInternalRef, sdhourcredit) Then Return False
                If Not sdhourcredit.Update() Then Return False
            Case ELawControl.EFreeTime
                If Not GGSD370.FindFreeTimeCredit(ACSkiValidity.SDInternalRef, sdfreetimecredit) Then Return False
                If Not sdfreetimecredit.Update() Then Return False
        End Select

        Return True
    End Function
    ''' <summary>
    ''' Merges one multi-credit slot, and a slot whose new pool is 0 is left alone. When pool and
    ''' length match the old slot, the old day value is kept unless it is below the new initial
    ''' value. For example, old 5 with init 3 keeps 5; old 2 with init 3 takes 3, and because that
    ''' equals init, init becomes -1. A slot whose pool or length changed is handled as new.
    ''' </summary>
    Private Sub CheckOldSDDays(ByVal oldSDPool As Integer,
                               ByVal oldSDDays As Integer,
                               ByVal oldInitDays As Integer,
                               ByVal oldSDLen As Integer,
                               ByRef newSDPool As Integer,
                               ByRef newSDDays As Integer,
                               ByRef newInitDays As Integer,
                               ByRef newSDLen As Integer)
        If newSDPool <> 0 Then
            If oldSDPool = newSDPool And oldSDLen = newSDLen Then
                If oldSDDays >= newInitDays Then
                    newSDDays = oldSDDays
                Else
                    newSDDays = newInitDays
                End If
                If newSDDays = newInitDays Then
                    newInitDays = -1
                End If
            Else
                CheckNewSDDays(newSDPool, newSDDays, newInitDays, newSDLen)
            End If
        End If
    End Sub
    ''' <summary>
    ''' A slot with pool 0 is left alone, and one with length 1 or less is cleared to pool, length
    ''' and days 0 with init -1. Otherwise days becomes init when NumBits(init) equals the length,
    ''' and CalcDaysWithNumBits(length) when it does not. Whenever days ends equal to init, init is
    ''' set to -1, so a length-3 slot whose init has 3 bits gets days=init and init=-1.
    ''' </summary>
    Private Sub CheckNewSDDays(ByRef newSDPool As Integer, ByRef newSDDays As Integer, ByRef newInitDays As Integer, ByRef newSDLen As Integer)
        If newSDPool <> 0 Then
            If newSDLen > 1 Then
                If NumBits(newInitDays) = newSDLen Then
                    newSDDays = newInitDays
                Else
                    newSDDays = CalcDaysWithNumBits(newSDLen)
                End If
                If newSDDays = newInitDays Then
                    newInitDays = -1
                End If
            Else
                newSDPool = 0
                newSDLen = 0
                newSDDays = 0
                newInitDays = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' After a Yes/No prompt whose default button is No, it runs one GGSD370 transaction over every
    ''' local validity with the EMulti law control (domain 0) and sends each local multi credit to
    ''' GGSD370. The first failed read or write ends the transaction with False and shows the error.
    ''' With no such validities, it ends the transaction with True at once and reports completion.
    ''' </summary>
    Public Sub UpdateSD370Mask54()
        Dim ok As Boolean
        Dim SDValidity As New GACSkiValidity
        Dim SDMulti As GACSkiMultiCredit

        If MsgBox(MMessage.FindMessage(45, ELabel.EConfirmUpdateMask54), MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, GGPL.GetApplicationTitle(ApplicationEnum.GGUIControlInterface)) = MsgBoxResult.Yes Then
            ' If the transaction cannot start, the error is shown and nothing is sent.
            If Not GGSD370.BeginTransaction() Then
                GErrorMessage.Display(GGSDC.Error)
                Exit Sub
            End If
            ok = GGSDC.FindFirstValidity(SDValidity, 0, ELawControl.EMulti)
            Do While ok
                SDMulti = New GACSkiMultiCredit
                If Not GGSDC.FindMultiCredit(SDValidity.SDInternalRef, SDMulti) Then
                    GoTo ErrorL0
                End If
                If Not GGSD370.UpdateMultiCredit(SDMulti) Then
                    GoTo ErrorL0
                End If

                ok = GGSDC.FindNextValidity(SDValidity)
            Loop
            GGSD370.EndTransaction(True)
            MsgBox(MMessage.FindMessage(45, ELabel.EActuFinished), MsgBoxStyle.OkOnly, GGPL.GetApplicationTitle(ApplicationEnum.GGUIControlInterface))
            Exit Sub
ErrorL0:
            GGSD370.EndTransaction(False)
            GErrorMessage.Display(GGSDC.Error)
        End If
    End Sub

    ''' <summary>
    ''' Scans every local ticket and filters by emitter domain in code; 0 keeps all tickets. A new
    ''' GACSkiTicket is created after each step because the collection keeps the object added, and
    ''' the cursor must not overwrite it.
    ''' </summary>
    Private Sub FillTs(ByRef Ts As GCollectionGACSkiTicket, ByVal SDDomainCode As Short)
        Dim Ticket As New GACSkiTicket
        Dim found As Boolean

        Ts = New GCollectionGACSkiTicket
        found = GGSDC.FindFirstTicket(Ticket)
        Do While found
            If SDDomainCode = 0 Or Ticket.SDEmiterDomain = SDDomainCode Then
                Ts.Add(Ticket, Ticket.SDInternalRef.ToString)
            End If
            Ticket = New GACSkiTicket
            found = GGSDC.FindNextTicket(Ticket)
        Loop
    End Sub

    ''' <summary>
    ''' Runs from the constructor, creating the Config, MMessage and MHelp objects that Init then
    ''' fills, and resetting the two control-activation flags to False.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        Config = New GBasic.GConfig
        MMessage = New GBasic.GMMessage
        MHelp = New GBasic.GMHelp
        bControlSDHS2Activated = False
        bControlSDSkiActivated = False
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Returns the domain label, or the number as text when the domain is not found, so an unknown
    ''' domain 7 yields "7".
    ''' </summary>
    Public Function FindDomainCodeLabel(ByVal DomainCode As Integer) As String
        Dim Domain As New GACSkiDomain
        If Domain.Find(DomainCode) Then
            FindDomainCodeLabel = Domain.SDLabel
        Else
            FindDomainCodeLabel = DomainCode.ToString
        End If
    End Function

End Class

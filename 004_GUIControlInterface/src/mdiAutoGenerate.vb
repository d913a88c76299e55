' Builds ticket records for a chosen domain from every pairing of the selected customer types and
' validities, keeping only pairings that match a ticket list loaded when the form starts. Load
' fills the domain combo and the customer-type and validity lists, each list headed by an "all"
' entry, and caches the existing tickets in Ts; changing the domain reloads the period groups and
' both lists. OK runs AutoGenerate, which turns the list selections into collections. It then
' calls CreateACSkiTicket, which walks their link records, filters each candidate and saves new
' tickets inside two transactions that are committed or rolled back together. The form adds itself
' to the main window's MDI collection when constructed and removes itself when closed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports GUI
Friend Class mdiAutoGenerate
	Inherits System.Windows.Forms.Form
	
	
	'---------------------------------------------------------------------------------------
	' Module : frmAutoGenerate
	' DateTime : 1/6/2004 10:37
	' Purpose : Generate tickets
	'---------------------------------------------------------------------------------------
	
	Private Enum ELabel
		ETitle = 0
		ELfraCustomerType = 1
		ELfraValidity = 2
		EAllCustomerType = 3
		EAllValidity = 4
		ElblDomain = 10
		ElblPeriodGroup = 11
        MsgNotFoundInG7 = 12
        MsgNumberOfCreated = 13
        MsgNumberOfExistings = 14
    End Enum
	
	''' <summary>
	''' Width argument handed to Tabul when list item text is built.
	''' </summary>
	Private Const SPACE_Renamed As Short = 65
	
	''' <summary>
	''' Read by Load and written into the domain combo, so the caller must set it before the form
	''' loads.
	''' </summary>
	Public TSDDomainCode As Short
	
	''' <summary>
	''' Filled once by LoadTickets during Load and only read afterwards by InTicketingG7.
	''' </summary>
	Private Ts As New GData.GCollectionGTicket
	
	''' <summary>
	''' Key under which this form sits in the main window's MDI collection; set in
	''' Form_Initialize_Renamed and used again in the Closed handler.
	''' </summary>
	Private MDIKey As String
	''' <summary>
	''' Closing asks for confirmation only when both this and Cal are True; Load resets both to
	''' False.
	''' </summary>
	Private Modify As Boolean
	Private Cal As Boolean
    Private Msg7Box As New GUI.GMessageBox
    '--> Errors management
    Dim AllowUp As Boolean
    '<--
    Private Const MyDomain As GDeclaration.EUIControlDomain = GDeclaration.EUIControlDomain.EUICDAutoGenerate
    ''' <summary>
    ''' Text of the "all" list entry, built in LoadMessage with a leading space that AutoGenerate
    ''' tests for.
    ''' </summary>
    Private AllCustomerType As String
    ''' <summary>
    ''' After LoadCustomerTypeList runs, holds the number of items in the customer-type list, and
    ''' AutoGenerate uses it as its loop bound.
    ''' </summary>
    Private NbrCT As Integer
    Private AllValidity As String
    ''' <summary>
    ''' After LoadValidityList runs, holds the query row count plus one, and AutoGenerate uses it as
    ''' the validity loop bound.
    ''' </summary>
    Private NbrV As Integer
	
    ''' <summary>
    ''' Must run before the list loaders, because they insert AllCustomerType and AllValidity, which
    ''' are built here, as the first item of each list.
    ''' </summary>
    Private Sub LoadMessage()
        lblDomain.Text = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDAutoGenerate, ELabel.ElblDomain)
        lblPeriodGroup.Text = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDAutoGenerate, ELabel.ElblPeriodGroup)
        AllCustomerType = " " & GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDAutoGenerate, ELabel.EAllCustomerType) & "..."
        AllValidity = " " & GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDAutoGenerate, ELabel.EAllValidity) & "..."
        Text = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDAutoGenerate, ELabel.ETitle)
        fraCT.Text = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDAutoGenerate, ELabel.ELfraCustomerType)
        fraV.Text = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDAutoGenerate, ELabel.ELfraValidity)
        cmdOK.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EBtnOK)
        cmdCancel.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EBtnCancel)
    End Sub
	
	
	Private Sub LoadDomain()
		Dim SQL As String
		' The combo binds to SDDomainCode, so its BoundText is the numeric domain code that the
		' other loaders convert with CShort.
		SQL = "SELECT SDDomainCode,SDLabel FROM ACSkiDomain"
		GcboDomain.DSN = UpgradeSupport.GGSDC.DSN
		GcboDomain.SQL = SQL
		GcboDomain.BoundColumn = "SDDomainCode"
		GcboDomain.ListField = "SDLabel"
	End Sub
	
	Private Sub LoadPeriodGroup(ByVal SDDomainCode As Integer)
		Dim SQL As String
		SQL = "SELECT SDInternalRef,SDLabel FROM ACSkiPeriodGroup WHERE SDDomainCode=" & CStr(SDDomainCode)
		With Me.gcboPeriodGroup
			.DSN = UpgradeSupport.GGSDC.DSN
			.SQL = SQL
			.BoundColumn = "SDInternalRef"
			.ListField = "SDLabel"
			' Selects the first group when the domain has any; otherwise BoundText stays empty and
			' AutoGenerate passes a null period group.
			If .GetItemCount > 0 Then
				.SelectedIndex = 0
			End If
		End With
	End Sub
	
	Private Sub LoadCustomerTypeList()
		Dim SQL As String
        Dim RdoLoadCustomerType As GBasic.GMDBResultSet = Nothing

        lstCustomerType.Items.Clear()
        lstCustomerType.Refresh()
        lstCustomerType.Items.Add(AllCustomerType)
        ' Item text becomes the padded "code (label)" followed by "#" and the internal ref, and
        ' AutoGenerate reads the ref back from after the "#".
        SQL = " SELECT LTRIM(rtrim(SDCode))+ ' (' +LTRIM(rtrim(SDLabel))+ ')' AS CLabel, SDInternalRef"
        SQL = SQL & " FROM ACSkiCustomerType"
        ' CShort raises an error unless the domain combo holds a numeric code, so a domain must be
        ' selected before this runs.
        SQL = SQL & " WHERE SDDomainCode=" & CStr(CShort(GcboDomain.BoundText))
        SQL = SQL & " ORDER BY SDCode"
        If UpgradeSupport.GGSDC.ExecuteQueryWithResult(SQL, RdoLoadCustomerType, NbrCT) And NbrCT > 0 Then
            RdoLoadCustomerType.MoveFirst()
            Do Until RdoLoadCustomerType.EOF
                If Not IsDBNull(RdoLoadCustomerType.get_rdoColumns("CLabel").Value) Then
                    ' Rows with a null label are skipped here, which is why the count is taken
                    ' from the list afterwards rather than from the query.
                    lstCustomerType.Items.Add(UpgradeSupport.GB.Tabul(CStr(RdoLoadCustomerType.get_rdoColumns("CLabel").Value), SPACE_Renamed) & "#" & VB.Trim(CStr(RdoLoadCustomerType.get_rdoColumns("SDInternalRef").Value)))
                End If
                RdoLoadCustomerType.MoveNext()
            Loop
        End If
        RdoLoadCustomerType.Close()
        ' Counts the list items, including the "all" entry inserted before the query rows. Rows
        ' with a null label are not listed, so the query's row count can be too high.
        NbrCT = lstCustomerType.Items.Count
    End Sub
	
	''' <summary>
	''' Same layout as LoadCustomerTypeList, but rows are not filtered for a null label, so every
	''' query row becomes an item.
	''' </summary>
	Private Sub LoadValidityList()
		Dim SQL As String
        Dim RdoLoadValidity As GBasic.GMDBResultSet = Nothing

        lstValidity.Items.Clear()
        lstValidity.Refresh()
        lstValidity.Items.Add(AllValidity)
        SQL = " SELECT LTRIM(rtrim(SDCode))+ ' (' +LTRIM(rtrim(SDLabel))+ ')' AS CLabel, SDInternalRef"
        SQL = SQL & " FROM ACSkiValidity"
        SQL = SQL & " WHERE SDDomainCode=" & CStr(CShort(GcboDomain.BoundText))
        SQL = SQL & " ORDER BY SDCode"
        If UpgradeSupport.GGSDC.ExecuteQueryWithResult(SQL, RdoLoadValidity, NbrV) And NbrV > 0 Then
            RdoLoadValidity.MoveFirst()
            Do Until RdoLoadValidity.EOF
                lstValidity.Items.Add(UpgradeSupport.GB.Tabul(CStr(RdoLoadValidity.get_rdoColumns("CLabel").Value), SPACE_Renamed) & "#" & VB.Trim(CStr(RdoLoadValidity.get_rdoColumns("SDInternalRef").Value)))
                RdoLoadValidity.MoveNext()
            Loop
        End If
        RdoLoadValidity.Close()
        ' Adds one for the "all" entry inserted before the query rows.
        NbrV = NbrV + 1
    End Sub
	
	''' <summary>
	''' Walks the FindFirstTicketAllCompanies/FindNextTicket cursor into Ts; a fresh GTicket is
	''' created before each fetch so the collection holds distinct objects rather than one object
	''' overwritten on every pass.
	''' </summary>
	Private Sub LoadTickets()
		Dim Existe As Boolean
        Dim T As GData.GTicket

        T = New GData.GTicket
        Existe = UpgradeSupport.GD.FindFirstTicketAllCompanies(T)
        Do While Existe
            Ts.Add(T, Nothing, Nothing, Nothing)
            T = New GData.GTicket
            Existe = UpgradeSupport.GD.FindNextTicket(T)
        Loop
    End Sub
	
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Cal is raised so the Closing handler can ask for confirmation when there are changes.
        Cal = True
        Me.Close()
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' The form closes after AutoGenerate returns, whether tickets were saved or the error path
        ' ran.
        AutoGenerate()
        Me.Close()
    End Sub

    Private Sub mdiAutoGenerate_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        '-> Errors management
        On Error Resume Next
        '<-
        GcboDomain.Focus()
    End Sub

    ''' <summary>
    ''' Str puts a leading space before a non-negative number, so Trim is needed; for example a
    ''' counter of 7 yields the key "7", and the counter then moves to 8 so the next form gets a
    ''' different key.
    ''' </summary>
    Private Sub Form_Initialize_Renamed()
        MDIKey = VB.Trim(Str(GGlobal.MDIMainWindow.MDIKey))
        GGlobal.MDIMainWindow.MDIs.Add(Me, MDIKey, Nothing, Nothing)
        GGlobal.MDIMainWindow.MDIKey = GGlobal.MDIMainWindow.MDIKey + 1
    End Sub

    Private Sub mdiAutoGenerate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.WaitCursor
        GGlobal.MDIMainWindow.CenterMDI(Me)
        LoadMessage()
        LoadDomain()
        GcboDomain.BoundText = CStr(TSDDomainCode)
        LoadCustomerTypeList()
        LoadValidityList()
        ' Both lists start with only the "all" entry selected.
        lstCustomerType.SetSelected(0, True)
        lstValidity.SetSelected(0, True)
        ' The ticket cache is loaded once here, and changing the domain does not reload it.
        LoadTickets()
        picAuto.BackColor = System.Drawing.SystemColors.Control
        ' Generation is possible only when the UI is in connect mode; in any other mode the form
        ' can only be browsed and cancelled.
        cmdOK.Enabled = (GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect)
        Modify = False
        Cal = False
        GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    Public Sub New()
        ' InitializeComponent has to run before the MDI parent is set and the form is registered.
        Call InitializeComponent()
        Me.MdiParent = GGlobal.MDIMainWindow
        Form_Initialize_Renamed()
    End Sub

    Private Sub mdiAutoGenerate_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Dim FrmList As frmACSkiTicketList

        GGlobal.MDIMainWindow.MDIs.Remove(MDIKey)
        '-> Errors management
        On Error Resume Next
        '<-
        GcboDomain.GConnectClose()
        On Error GoTo 0

        If GGlobal.UI.ReturnList Then 'retour a la liste
            ' Hides this form and opens the list form modally, only when the UI asks to return to
            ' the list and IsOpen reports no "mdiAutoGenerate" form.
            If GGlobal.MDIMainWindow.IsOpen("mdiAutoGenerate") = False Then
                Me.Hide()
                FrmList = New frmACSkiTicketList
                FrmList.ShowDialog()
                FrmList.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selected items become collections keyed by internal ref. An item starting with a space is
    ''' the "all" entry and loads every customer type or validity of the domain, and the loop then
    ''' stops without examining later selections. Any other item is resolved through the ref that
    ''' follows its "#".
    ''' </summary>
    Private Sub AutoGenerate()
        Dim Domain As Short
        Dim Cs As GSDControl.GCollectionGACSkiCustomerType
        Dim C As GSDControl.GACSkiCustomerType
        Dim Vs As GSDControl.GCollectionGACSkiValidity
        Dim V As GSDControl.GACSkiValidity
        Dim existe As Boolean
        Dim i As Short
        Dim SDInternalRef As Integer
        Dim HashPos As Integer

        Cs = New GSDControl.GCollectionGACSkiCustomerType
        Vs = New GSDControl.GCollectionGACSkiValidity

        ' Domain comes from the combo's BoundText, and CShort raises if it is not numeric.
        existe = True
        Domain = CShort(GcboDomain.BoundText)

        For i = 0 To NbrCT - 1
            If lstCustomerType.GetSelected(i) Then
                If VB.Left(VB6.GetItemString(lstCustomerType, i), 1) = " " Then
                    C = New GSDControl.GACSkiCustomerType
                    existe = UpgradeSupport.GGSDC.FindFirstCustomerType(Domain, C)
                    Do While existe
                        Cs.Add(C, CStr(C.SDInternalRef), Nothing, Nothing)
                        C = Nothing
                        C = New GSDControl.GACSkiCustomerType
                        existe = UpgradeSupport.GGSDC.FindNextCustomerType(C)
                    Loop
                    C = Nothing
                    ' When "all" is selected, the remaining selected items are not read, so each
                    ' ref is added to Cs once.
                    Exit For
                Else
                    HashPos = VB.InStr(VB6.GetItemString(lstCustomerType, i), "#")
                    ' Takes every character after the first "#": for "ABC (Adult)   #123", length
                    ' 18 and HashPos 15 leave Right(…, 3), which is "123".
                    SDInternalRef = CInt(VB.Right(VB6.GetItemString(lstCustomerType, i), Len(VB6.GetItemString(lstCustomerType, i)) - HashPos))
                    C = New GSDControl.GACSkiCustomerType
                    existe = UpgradeSupport.GGSDC.FindCustomerType(SDInternalRef, C)
                    If existe Then
                        Cs.Add(C, CStr(C.SDInternalRef), Nothing, Nothing)
                    End If
                    C = Nothing
                End If
            End If
        Next i

        For i = 0 To NbrV - 1
            If lstValidity.GetSelected(i) Then
                If VB.Left(VB6.GetItemString(lstValidity, i), 1) = " " Then
                    V = New GSDControl.GACSkiValidity
                    ' Same pattern as the customer-type loop, but FindFirstValidity also receives
                    ' ELCNone.
                    existe = UpgradeSupport.GGSDC.FindFirstValidity(V, Domain, GSDControl.GDeclaration.ELawControl.ELCNone)
                    Do While existe
                        Vs.Add(V, CStr(V.SDInternalRef), Nothing, Nothing)
                        V = Nothing
                        V = New GSDControl.GACSkiValidity
                        existe = UpgradeSupport.GGSDC.FindNextValidity(V)
                    Loop
                    V = Nothing
                    Exit For
                Else
                    HashPos = VB.InStr(VB6.GetItemString(lstValidity, i), "#")
                    SDInternalRef = CInt(VB.Right(VB6.GetItemString(lstValidity, i), Len(VB6.GetItemString(lstValidity, i)) - HashPos))
                    V = New GSDControl.GACSkiValidity
                    existe = UpgradeSupport.GGSDC.FindValidity(SDInternalRef, V)
                    If existe Then
                        Vs.Add(V, CStr(V.SDInternalRef), Nothing, Nothing)
                    End If
                    V = Nothing
                End If
            End If
        Next i
        Dim PeriodGroup As New GBasic.GBLong
        ' An empty BoundText means the domain has no period group, so a null GBLong is passed
        ' instead of a number.
        If gcboPeriodGroup.BoundText = "" Then
            PeriodGroup.SetNull()
        Else
            PeriodGroup.Value = CInt(gcboPeriodGroup.BoundText)
        End If

        CreateACSkiTicket(Domain, PeriodGroup, Cs, Vs)
    End Sub

    ''' <summary>
    ''' Each selected customer type yields its link records, and each selected validity yields its
    ''' link records; every link pair is a candidate. A candidate is saved only when it passes the
    ''' product-type rules, matches a cached ticket in InTicketingG7 and is not already stored
    ''' according to IsExist. NbGen counts candidates that pass InTicketingG7, and NbCreated counts
    ''' those actually saved.
    ''' </summary>
    Private Sub CreateACSkiTicket(ByVal DomainCode As Short, ByVal PeriodGroup As GBasic.GBLong, ByVal Cs As GSDControl.GCollectionGACSkiCustomerType, ByVal Vs As GSDControl.GCollectionGACSkiValidity)
        Dim NextID As Integer
        Dim ID As Integer
        Dim T As GData.GTicket
        Dim ACSkiTicket As GSDControl.GACSkiTicket
        Dim C As GSDControl.GACSkiCustomerType
        Dim Cc As GSDControl.GACSkiCustomerTypeLink
        Dim VCC As GSDControl.GCollectionGACSkiCustomerTypeLink
        Dim V As GSDControl.GACSkiValidity
        Dim Vv As GSDControl.GACSkiValidityLink
        Dim VVs As GSDControl.GCollectionGACSkiValidityLink
        Dim classVL As VLinkCollection

        Dim NbGen As Integer
        Dim NbCreated As Integer

        ' Collected once before the loops, so every candidate is checked against the same set of
        ' link keys.
        classVL = GetAllValidityLink(DomainCode)

        '-> Errors management
        Dim Msg7Box As New GErrorMessage
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        '<-
        ' the new id = max of all id (7 and 270)
        NextID = 0
        ' Occ ids follow the highest stored one. If that id is 40, NextID starts at 41, and an Occ
        ' deposit validity then takes 41 and 42, which leaves 43 for the next ticket.
        If UpgradeSupport.GGSDC.UseOcc Then
            NextID = UpgradeSupport.GGSD370.FindLastOccTicketId + 1
        End If

        ' Both transactions are opened here, and they are either committed together after the
        ' loops or rolled back together at ErrorHandler.
        UpgradeSupport.GGSDC.BeginTransaction()
        UpgradeSupport.GGSD370.BeginTransaction()

        For Each C In Cs
            VCC = New GSDControl.GCollectionGACSkiCustomerTypeLink
            ' A new collection is created for each customer type, because CorrespCC only adds to
            ' the collection it receives.
            CorrespCC(C.SDInternalRef, DomainCode, VCC)

            For Each Cc In VCC

                For Each V In Vs
                    VVs = New GSDControl.GCollectionGACSkiValidityLink
                    CorrespCV(V.SDInternalRef, DomainCode, VVs)

                    For Each Vv In VVs
                        T = New GData.GTicket
                        With T
                            .CustomerType_Code.Value = Cc.GCustomerType_Code.Value
                            .CustomerType_CompanyCode.Value = Cc.GCustomerType_CompanyCode.Value

                            ' If V.. is not null then
                            If Not Vv.GProductType_Code.Value = "" Then
                                ' If Cc....is not null and are not equals then next ticket
                                If Not Cc.GProductType_Code.Value = "" Then
                                    If Not (Cc.GProductType_Code.Value = Vv.GProductType_Code.Value) Or Not (Cc.GProductType_CompanyCode.Value = Vv.GProductType_CompanyCode.Value) Then
                                        GoTo NextTicket
                                    End If
                                End If
                                .ProductType_Code.Value = Vv.GProductType_Code.Value
                                .ProductType_CompanyCode.Value = Vv.GProductType_CompanyCode.Value
                            Else
                                ' if Cc...is not null
                                If Not Cc.GProductType_Code.Value = "" Then
                                    '------------------------------------------------------------->
                                    ' if the ticket is already generated in G7 then next ticket
                                    ' if the ticket is already generated in G270 then next ticket
                                    If classVL.IsExist(Cc.GProductType_Code.Value, Cc.GProductType_CompanyCode.Value, Vv.GUnit_Code.Value, Vv.GUnit_CompanyCode.Value, Vv.GUsage) Then
                                        GoTo NextTicket
                                    End If
                                    '<-------------------------------------------------------------
                                    ' if the ticket is not generated at all then we add it
                                    .ProductType_Code.Value = Cc.GProductType_Code.Value
                                    .ProductType_CompanyCode.Value = Cc.GProductType_CompanyCode.Value
                                Else
                                    ' When neither link carries a product type, no ticket can be
                                    ' built, so the candidate is skipped.
                                    GoTo NextTicket
                                End If
                            End If

                            ' Candidates absent from the cached ticket list are neither counted
                            ' nor saved.
                            If InTicketingG7(T, Vv.GUsage) Then

                                NbGen = NbGen + 1

                                ACSkiTicket = New GSDControl.GACSkiTicket
                                ACSkiTicket.SDEmiterDomain = DomainCode
                                ACSkiTicket.ACSkiPeriodGroup_SDInternalRef = PeriodGroup
                                ACSkiTicket.GCodeType = GSDControl.GDeclaration.EGCodeType.EGCTAutomatic
                                ACSkiTicket.ACSkiCustomerType_SDInternalRef = C.SDInternalRef
                                ACSkiTicket.ACSkiValidity_SDInternalRef = V.SDInternalRef

                                ' NbCreated is raised only when a ticket is saved. NbGen - NbCreated
                                ' is therefore the number that were already present. Example: 5
                                ' matched and 3 saved reports 3 created and 2 existing.
                                If IsExist(ACSkiTicket) = False Then
                                    If V.IsOcc Then
                                        ACSkiTicket.TicketId = NextID
                                        NextID = NextID + 1
                                        If V.IsDeposit Then
                                            ACSkiTicket.DepotTicketId = NextID
                                            NextID = NextID + 1
                                        End If
                                        ACSkiTicket.RestrictionId = 1
                                    End If

                                    ' The next internal ref is looked up again for each ticket; if
                                    ' the last stored ref is 99, this ticket gets 100.
                                    If UpgradeSupport.GGSD370.FindLastSDInternalRef(DomainCode, GSDControl.GDeclaration.ESDCode.ESDCTicket, ID) Then
                                        ACSkiTicket.SDInternalRef = ID + 1
                                        ' A failed lookup, a failed AddNew or a failed
                                        ' AddNewTicket jumps to ErrorHandler, which rolls back
                                        ' every ticket saved in this run.
                                        If ACSkiTicket.AddNew(False) Then
                                            If UpgradeSupport.GGSD370.AddNewTicket(ACSkiTicket, False) Then
                                                NbCreated = NbCreated + 1
                                            Else
                                                GoTo ErrorHandler
                                            End If
                                        Else
                                            GoTo ErrorHandler
                                        End If
                                    Else
                                        GoTo ErrorHandler
                                    End If
                                End If
                            End If
                        End With
NextTicket:
                    Next Vv
                    VVs = Nothing
                Next V

            Next Cc
            VCC = Nothing
        Next C

        UpgradeSupport.GGSDC.EndTransaction(True)
        UpgradeSupport.GGSD370.EndTransaction(True)
        '-> Errors Management
        Me.Cursor = System.Windows.Forms.Cursors.Default
        '<-
        If NbGen = 0 Then
            MsgBox(GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDAutoGenerate, ELabel.MsgNotFoundInG7), MsgBoxStyle.Information, Me.Text)
        Else
            Dim Msg As String
            Msg = GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDAutoGenerate, ELabel.MsgNumberOfCreated) & " " & CStr(NbCreated)
            If NbGen <> NbCreated Then
                Msg = Msg & vbCrLf & GGlobal.MMessage.FindMessage(GDeclaration.EUIControlDomain.EUICDAutoGenerate, ELabel.MsgNumberOfExistings) & " " & CStr(NbGen - NbCreated)
            End If
            MsgBox(Msg, MsgBoxStyle.Information, Me.Text)
        End If
        Exit Sub
' The summary message is not shown on this path; the error from the connection object is displayed
' instead.
ErrorHandler:
        UpgradeSupport.GGSDC.EndTransaction(False)
        UpgradeSupport.GGSD370.EndTransaction(False)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Call GErrorMessage.Display(UpgradeSupport.GGSDC.Error, True, "", "", Nothing)
    End Sub
    ''' <summary>
    ''' Linear scan of Ts for the same product type and customer type, each with its company code,
    ''' where the usage falls within the inclusive MinUnit–MaxUnit range; a usage of 3 matches a
    ''' range of 1 to 5, and so does a usage of 5.
    ''' </summary>
    Private Function InTicketingG7(ByVal FindTicket As GData.GTicket, ByVal usage As Short) As Boolean
        Dim T As GData.GTicket

        For Each T In Ts
            ' If not exist then add
            If T.ProductType_Code.Value = FindTicket.ProductType_Code.Value And T.ProductType_CompanyCode.Value = FindTicket.ProductType_CompanyCode.Value And T.CustomerType_Code.Value = FindTicket.CustomerType_Code.Value And T.CustomerType_CompanyCode.Value = FindTicket.CustomerType_CompanyCode.Value Then
                If usage >= T.MinUnit And usage <= T.MaxUnit Then
                    InTicketingG7 = True
                    Exit Function
                End If
            End If
        Next T

        InTicketingG7 = False
    End Function

    ''' <summary>
    ''' Reads every customer-type link of the domain and keeps those whose customer-type ref equals
    ''' CC, so the full cursor is walked once for each customer type.
    ''' </summary>
    Private Sub CorrespCC(ByVal CC As Integer, ByVal DomainCode As Short, ByRef CCs As GSDControl.GCollectionGACSkiCustomerTypeLink)
        Dim CcLink As GSDControl.GACSkiCustomerTypeLink
        Dim Exist As Boolean

        CcLink = New GSDControl.GACSkiCustomerTypeLink
        Exist = UpgradeSupport.GGSDC.FindFirstCustomerTypeLink(DomainCode, CcLink)
        Do While Exist
            If CcLink.ACSkiCustomerType_SDInternalRef = CC Then
                CCs.Add(CcLink, Nothing, Nothing, Nothing)
            End If
            CcLink = Nothing
            CcLink = New GSDControl.GACSkiCustomerTypeLink
            Exist = UpgradeSupport.GGSDC.FindNextCustomerTypeLink(CcLink)
        Loop
    End Sub

    ''' <summary>
    ''' Same full scan as CorrespCC, applied to validity links and filtered on the validity ref.
    ''' </summary>
    Private Sub CorrespCV(ByVal CV As Integer, ByVal DomainCode As Short, ByRef CVs As GSDControl.GCollectionGACSkiValidityLink)
        Dim Vv As GSDControl.GACSkiValidityLink
        Dim Exist As Boolean

        Vv = New GSDControl.GACSkiValidityLink
        Exist = UpgradeSupport.GGSDC.FindFirstValidityLink(DomainCode, Vv)
        Do While Exist
            If Vv.ACSkiValidity_SDInternalRef = CV Then
                CVs.Add(Vv, Nothing, Nothing, Nothing)
            End If
            Vv = Nothing
            Vv = New GSDControl.GACSkiValidityLink
            Exist = UpgradeSupport.GGSDC.FindNextValidityLink(Vv)
        Loop
    End Sub

    ''' <summary>
    ''' Keys for every validity link in the domain, used by CreateACSkiTicket for its existence
    ''' check when a candidate has no product type of its own.
    ''' </summary>
    Private Function GetAllValidityLink(ByVal DomainCode As Integer) As VLinkCollection
        Dim V As GSDControl.GACSkiValidityLink
        Dim RecordFound As Boolean

        GetAllValidityLink = New VLinkCollection
        V = New GSDControl.GACSkiValidityLink
        RecordFound = UpgradeSupport.GGSDC.FindFirstValidityLink(CShort(DomainCode), V)
        Do While RecordFound
            GetAllValidityLink.AddValidityLink(V)
            V = New GSDControl.GACSkiValidityLink
            RecordFound = UpgradeSupport.GGSDC.FindNextValidityLink(V)
        Loop
    End Function


    ''' <summary>
    ''' Walks every stored ticket on each call, matching on customer-type ref, validity ref and
    ''' emitter domain; the argument is only read.
    ''' </summary>
    Public Function IsExist(ByRef ACSkiTicket As GSDControl.GACSkiTicket) As Boolean
        Dim Tic As GSDControl.GACSkiTicket
        Dim Existe As Boolean

        Tic = New GSDControl.GACSkiTicket
        Existe = UpgradeSupport.GGSDC.FindFirstTicket(Tic)
        Do While Existe
            If Tic.ACSkiCustomerType_SDInternalRef = ACSkiTicket.ACSkiCustomerType_SDInternalRef And Tic.ACSkiValidity_SDInternalRef = ACSkiTicket.ACSkiValidity_SDInternalRef And Tic.SDEmiterDomain = ACSkiTicket.SDEmiterDomain Then
                IsExist = True
                Exit Function
            End If
            Existe = UpgradeSupport.GGSDC.FindNextTicket(Tic)
        Loop
        IsExist = False
    End Function

    Private Sub GcboDomain_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboDomain.Change
        LoadPeriodGroup(CInt(Val(GcboDomain.BoundText)))
        LoadCustomerTypeList()
        LoadValidityList()
    End Sub



    '''-> Errors management (not in VB6)
    '''<summary>
    '''Closing Event
    '''</summary>
    '''<remarks></remarks>
    Private Sub mdiAutoGenerate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' A No answer cancels the close and clears Cal, so a later close attempt asks again only
        ' after Cancel is pressed again.
        If Modify = True And Cal = True Then
            If GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.EYESNO) = MsgBoxResult.No Then
                e.Cancel = True                 'Make permanent
                Cal = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Holds one string key per validity link, so a lookup is a linear IndexOf over the keys.
    ''' </summary>
    Private Class VLinkCollection
        Inherits System.Collections.Specialized.StringCollection
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub AddValidityLink(ByVal V As GSDControl.GACSkiValidityLink)
            Add(MakeKey(V.GProductType_Code.Value, V.GProductType_CompanyCode.Value, V.GUnit_Code.Value, V.GUnit_CompanyCode.Value, V.GUsage))
        End Sub

        Public Function IsExist(ByVal GProductType_Code As String, ByVal GProductType_CompanyCode As String, ByVal GUnit_Code As String, ByVal GUnit_CompanyCode As String, ByVal GUsage As Short) As Boolean
            IsExist = IndexOf(MakeKey(GProductType_Code, GProductType_CompanyCode, GUnit_Code, GUnit_CompanyCode, GUsage)) >= 0
        End Function

        Private Function MakeKey(ByVal GProductType_Code As String, ByVal GProductType_CompanyCode As String, ByVal GUnit_Code As String, ByVal GUnit_CompanyCode As String, ByVal GUsage As Short) As String
            ' Joins the parts with "-" between the product pair, the unit pair and the usage; for
            ' example "P1","C1","U1","C2" with usage 2 gives "P1C1-U1C2-2".
            MakeKey = GProductType_Code & GProductType_CompanyCode & "-" & GUnit_Code & GUnit_CompanyCode & "-" & GUsage.ToString()
        End Function
    End Class
End Class

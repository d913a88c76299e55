' Gives the configuration dialog its translated captions, keeps its enabled states and field
' markers in step with the user's input, and writes the settings when OK is pressed. Checkbox and
' button handlers set Modify and call UpdateContext, which recomputes whether the form is complete
' and enables cmdOK only when it is. Bar code rows are counted by NbBarCode, and the add and
' delete handlers keep that count and the grid bookmark aligned. cmdOK_Click saves in stages
' guarded by Modify, bAllowConfigSki, HS2ConfigModified and SkiConfigModified. Any failed save
' jumps to one error exit that shows UpgradeSupport.GGSDC.Error and leaves the form open.
#Region "Imports"

Imports System.Collections.Generic
Imports GBasic
Imports GData
Imports GVar

Imports GCConfig = GSDControl.GCConfig
Imports GACHS2G7Config = GSDControl.GACHS2G7Config

Imports GACSkiCompany = GSDControl.GACSkiCompany
Imports GACSkiDomain = GSDControl.GACSkiDomain
Imports GACSkiPool = GSDControl.GACSkiPool
Imports GACSkiDeviceType = GSDControl.GACSkiDeviceType
Imports GACSkiDevice = GSDControl.GACSkiDevice
Imports GACSkiPoolBitmapCloud = GSDControl.GACSkiPoolBitmapCloud

#End Region

Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills every caption from message group 24, plus the shared OK, Cancel and Help texts, so the
    ''' form follows the current language. Grid columns are addressed by index 0 to 7, so this order
    ''' must match the column layout of TDBGBarCodes.
    ''' </summary>
    Private Sub LoadMessage()

        Text = GGlobal.MMessage.FindMessage(24, 0) ' Configuration
        TabPageControl.Text = GGlobal.MMessage.FindMessage(24, 1) ' Controls
        TabPageSki.Text = GGlobal.MMessage.FindMessage(24, 28) ' Ski
        TabPageHS2.Text = GGlobal.MMessage.FindMessage(24, 29) ' Hand shake 2
        TabPageUserInterface.Text = GGlobal.MMessage.FindMessage(24, 2) 'User Interface
        chkBarCodeControl.Text = GGlobal.MMessage.FindMessage(24, 3) ' Bar codes
        TDBGBarCodes.Columns(0).Caption = GGlobal.MMessage.FindMessage(24, 4) ' Port
        TDBGBarCodes.Columns(1).Caption = GGlobal.MMessage.FindMessage(24, 5) ' Speed code
        TDBGBarCodes.Columns(2).Caption = GGlobal.MMessage.FindMessage(24, 6) ' Parity
        TDBGBarCodes.Columns(3).Caption = GGlobal.MMessage.FindMessage(24, 7) ' Data bits
        TDBGBarCodes.Columns(4).Caption = GGlobal.MMessage.FindMessage(24, 8) ' Stop bits
        TDBGBarCodes.Columns(5).Caption = GGlobal.MMessage.FindMessage(24, 9) ' Protocol
        TDBGBarCodes.Columns(6).Caption = GGlobal.MMessage.FindMessage(24, 10) ' User
        TDBGBarCodes.Columns(7).Caption = GGlobal.MMessage.FindMessage(24, 26) 'Line Feed
        cmdNew.Text = GGlobal.MMessage.FindMessage(24, 14) ' Add a new bar code
        cmdDelete.Text = GGlobal.MMessage.FindMessage(24, 15) ' Delete bar code
        chkReturnList.Text = GGlobal.MMessage.FindMessage(24, 19) ' Solding return must select ticket number
        ' Kept in a field with an ellipsis appended, not set on a control, so it can be reused
        ' later as a prompt.
        sSelectPathPrompt = GGlobal.MMessage.FindMessage(24, 20) & " ..." ' Select a path
        lblLogo.Text = GGlobal.MMessage.FindMessage(24, 16) ' Background bitmap
        cmdSearch.Text = GGlobal.MMessage.FindMessage(24, 17) ' Search
        lblWeb.Text = GGlobal.MMessage.FindMessage(24, 27) ' Web

        cmdOK.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.eGGUIDMcoOK) ' &OK
        cmdCancel.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.eGGUIDMcoCancel) ' Cancel
        cmdHelp.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.eGGUIDMcoHelp) ' Help


        fraDefaultCompany.Text = GGlobal.MMessage.FindMessage(24, 31) ' Default Pool
        lblHS2CompanyID.Text = GGlobal.MMessage.FindMessage(24, 34) ' Company ID
        lblHS2ApplicationID.Text = GGlobal.MMessage.FindMessage(24, 35) ' Application ID
        fraHS2Server.Text = GGlobal.MMessage.FindMessage(24, 36) ' Destination
        _optHS2Dest_0.Text = GGlobal.MMessage.FindMessage(24, 37) ' File
        _optHS2Dest_1.Text = GGlobal.MMessage.FindMessage(24, 38) ' TCP/IP
        cmdHS2Test.Text = GGlobal.MMessage.FindMessage(24, 32) ' Test connection
        ' Both test buttons share message 24,32, so they always show the same caption.
        cmdSkiTestConnection.Text = GGlobal.MMessage.FindMessage(24, 32) ' Test connection
        lblApplID.Text = GGlobal.MMessage.FindMessage(24, 41) ' Application Identity in SecureMode
        lblMoreInfoPhotoControl.Text = GGlobal.MMessage.FindMessage(24, 42) ' Photo control: parameter for Get-Out-Of-Jail action
        lblSecureMode.Text = GGlobal.MMessage.FindMessage(24, 63) ' Secure mode
        lblHS2IssuerID.Text = GGlobal.MMessage.FindMessage(24, 47) ' Issuer ID
        lblHS2ReceiverID.Text = GGlobal.MMessage.FindMessage(24, 48) ' Receiver ID
        lblDayChange.Text = GGlobal.MMessage.FindMessage(24, 49) ' Hour of opening day
        chkCompatibilityChipIdISO14443.Text = GGlobal.MMessage.FindMessage(24, 64) ' Compatibility mode with Chip ID obtained by TorvoZo MIFARE DESFire and Calypso SL readers
        chkReverseUidISO14443A.Text = GGlobal.MMessage.FindMessage(24, 65) ' Enable Reverse UID Mode for Cards ISO14443A
        fraDAZ.Text = GGlobal.MMessage.FindMessage(24, 53) ' TorvoZo SQL Database
        lblDAZServer.Text = GGlobal.MMessage.FindMessage(24, 54) ' Server
        lblDAZDatabase.Text = GGlobal.MMessage.FindMessage(24, 55) ' Database
        chkReadOnlyCoder.Text = GGlobal.MMessage.FindMessage(24, 56) ' Read Only Mode for Coder
        lblBlockingDAZ.Text = GGlobal.MMessage.FindMessage(24, 62) ' Blocking DAZ
        fraOccSettings.Text = GGlobal.MMessage.FindMessage(24, 57) ' Occupancy
        lblOccRegion.Text = GGlobal.MMessage.FindMessage(24, 58) ' Occ Region
        lblOccSeasonUnique.Text = GGlobal.MMessage.FindMessage(24, 61) ' Occ Season Unique
        optOccSeasonUniqueManual.Text = GGlobal.MMessage.FindMessage(24, 59) ' Occ Season Unique is manual
        optOccSeasonUniqueAuto.Text = GGlobal.MMessage.FindMessage(24, 60) ' Occ Season Unique is auto

    End Sub

    ''' <summary>
    ''' Ignored until bFormLoaded is set, so check states assigned while the form loads don't mark
    ''' it modified. After loading, it refreshes enabled states and flags the change.
    ''' </summary>
    Private Sub chkBarCodeControl_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBarCodeControl.CheckStateChanged
        If bFormLoaded Then
            UpdateContext()
            Modify = True
        End If
    End Sub

    ''' <summary>
    ''' Same load guard as the bar code checkbox. UpdateContext doesn't read Modify, so the order of
    ''' these two lines doesn't matter.
    ''' </summary>
    Private Sub chkReturnList_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReturnList.CheckStateChanged
        If bFormLoaded Then
            Modify = True
            UpdateContext()
        End If
    End Sub

    ''' <summary>
    ''' Only sets Cal and closes. None of the write steps in cmdOK_Click run on this path, so
    ''' nothing entered is kept.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Cal = True
        Close()
    End Sub

    ''' <summary>
    ''' Fills the paper source and printer combos first, then the User and Line feed value lists of
    ''' the grid.
    ''' </summary>
    Private Sub InitListBarCode()
        LoadComboPaperSource()
        LoadComboPrinter()
        LoadValuesItemBarCode()
    End Sub

    ''' <summary>
    ''' Maps stored codes to translated texts for grid columns 6 and 7. For example, a row whose
    ''' User cell holds "2" shows message 26,2. Each call appends four User items and two Line feed
    ''' items.
    ''' </summary>
    Private Sub LoadValuesItemBarCode()
        Dim LocValueItems As C1.Win.C1TrueDBGrid.ValueItems
        Dim LocValueItem As C1.Win.C1TrueDBGrid.ValueItem

        'User
        LocValueItems = TDBGBarCodes.Columns(6).ValueItems

        LocValueItem = New C1.Win.C1TrueDBGrid.ValueItem
        ' Values are stored as strings, so the grid matches cell contents as text, such as "1".
        LocValueItem.Value = CStr(1)
        LocValueItem.DisplayValue = GGlobal.MMessage.FindMessage(26, 1) ' ski
        LocValueItems.Values.Add(LocValueItem)

        LocValueItem = New C1.Win.C1TrueDBGrid.ValueItem
        LocValueItem.Value = CStr(2)
        LocValueItem.DisplayValue = GGlobal.MMessage.FindMessage(26, 2) ' torvozo control
        LocValueItems.Values.Add(LocValueItem)

        LocValueItem = New C1.Win.C1TrueDBGrid.ValueItem
        LocValueItem.Value = CStr(3)
        LocValueItem.DisplayValue = GGlobal.MMessage.FindMessage(26, 3) ' date
        LocValueItems.Values.Add(LocValueItem)

        LocValueItem = New C1.Win.C1TrueDBGrid.ValueItem
        LocValueItem.Value = CStr(4)
        LocValueItem.DisplayValue = GGlobal.MMessage.FindMessage(26, 4) ' torvozo quick check
        LocValueItems.Values.Add(LocValueItem)

        'Line feed
        LocValueItems = TDBGBarCodes.Columns(7).ValueItems

        LocValueItem = New C1.Win.C1TrueDBGrid.ValueItem
        LocValueItem.Value = CStr(1)
        LocValueItem.DisplayValue = GGlobal.MMessage.FindMessage(41, 1) '<CR <LF>
        LocValueItems.Values.Add(LocValueItem)

        LocValueItem = New C1.Win.C1TrueDBGrid.ValueItem
        LocValueItem.Value = CStr(2)
        LocValueItem.DisplayValue = GGlobal.MMessage.FindMessage(41, 2) '<CR>
        LocValueItems.Values.Add(LocValueItem)

    End Sub

    ''' <summary>
    ''' Recomputes enabled states and form completeness from the current inputs. Bar codes count as
    ''' complete when the feature is off, or when it is on and the grid shows at least one row. Ski
    ''' setup needs at least one checked domain. Handshake 2 needs four positive IDs, a valid
    ''' opening hour, and the fields for the chosen destination. For example, with bar codes checked
    ''' and no rows, OK stays disabled whatever the other sections hold.
    ''' </summary>
    Private Sub UpdateContext()
        ' This starting value is always overwritten by the If chain below.
        Dim bIsCompletedControl As Boolean = True

        If chkBarCodeControl.Checked Then
            TDBGBarCodes.Enabled = True
            TDBGBarCodes.HeadingStyle.ForeColor = Color.Black
            TDBGBarCodes.ForeColor = Color.Black
        Else ' Show disabled barcodes grid according DotNet
            ' The grid is greyed through its colors as well as through Enabled, so a disabled grid
            ' also looks disabled.
            TDBGBarCodes.HeadingStyle.ForeColor = SystemColors.GrayText
            TDBGBarCodes.ForeColor = SystemColors.GrayText
            TDBGBarCodes.Enabled = False
        End If
        cmdNew.Enabled = chkBarCodeControl.Checked
        cmdDelete.Enabled = chkBarCodeControl.Checked


        ' Only this chain sets the bar code part of the result. The later sections can only lower
        ' it with And.
        If Not chkBarCodeControl.Checked Then
            bIsCompletedControl = True
        ElseIf TDBGBarCodes.VisibleRows = 0 Then
            bIsCompletedControl = False
        Else
            bIsCompletedControl = True
        End If

        If bAllowConfigSki Then
            Dim DomainsCheckedList As New List(Of Integer)
            SearchDomainChecked(Me.tvDomains.Nodes, DomainsCheckedList)
            ' The non-short-circuit And always evaluates IsFieldValid, so the frame's marker is
            ' refreshed even when the bar code check has already failed.
            bIsCompletedControl = bIsCompletedControl And UpgradeSupport.GU.IsFieldValid(DomainsCheckedList.Count > 0, Me.fraDefaultCompany)
        End If

        If bAllowConfigHS2 Then

            Dim bHS2IsCompleted As Boolean = True

            ' Each check uses And, not AndAlso, so every label gets its valid or invalid marker on
            ' each pass, not just the first failing one.
            bHS2IsCompleted = bHS2IsCompleted And Me.CheckGMaskIsIntegerGreaterZero(Me.lblHS2CompanyID, Me.txtHS2CompanyID)
            bHS2IsCompleted = bHS2IsCompleted And Me.CheckGMaskIsIntegerGreaterZero(Me.lblHS2ApplicationID, Me.txtHS2ApplicationID)
            bHS2IsCompleted = bHS2IsCompleted And Me.CheckGMaskIsIntegerGreaterZero(Me.lblHS2IssuerID, Me.txtHS2IssuerID)
            bHS2IsCompleted = bHS2IsCompleted And Me.CheckGMaskIsIntegerGreaterZero(Me.lblHS2ReceiverID, Me.txtHS2ReceiverID)
            ' IsDate checks the same text that cmdOK_Click later converts with CDate.
            bHS2IsCompleted = bHS2IsCompleted And UpgradeSupport.GU.IsFieldValid(IsDate(Me.mskDayChange.Text), Me.lblDayChange)

            ' File destination: only the directory fields stay editable, and the directory must be
            ' non-empty.
            If _optHS2Dest_0.Checked Then
                Me.txtHS2ServerDirectory.GEnabled = True
                Me.cmdHS2ServerDirectory.Enabled = True
                Me.txtHS2ServerName.GEnabled = False
                Me.txtHS2ServerPort.GEnabled = False

                bHS2IsCompleted = bHS2IsCompleted And UpgradeSupport.GU.IsFieldValid(Me.txtHS2ServerDirectory.Text <> "", Me._optHS2Dest_0)
                ' Resets the unused option's marker to valid, so an error mark left from the other
                ' mode doesn't stay visible.
                UpgradeSupport.GU.IsFieldValid(True, Me._optHS2Dest_1)
            Else
                Me.txtHS2ServerDirectory.GEnabled = False
                Me.cmdHS2ServerDirectory.Enabled = False

                Me.txtHS2ServerName.GEnabled = True
                Me.txtHS2ServerPort.GEnabled = True

                ' TCP/IP destination: name and port must both be non-empty and not "0". For
                ' example, name "srv" with port "0" fails.
                bHS2IsCompleted = bHS2IsCompleted And UpgradeSupport.GU.IsFieldValid(Me.txtHS2ServerName.Text <> "" And Me.txtHS2ServerPort.Text <> "" And Me.txtHS2ServerName.Text <> "0" And Me.txtHS2ServerPort.Text <> "0", Me._optHS2Dest_1)
                UpgradeSupport.GU.IsFieldValid(True, Me._optHS2Dest_0)
            End If

            ' The test button depends only on the handshake 2 fields, not on the bar code or ski
            ' checks.
            Me.cmdHS2Test.Enabled = bHS2IsCompleted
            bIsCompletedControl = bIsCompletedControl And bHS2IsCompleted
        End If

        ' Cancel is enabled unconditionally, so the user can always leave an incomplete form.
        cmdOK.Enabled = bIsCompletedControl
        cmdCancel.Enabled = True

    End Sub
    ''' <summary>
    ''' Parses the mask text as an Integer, then rejects values of zero or less. For example, "12"
    ''' passes, while "0", "" and "abc" fail. TryParse also fails on values outside the Integer
    ''' range. The result marks the label and is returned through the function name.
    ''' </summary>
    Private Function CheckGMaskIsIntegerGreaterZero(ByVal lbl As System.Windows.Forms.Control, ByVal ctl As GXMask.GMask) As Boolean
        Dim lValue As Integer
        Dim bIsComplete As Boolean

        bIsComplete = Integer.TryParse(ctl.Text, lValue)
        If bIsComplete Then
            If lValue <= 0 Then
                bIsComplete = False
            End If
        End If

        UpgradeSupport.GU.IsFieldValid(bIsComplete, lbl)
        CheckGMaskIsIntegerGreaterZero = bIsComplete
    End Function
    ''' <summary>
    ''' Modify is set before the confirmation, so answering No still leaves the form marked
    ''' modified. Any runtime error jumps to CmdDeleteErr, which resumes at the exit without a
    ''' message.
    ''' </summary>
    Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Modify = True
        On Error GoTo CmdDeleteErr
        Dim lPosRec As Short

        Dim ShrMsgBoxResult As GUI.GDeclaration.ETypeMessageBox
        lPosRec = TDBGBarCodes.Bookmark
        ShrMsgBoxResult = GUI.GMessageBox.Display(ShrMsgBoxResult)
        If ShrMsgBoxResult = MsgBoxResult.Yes Then ' Delete
            ' The bookmark is read again after the dialog closes, and that value is passed to
            ' X.Delete.
            lPosRec = TDBGBarCodes.Bookmark
            NbBarCode -= 1
            ' Pending grid edits are committed only while rows remain after the decrement.
            If NbBarCode <> 0 Then
                TDBGBarCodes.Update()
            End If
            X.Delete(1, lPosRec)
            ' Selects the previous row, or row 0 when the first row was deleted. For example,
            ' deleting index 3 of 5 selects index 2. When no rows remain, the bookmark is left as
            ' it is.
            If NbBarCode > 0 Then
                If lPosRec > 0 Then
                    TDBGBarCodes.Bookmark = lPosRec - 1
                Else
                    TDBGBarCodes.Bookmark = 0
                End If
            End If
            TDBGBarCodes.Refresh()
            ' Refreshing the context disables OK again when the grid is now empty.
            UpdateContext()
        End If
CmdDeleteRes:
        Exit Sub
CmdDeleteErr:
        Resume CmdDeleteRes
    End Sub


    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ' The help topic is shown against this form's window handle, converted to a 32-bit value.
        GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIControlInterface_Configuration.htm")
    End Sub

    ''' <summary>
    ''' Tests the handshake 2 destination using the current, unsaved field values. File mode goes
    ''' through TestCommFile, and TCP/IP mode calls IsAlive with the entered server and port. The
    ''' wait cursor is reset before any message box opens.
    ''' </summary>
    Private Sub cmdHS2Test_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHS2Test.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Result As GHandShake.GResponseView
        If _optHS2Dest_0.Checked = True Then
            Result = TestCommFile()
        Else
            Result = GHandShake.GGlobal.IsAlive(Me.txtHS2ServerName.Text, CInt(Me.txtHS2ServerPort.Text))
        End If
        Cursor.Current = Cursors.Default
        If Result.Status = GHandShake.GResponseView.StatusEnum.Ok Then
            MsgBox(GGlobal.MMessage.FindMessage(24, 43), MsgBoxStyle.Information) ' Hand shake 2 is alive
        Else
            ' On failure, the message joins the error's message, info and system texts, and the
            ' error is also logged. Without an error object, only message 24,44 is shown.
            Dim sError As String = ""
            If Not Result.GBError Is Nothing Then
                sError = Result.GBError.message.Message & " " & Result.GBError.Info & " " & Result.GBError.System
                UpgradeSupport.GGSDHS2.LogGError(Result.GBError)
            End If
            MsgBox(GGlobal.MMessage.FindMessage(24, 44) & vbNewLine & sError, MsgBoxStyle.Exclamation) ' Hand shake 2 seems to be down

        End If
    End Sub

    ''' <summary>
    ''' Returns an error response carrying message 24,45, without calling the test, when the lock
    ''' key can't be read or no cash desk matches it for the current company. Otherwise it builds a
    ''' temporary configuration from the form fields, always with file transmit type, and returns
    ''' the result of GRequest.Test.
    ''' </summary>
    Private Function TestCommFile() As GHandShake.GResponseView
        Dim CashDesk As New GCashDesk
        Dim Lock As New GBString
        Dim ConfHS2 As New GACHS2G7Config
        Dim HSWrite As New GHandShake.GHSHData
        If UpgradeSupport.GB.LockKey(Lock) = False OrElse CashDesk.FindWithLockKey(GGlobal.UI.Company.Code, Lock) = False Then
            Dim Result As New GHandShake.GResponseView(GHandShake.GResponseView.StatusEnum.Error)
            Result.GBError = New GError
            Result.GBError.message.Message = GGlobal.MMessage.FindMessage(24, 45)
            Return Result
        End If
        With ConfHS2
            .G7CompanyCode.Value = GGlobal.UI.Company.Code.Value
            .HS2ApplicationID = CInt(Me.txtHS2ApplicationID.Text)
            .HS2CompanyID = CInt(Me.txtHS2CompanyID.Text)
            .HS2IssuerID = CInt(Me.txtHS2IssuerID.Text)
            .HS2ReceiverID = CInt(Me.txtHS2ReceiverID.Text)
            .HS2Directory.Value = Me.txtHS2ServerDirectory.Text
            .HS2ServerName.Value = Me.txtHS2ServerName.Text
            ' An empty port becomes 0 instead of failing CInt. The port is copied even though file
            ' mode doesn't enable it.
            If Me.txtHS2ServerPort.Text <> "" Then
                .HS2ServerPort = CInt(Me.txtHS2ServerPort.Text)
            Else
                .HS2ServerPort = 0
            End If
            .HS2TransmitType = GHandShake.GGlobal.EACHS2TransmitType.HS2Transmit_File
            Return GHandShake.GRequest.Test(ConfHS2)
        End With

    End Function

    ''' <summary>
    ''' With On Error Resume Next, any failing statement is skipped and the rest of the defaults are
    ''' still applied. NbBarCode is raised first, and the new row's index is NbBarCode - 1. For
    ''' example, from an empty list the count becomes 1 and every default goes to index 0. With two
    ''' rows the count becomes 3 and the defaults go to index 2.
    ''' </summary>
    Private Sub CmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        On Error Resume Next
        Modify = True

        NbBarCode += 1
        ' Only the first row goes through X.Redim. Later rows commit pending grid edits before
        ' X.Insert.
        If NbBarCode = 1 Then ' Creation of a new line
            X.Redim(0, NbBarCode - 1, 0, 7)
        Else
            TDBGBarCodes.Update()
            X.Insert(1, NbBarCode - 1)
        End If
        X.Value(NbBarCode - 1, EXBarColumn.exbc_PrinterType) = 255

        X.Value(NbBarCode - 1, EXBarColumn.exbc_PaperSource) = 255
        X.Value(NbBarCode - 1, EXBarColumn.exbc_XPos) = 9
        X.Value(NbBarCode - 1, EXBarColumn.exbc_YPos) = 5
        X.Value(NbBarCode - 1, EXBarColumn.exbc_XDim) = 1

        X.Value(NbBarCode - 1, EXBarColumn.exbc_YDim) = 11 ' BZBBCC = 011011
        ' 2 shows as torvozo control through the User value items set in
        ' LoadValuesItemBarCode.
        X.Value(NbBarCode - 1, EXBarColumn.exbc_WritingDirection) = 2 'torvozo

        X.Value(NbBarCode - 1, EXBarColumn.exbc_style) = 2 '<CR>


        ' Selects the new row, then refreshes the context, so OK can become enabled once the grid
        ' has a row.
        TDBGBarCodes.Bookmark = NbBarCode - 1
        UpdateContext()
        TDBGBarCodes.Refresh()
    End Sub
    ''' <summary>
    ''' Collects the domain codes of all checked nodes in the tree, recursing into child nodes. Each
    ''' level is scanned before its children, and Contains skips codes already collected, so each
    ''' code appears once. Every checked node's Tag must hold a GACSkiDomain, otherwise CType
    ''' throws.
    ''' </summary>
    Private Sub SearchDomainChecked(ByVal Nodes As TreeNodeCollection, ByRef domains As List(Of Integer))
        Dim RefNode As TreeNode
        For Each RefNode In Nodes
            If RefNode.Checked Then
                Dim Domain As GSDControl.GACSkiDomain = CType(RefNode.Tag, GSDControl.GACSkiDomain)
                If Not domains.Contains(Domain.SDDomainCode) Then
                    domains.Add(Domain.SDDomainCode)
                End If
            End If
        Next
        For Each RefNode In Nodes
            If RefNode.Nodes.Count > 0 Then
                SearchDomainChecked(RefNode.Nodes, domains)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks each node in SkiDomainsCollection whose domain code is in the list returned by
    ''' GetAllEmitDomain for the current company. For example, codes 3 and 7 check every node tagged
    ''' with domain 3 or 7. Nodes are only ever checked here, never unchecked, and an empty list
    ''' changes nothing.
    ''' </summary>
    Private Sub SetDefaultDomain()
        Dim DomainDefaultList() As Short
        Dim DomainDefaultCode, ComCode As Short

        ComCode = GGlobal.UI.Company.Code.Value
        DomainDefaultList = GSDControl.GACSkiPool.GetAllEmitDomain(ComCode)
        If DomainDefaultList.Length <> 0 Then
            For Each DomainDefaultCode In DomainDefaultList
                For Each Item As GColItem In SkiDomainsCollection
                    Dim RefNode As TreeNode = CType(Item.Info, TreeNode)
                    ' On ajoute les domaines coches par defaut.
                    Dim Domain As GSDControl.GACSkiDomain = CType(RefNode.Tag, GSDControl.GACSkiDomain)
                    If Domain.SDDomainCode = DomainDefaultCode Then
                        RefNode.Checked = True
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves in stages and jumps to CmdOKErr on the first failure. Any stage already written stays
    ''' written. The main window's wait cursor is reset on every exit path.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        GGlobal.MDIMainWindow.Cursor = Cursors.WaitCursor

        'Need to test SD370 Config
        If DAZConnectionChanged_TestNeeded Then
            ' AndAlso runs ActuSki only after InitSD370 succeeds. Either failure sets the
            ' no-connect mode, shows the error and exits before anything is saved.
            If UpgradeSupport.GGSD370.InitSD370(Me.cmbDAZServer.Text, Me.cmbDAZDatabase.Text, Me.txtDAZPassword.Text) = True AndAlso GGlobal.UI.ActuSki() Then
                GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect
            Else
                GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMNoConnect
                Dim oError As GError = UpgradeSupport.GB.Error
                Dim sError As String = oError.message.Message & " " & oError.Info & " " & oError.System
                GGlobal.MDIMainWindow.Cursor = Cursors.Default
                MsgBox(GGlobal.MMessage.FindMessage(24, 44) & vbNewLine & sError, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        ' Everything in this block runs only when a handler has set Modify.
        If Modify Then
            GGlobal.Config.WriteString("Parameters", "Picture", mskLogo.Text)

            If chkReturnList.CheckState = System.Windows.Forms.CheckState.Checked Then
                ' ReturnList is stored as 1 or 0 and mirrored into the runtime UI setting.
                GGlobal.Config.WriteString("Parameters", "ReturnList", 1)
                GGlobal.UI.ReturnList = True
            Else
                GGlobal.Config.WriteString("Parameters", "ReturnList", 0)
                GGlobal.UI.ReturnList = False
            End If
            GGlobal.UI.PictureName = Trim(mskLogo.Text)

            ' A picture that can't be loaded clears the background instead of failing the save.
            ' The path itself has already been written to the config.
            If Trim(GGlobal.UI.PictureName) <> "" Then
                Try
                    GGlobal.MDIMainWindow.BackgroundImage = System.Drawing.Image.FromFile(GGlobal.UI.PictureName)
                Catch ex As Exception
                    GGlobal.MDIMainWindow.BackgroundImage = Nothing
                End Try
            Else
                GGlobal.MDIMainWindow.BackgroundImage = Nothing
            End If

            ' A failed bar code save stops here. The Picture and ReturnList values written above
            ' stay written.
            If Not SaveBarCode() Then
                GoTo CmdOKErr
            End If
            'Common config Infos
            UpgradeSupport.GGSDC.CommonConfig.UseBarCode = chkBarCodeControl.Checked
            UpgradeSupport.GGSDC.CommonConfig.ReadOnlyModeForCoder = chkReadOnlyCoder.Checked
            UpgradeSupport.GGSDC.CommonConfig.SecureMode = CInt(GEComboSecureMode.BoundText)

            ' The flags are reset to None and then ORed, so an unchecked box clears its flag. For
            ' example, with both boxes checked the result is ReverseUid Or
            ' CompatibilityWithOldChipId.
            UpgradeSupport.GGSDC.CommonConfig.HandshakeFlags = GSDControl.GDeclaration.HandshakeFlagEnum.None
            'reverse UID ISO14443A
            If chkReverseUidISO14443A.Checked = True Then
                UpgradeSupport.GGSDC.CommonConfig.HandshakeFlags = UpgradeSupport.GGSDC.CommonConfig.HandshakeFlags Or GSDControl.GDeclaration.HandshakeFlagEnum.ReverseUid
            End If
            'Compatibility mode with chip ID obtained by TorvoZo MIFARE DESFire/Calypso sl readers
            If chkCompatibilityChipIdISO14443.Checked = True Then
                UpgradeSupport.GGSDC.CommonConfig.HandshakeFlags = UpgradeSupport.GGSDC.CommonConfig.HandshakeFlags Or GSDControl.GDeclaration.HandshakeFlagEnum.CompatibilityWithOldChipId
            End If
            ' These values are only set on MyACSkiCompany here. They are persisted later, by
            ' Update or AddNew.
            With MyACSkiCompany
                .MoreInfoPhotoControl_Code.Value = Me.gcmbPhotoControl.GetSelectedCode
                .MoreInfoPhotoControl_CompanyCode.Value = Me.gcmbPhotoControl.GetSelectedSuffix
            End With

        End If

        ' Runs whenever ski setup is allowed, even when Modify is False.
        If bAllowConfigSki Then
            UpgradeSupport.GGSDC.CommonConfig.SD370ApplicationId = Convert.ToInt16(Me.updApplId.Value)
            ' The stored password is replaced only when the field is visible and not blank, so
            ' leaving it empty keeps the current one.
            If Me.txtDAZPassword.Visible And Me.txtDAZPassword.Text.Trim.Length > 0 Then
                UpgradeSupport.GGSDC.CommonConfig.SqlPassword = Me.txtDAZPassword.Text.Trim
            End If
            If bShowBlockingDaz = True Then
                ' With no selection, BlockingDAZ is stored as 0.
                If cmbBlockingDAZ.SelectedIndex >= 0 Then
                    Dim itm As GItem = CType(Me.cmbBlockingDAZ.SelectedItem, GItem)
                    UpgradeSupport.GGSDC.CommonConfig.BlockingDAZ = CInt(itm.Code)
                Else
                    UpgradeSupport.GGSDC.CommonConfig.BlockingDAZ = 0
                End If
                ' Si OCC utilise
            End If
            If UpgradeSupport.GGSDC.UseOcc Then
                With UpgradeSupport.GGSDC.CommonConfig
                    .RegionId = Convert.ToInt16(updOccRegion.Value)
                    .OccSeasonAuto = optOccSeasonUniqueAuto.Checked
                    .OccSeasonUnique = Convert.ToInt32(updOccSeasonUnique.Value)
                End With
            End If

            ' All parent pools of the current company are saved. The default SD code is then taken
            ' from them only when at least one exists, otherwise SDCompanyCode keeps its value.
            Dim ParentSkiCompanyList() As GACSkiPool = GetAllParent(GGlobal.UI.Company.Code)
            ' Sauvegarde unique du dernier ACSkiPool cree pour MyACSkiCompany
            GACSkiPool.SaveAll(ParentSkiCompanyList, True)

            With MyACSkiCompany
                If ParentSkiCompanyList.Length > 0 Then
                    .SDCompanyCode = GetDefaultSDCode(ParentSkiCompanyList)
                End If
                'Save web server
                .WebServerName.Value = Trim(Me.txtWebServer.Text)
                .DAZServer.Value = Trim(Me.cmbDAZServer.Text)
                .DAZDatabase.Value = Trim(Me.cmbDAZDatabase.Text)
            End With
        End If

        ' Empty ID fields are stored as 0. Issuer and receiver IDs go through CLng, the other two
        ' through CInt. When neither destination option is checked, transmit is disabled.
        If HS2ConfigModified Then
            'Save HS2
            With GGlobal.UI
                .HS2.G7CompanyCode.Value = GGlobal.UI.Company.Code.Value
                If Me.txtHS2CompanyID.Text <> "" Then
                    .HS2.HS2CompanyID = CInt(Me.txtHS2CompanyID.Text)
                Else
                    .HS2.HS2CompanyID = 0
                End If
                If Me.txtHS2ApplicationID.Text <> "" Then
                    .HS2.HS2ApplicationID = CInt(Me.txtHS2ApplicationID.Text)
                Else
                    .HS2.HS2ApplicationID = 0
                End If
                If Me.txtHS2IssuerID.Text <> "" Then
                    .HS2.HS2IssuerID = CLng(Me.txtHS2IssuerID.Text)
                Else
                    .HS2.HS2IssuerID = 0
                End If
                If Me.txtHS2ReceiverID.Text <> "" Then
                    .HS2.HS2ReceiverID = CLng(Me.txtHS2ReceiverID.Text)
                Else
                    .HS2.HS2ReceiverID = 0
                End If
                If Me._optHS2Dest_0.Checked Then
                    .HS2.HS2TransmitType = GHandShake.GGlobal.EACHS2TransmitType.HS2Transmit_File
                ElseIf Me._optHS2Dest_1.Checked Then
                    .HS2.HS2TransmitType = GHandShake.GGlobal.EACHS2TransmitType.HS2Transmit_TCPIP
                Else
                    .HS2.HS2TransmitType = GHandShake.GGlobal.EACHS2TransmitType.HS2Transmit_Disable
                End If
                .HS2.HS2Directory.Value = Me.txtHS2ServerDirectory.Text
                .HS2.HS2ServerName.Value = Me.txtHS2ServerName.Text
                If Me.txtHS2ServerPort.Text <> "" Then
                    .HS2.HS2ServerPort = CInt(Me.txtHS2ServerPort.Text)
                Else
                    .HS2.HS2ServerPort = 0
                End If
                .HS2.DayChange.Value = CDate(Me.mskDayChange.Text)
                ' The handshake 2 config is written before the permission checks below, so a later
                ' failure there doesn't undo this write.
                If .HS2.WriteConfig(.Company.Code) = False Then
                    GoTo CmdOKErr
                End If
                ' For cashiers with the SIEI right, file transmit is rejected with message 24,50.
                ' Otherwise SaveDtaConfig must succeed, or message 24,51 is reported.
                If .Cashier.Allow("SIEI") Then
                    If .HS2.HS2TransmitType = GHandShake.GGlobal.EACHS2TransmitType.HS2Transmit_File Then
                        UpgradeSupport.GGSDC.Error.InitWithString(GGlobal.MMessage.FindMessage(24, 50), GBasic.GDeclaration.EErrorLevel.ERR_ERROR, Me.GetType().Name, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                        ' Error no Directory
                        GoTo CmdOKErr
                    End If
                    If SaveDtaConfig() = False Then
                        UpgradeSupport.GGSDC.Error.InitWithString(GGlobal.MMessage.FindMessage(24, 51), GBasic.GDeclaration.EErrorLevel.ERR_ERROR, Me.GetType().Name, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                        ' Error no Directory
                        GoTo CmdOKErr
                    End If
                End If
            End With
        End If

        ' The common config and the company entry are saved only when at least one section
        ' changed. Update is used when an entry exists, AddNew otherwise. OwnPool then takes the
        ' saved SD code.
        If Modify Or SkiConfigModified Or HS2ConfigModified Then
            GCConfig.OpenBitmapsV3 = Me.chkOpenBitmapsV3.Checked

            GCConfig.QRCodePF4 = Me.chkQRCodePF4.Checked

            If Not UpgradeSupport.GGSDC.SaveConfig() Then
                GoTo CmdOKErr
            End If

            ' Sauvegarde physique de l'entree courante dans SKICOMPANY
            If bExistACSkiCompany Then
                If Not MyACSkiCompany.Update(True) Then
                    ' On aurait du etre capable de le modifier 
                    GoTo CmdOKErr
                End If
            Else
                If Not MyACSkiCompany.AddNew(True) Then
                    ' On aurait du etre capable de le creer
                    GoTo CmdOKErr
                End If
            End If
            GGlobal.UI.OwnPool = MyACSkiCompany.SDCompanyCode
        End If

        GGlobal.MDIMainWindow.Cursor = Cursors.Default
        Me.Close()
        Exit Sub
' Shows whatever error UpgradeSupport.GGSDC.Error holds and leaves the form open, so the user can
' correct the input and retry.
CmdOKErr:
        GGlobal.MDIMainWindow.Cursor = Cursors.Default
        GUI.GErrorMessage.Display(UpgradeSupport.GGSDC.Error)

    End Sub
End Class

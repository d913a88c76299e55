' Handlers and helpers for a configuration form. Most edits only set one of three change flags
' (Modify, SkiConfigModified, HS2ConfigModified), and the Closing handler reads them to decide
' whether to ask before the form closes. The bar-code layout rows held in X are saved in one
' transaction that first deletes the stored rows and then re-adds them. A domain tree allows at
' most one checked domain under each top-level branch and turns the checked domains into
' emitter/ancestor pool pairs. The DAZ SQL connection can be tested, and the server and database
' lists fill lazily when their drop-downs open.
Option Strict Off
Option Explicit On

Imports GUI.GGlobalApp
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports GBasic
Imports GUI
Imports GSDControl
Imports GDevice

Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed as the message index to GGlobal.MMessage.FindMessage, so each member's numeric value
    ''' matters. Members without an explicit value continue from the previous one, so inserting or
    ''' removing a member shifts every later value up to the next explicit assignment.
    ''' </summary>
    Private Enum ELabel
        ETitle = 0
        TabPageControl
        TabPageUserInterface
        ELchkBarCode
        ELPrinterType
        ELPaperSource
        ELXPos
        ELYPos
        ELXDim
        ELYDim
        ELWritingDirection

        ''' <summary>
        ''' The explicit 14 leaves 11 to 13 unused. TabpageHSH2 comes out as 29, and the members
        ''' that follow keep counting up from 30.
        ''' </summary>
        ELcmdNew = 14
        ELcmdDelete
        ELlblLogo
        ELcmdSearch
        EPicture
        ELchkreturnlist
        Edt
        ELfraPath
        ELlblPath
        ELHourNonConsumed
        ELlblTicket
        ELchkHourTicket
        ELStyle
        ELlblWeb
        TabPageSki
        TabpageHSH2


        ELCompany
        ELfraDefaultCompany
        cmdTestConnection
        ELchkNoDefaultCompany
        EHS2lblCompanyID
        EHS2lblApplicationID
        EHS2fraHS2Server
        EHS2lblDirectory
        EHS2lblSocket
        EHS2titleSelectDirectory
        ''' <summary>
        ''' The explicit 41 skips 40, so msgCommunicationSucceeded is 43 and msgCommunicationFailed
        ''' is 44.
        ''' </summary>
        ElblApplID = 41
        ElblMoreInfoPhotoControl

        msgCommunicationSucceeded
        msgCommunicationFailed
        ErrConfiguration
        ''' <summary>
        ''' The explicit 47 skips 46. lblDayChange is 49, and the DAZ and occasional-coding members
        ''' continue from 53.
        ''' </summary>
        ELlblIssuerID = 47
        ELlblReceiverID

        lblDayChange

        EHS2NoDirectotyForDTA
        EHS2DTAConfigFailed
        TitleSelectPaperSource
        'DAZDBase
        fraDAZ
        lblDAZServer
        lblDAZDatabase
        chkReadOnlyCoder

        'Codification occasionnel
        fraOccSettings
        lblOccRegion
        optOccSeasonUniqueManual
        optOccSeasonUniqueAuto
        lblOccSeasonUnique
        lblBlockingDAZ

        'Client
        lblSecureMode

        'Compatibilité avec les anciens badges
        chkCompatibilityChipIdISO14443
        chkReverseUidISO14443A

    End Enum

    ''' <summary>
    ''' The columns of X, the bar-code array, in the order LoadListBarCode fills them.
    ''' </summary>
    Private Enum EXBarColumn
        exbc_PrinterType
        exbc_PaperSource
        exbc_XPos
        exbc_YPos
        exbc_XDim
        exbc_YDim
        exbc_WritingDirection
        ''' <summary>
        ''' Value 7, the last column index used when a row is read back in SaveBarCode.
        ''' </summary>
        exbc_style
    End Enum

    ''' <summary>
    ''' Replaces every stored bar-code layout with the rows in X. The delete and all inserts share
    ''' one transaction, and the returned flag is the outcome that the transaction end receives.
    ''' </summary>
    Private Function SaveBarCode() As Boolean
        Dim I As Short
        Dim BBarCode As Boolean

        TDBGBarCodes.Update()

        TDBGBarCodes.MoveFirst()


        ' Opened before the delete, so the delete and the inserts below end together in
        ' EndTransaction.
        GGSDC.BeginTransaction()

        ' If the delete fails, no row is written and False goes straight to EndTransaction.
        BBarCode = GGSDC.DeleteAllBarCode()

        'on écrit tout tant que tout fonctionne
        If BBarCode Then

            ' With NbBarCode at 0 the loop does not run, and the result is just the delete's
            ' result, which leaves no rows stored.
            For I = 0 To CShort(NbBarCode - 1)
                ' A row with printer type 0 or paper source 0 counts as empty and is skipped
                ' without affecting the result. Both sides of And are evaluated.
                If X.Value(I, EXBarColumn.exbc_PrinterType) <> 0 And X.Value(I, EXBarColumn.exbc_PaperSource) <> 0 Then

                    Dim BarCodeEncours As New GACSkiBarCode

                    BarCodeEncours.GPrinterType = CType(CInt(X.Value(I, EXBarColumn.exbc_PrinterType)), EPrinterType)
                    BarCodeEncours.GPaperSource = CInt(X.Value(I, EXBarColumn.exbc_PaperSource))
                    ' Val reads the leading number and gives 0 for text with none. For example,
                    ' "12mm" becomes 12 and "" becomes 0.
                    BarCodeEncours.GXPos = CShort(Val(X.Value(I, EXBarColumn.exbc_XPos)))
                    BarCodeEncours.GYPos = CShort(Val(X.Value(I, EXBarColumn.exbc_YPos)))
                    BarCodeEncours.GXDim = CShort(Val(X.Value(I, EXBarColumn.exbc_XDim)))
                    BarCodeEncours.GYDim = CShort(Val(X.Value(I, EXBarColumn.exbc_YDim)))
                    BarCodeEncours.GWritingDirection = CType(CInt(X.Value(I, EXBarColumn.exbc_WritingDirection)), EFieldWritingDirection)

                    BarCodeEncours.GStyle = CType(CInt(X.Value(I, EXBarColumn.exbc_style)), EBarCodeStyle)

                    ' A zero dimension is stored as 1. A row with XDim 0 and YDim 5 is saved as 1
                    ' by 5.
                    If BarCodeEncours.GXDim = 0 Then BarCodeEncours.GXDim = 1
                    If BarCodeEncours.GYDim = 0 Then BarCodeEncours.GYDim = 1

                    BBarCode = BarCodeEncours.AddNew()

                    ' Stops at the first failed insert. BBarCode stays False, so the same
                    ' transaction end call receives the failure.
                    If Not BBarCode Then
                        Exit For
                    End If
                End If
            Next I
        End If

        GGSDC.EndTransaction(BBarCode)

        Return BBarCode
    End Function

    ''' <summary>
    ''' Writes the DTA settings row back as it is read, and the DTA link reads it again. False,
    ''' with the error in GB.Error, when it cannot be read or written.
    ''' </summary>
    Private Function SaveDtaConfig() As Boolean
        Dim DtaConfig As New GACDTA.GCConfig
        ' With AndAlso, Update is not attempted when Find fails. The proxy reset runs only after
        ' both succeed.
        If Not (DtaConfig.Find() AndAlso DtaConfig.Update()) Then Return False
        GACDTA.GDataProxy.Reset()
        Return True
    End Function

    ''' <summary>
    ''' The bFormLoaded check keeps values written while the form fills its controls from being
    ''' counted as user edits. The HS2 text, option and day-change handlers below use the same
    ''' pattern.
    ''' </summary>
    Private Sub txtHS2ApplicationID_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHS2ApplicationID.Change
        If bFormLoaded Then
            HS2ConfigModified = True
            UpdateContext()
        End If
    End Sub

    Private Sub txtHS2CompanyID_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHS2CompanyID.Change
        If bFormLoaded Then
            HS2ConfigModified = True
            UpdateContext()
        End If
    End Sub

    Private Sub txtHS2ServerDirectory_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHS2ServerDirectory.Change
        If bFormLoaded Then
            HS2ConfigModified = True
            UpdateContext()
        End If
    End Sub

    Private Sub txtHS2ServerName_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHS2ServerName.Change
        If bFormLoaded Then
            HS2ConfigModified = True
            UpdateContext()
        End If
    End Sub

    Private Sub txtHS2ServerPort_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHS2ServerPort.Change
        If bFormLoaded Then
            HS2ConfigModified = True
            UpdateContext()
        End If
    End Sub

    ''' <summary>
    ''' Only sets the flag. Unlike the HS2 handlers, it does not call UpdateContext.
    ''' </summary>
    Private Sub txtWebServer_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWebServer.TextChanged
        If bFormLoaded Then
            SkiConfigModified = True
        End If
    End Sub

    Private Sub frmConfig_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'attention Modify= la config coder standart 14443

        If (Modify Or SkiConfigModified Or HS2ConfigModified) And Cal Then
            ' Asks only when a flag is set and Cal is true. Answering No cancels the close and
            ' clears Cal, so the next close attempt skips this prompt.
            If GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.ConfirmYesNo) = MsgBoxResult.No Then
                e.Cancel = True
                Cal = False
                Exit Sub
            End If
        End If
        ' Reached when closing goes ahead, either after Yes or when no question was needed. It
        ' drops the form reference and the bar-code array.
        MyForm = Nothing
        X = Nothing
    End Sub


#Region "Gestion du treeview Domain"

    ''' <summary>
    ''' Keeps each top-level branch to at most one checked domain, and keeps every node of the same
    ''' domain code in the same checked state.
    ''' </summary>
    Private Sub tvDomains_AfterCheck(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvDomains.AfterCheck
        ' Setting Checked from code raises AfterCheck again with TreeViewAction.Unknown. Handling
        ' only mouse actions stops the changes made by CheckAllOccurence from running this handler
        ' again.
        If e.Action = TreeViewAction.ByMouse Then
            'L'ajout est déclenché par une action utilisateur

            Dim CompanyOK As Boolean = False
            Dim Choix As GACSkiDomain
            Dim topNode As TreeNode

            Choix = CType(e.Node.Tag, GACSkiDomain)

            If Choix IsNot Nothing Then
                ' A node with no domain in its Tag, or whose domain has SDCompanyID 0, is
                ' unchecked again at once.
                CompanyOK = Choix.SDCompanyID <> 0
            End If

            If CompanyOK = False Then
                e.Node.Checked = False
            Else

                'coche ou décoche toutes les occurences du domain
                CheckAllOccurence(tvDomains.Nodes, Choix.SDDomainCode, e.Node.Checked)

                ' Counts checked nodes below each top node, not the top node itself. For example,
                ' if domain 3 is already checked in branch A and the user checks domain 5 there, A
                ' counts 2 and the new check is undone.
                For Each topNode In tvDomains.Nodes
                    If topNode.Nodes.Count > 0 Then
                        If CountOccurences(topNode.Nodes) > 1 Then
                            MsgBox("La branche " & topNode.Text & " comporte plusieurs selections", MsgBoxStyle.Critical, "Contrôle d'unicité")
                            CompanyOK = False
                            Exit For
                        End If
                    End If
                Next

                ' The undo uses the node's now-False state, so every occurrence of the domain code
                ' is unchecked across all branches.
                If Not CompanyOK Then
                    e.Node.Checked = False
                    CheckAllOccurence(tvDomains.Nodes, Choix.SDDomainCode, e.Node.Checked)
                Else
                    SkiConfigModified = True
                End If

                UpdateContext()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Depth-first walk over the collection and all descendants, setting state on every node whose
    ''' domain code equals code.
    ''' </summary>
    Private Sub CheckAllOccurence(ByVal Nodes As TreeNodeCollection, ByVal code As Integer, ByVal state As Boolean)
        For Each item As TreeNode In Nodes
            If CType(item.Tag, GACSkiDomain).SDDomainCode = code Then
                item.Checked = state
            End If

            If item.Nodes.Count > 0 Then
                CheckAllOccurence(item.Nodes, code, state)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the number of checked nodes in the collection plus all their descendants at any
    ''' depth.
    ''' </summary>
    Private Function CountOccurences(ByVal Nodes As TreeNodeCollection) As Integer
        Dim cpt As Integer = 0
        For Each item As TreeNode In Nodes
            If item.Checked Then
                cpt = cpt + 1
            End If

            If item.Nodes.Count > 0 Then
                cpt += CountOccurences(item.Nodes)
            End If
        Next
        Return cpt
    End Function

    ''' <summary> renvoi la liste des parents des domains sélectionnés
    ''' </summary>
    Private Function GetAllParent(ByVal companyCode As GBasic.GBString) As GACSkiPool()
        'retourne tous les select du domains
        Dim domains As New List(Of Integer)
        ' An empty list stays empty when nothing is checked, so the caller gets an empty array
        ' rather than Nothing.
        Dim pools As New List(Of GACSkiPool)

        SearchDomainChecked(Me.tvDomains.Nodes, domains)

        If domains.Count > 0 Then
            pools = New List(Of GACSkiPool)

            ' Each checked domain adds one pool per ancestor reached through the links, and each
            ' pool has SDDomainEmit set to that domain.
            For Each item As Integer In domains
                GetParent(item, companyCode, CType(item, Short), pools)
            Next
        End If

        ' A single checked domain with no ancestors still gives one pool whose emitter and origin
        ' are that domain. Several parentless domains give an empty array.
        If (pools.Count = 0 AndAlso domains.Count = 1) Then
            Dim pool As New GACSkiPool
            pool.CompanyCode.Value = companyCode.Value
            pool.SDDomainEmit = CType(domains(0), Short)
            pool.SDDomainOrg = CType(domains(0), Short)
            pools.Add(pool)
        End If

        Return pools.ToArray
    End Function

    ''' <summary>
    ''' Walks up the parent links recursively. For each link it adds a pool pairing InitialDomain
    ''' with the parent, then continues from that parent. For example, if 7 has parent 3 and 3 has
    ''' parent 1, starting at 7 adds (7,3) and then (7,1). A domain with two parents produces both
    ''' branches.
    ''' </summary>
    Private Sub GetParent(ByVal SDDomainCode As Integer, ByVal companyCode As GBasic.GBString, ByVal InitialDomain As Short, ByVal parents As List(Of GACSkiPool))
        'doit retourner tous les parents d'un domain
        Dim parentLinks As New List(Of GSDControl.GACSkiDomainLinks)
        parentLinks.AddRange(GACSkiDomainLinks.GetAllDomainLinksByChild(CShort(SDDomainCode)))
        Dim pool As GACSkiPool

        If parentLinks.Count > 0 Then
            For Each item As GACSkiDomainLinks In parentLinks
                pool = New GACSkiPool
                pool.CompanyCode.Value = companyCode.Value
                pool.SDDomainEmit = InitialDomain
                pool.SDDomainOrg = item.SDDomainCodeParent
                parents.Add(pool)

                GetParent(item.SDDomainCodeParent, companyCode, InitialDomain, parents)
            Next
        End If
    End Sub

#End Region

    Private Sub txtHS2IssuerID_Change(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtHS2IssuerID.Change
        If bFormLoaded Then
            HS2ConfigModified = True
            UpdateContext()
        End If
    End Sub

    Private Sub txtHS2ReceiverID_Change(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtHS2ReceiverID.Change
        If bFormLoaded Then
            HS2ConfigModified = True
            UpdateContext()
        End If
    End Sub

    ''' <summary>
    ''' Switching between the two destination options raises CheckedChanged on both buttons, so this
    ''' handler and the next one both run.
    ''' </summary>
    Private Sub _optHS2Dest_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optHS2Dest_0.CheckedChanged
        If bFormLoaded Then
            HS2ConfigModified = True
            UpdateContext()
        End If
    End Sub

    Private Sub _optHS2Dest_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optHS2Dest_1.CheckedChanged
        If bFormLoaded Then
            HS2ConfigModified = True
            UpdateContext()
        End If
    End Sub

    Private Sub mskDayChange_Change(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles mskDayChange.Change
        If bFormLoaded Then
            HS2ConfigModified = True
            UpdateContext()
        End If
    End Sub

#Region "Controle des connections"

    ''' <summary>
    ''' Tests the DAZ settings currently typed in the form, then reloads the domain tree from them.
    ''' </summary>
    Private Sub cmdSkiTestConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSkiTestConnection.Click

        ' The tree is cleared first, so a failed test leaves it empty.
        tvDomains.Nodes.Clear()

        Me.Cursor = Cursors.WaitCursor
        ' With AndAlso, ActuSki runs only after InitSD370 succeeds with the entered server,
        ' database and password.
        Dim isSkiOK As Boolean = (GGSD370.InitSD370(cmbDAZServer.Text, cmbDAZDatabase.Text, txtDAZPassword.Text) AndAlso GGlobal.UI.ActuSki())

        If isSkiOK Then
            LoadDomains()
            SetDefaultDomain()

        End If
        ' Restored before any message box, so the wait cursor is not shown while the message waits
        ' for the user.
        Me.Cursor = Cursors.Default

        If isSkiOK Then
            MsgBox(GGlobal.MMessage.FindMessage(24, CLng(ELabel.msgCommunicationSucceeded)), MsgBoxStyle.Information)
            ' Only a successful test clears the flag that the server, database and password
            ' handlers set.
            DAZConnectionChanged_TestNeeded = False
        Else
            ' The failure text joins the message, Info and System parts of GB.Error, separated by
            ' spaces.
            Dim berror As GBasic.GError = GB.Error
            Dim errormsg As String = berror.message.Message & " " & berror.Info & " " & berror.System
            MsgBox(GGlobal.MMessage.FindMessage(24, CLng(ELabel.msgCommunicationFailed)) & vbCrLf & errormsg, MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Any server edit marks the Ski settings as changed, requires a new connection test and makes
    ''' the database list reload on its next drop-down.
    ''' </summary>
    Private Sub cmbDAZServer_TextChanged(sender As Object, e As EventArgs) Handles cmbDAZServer.TextChanged
        SkiConfigModified = True
        DAZConnectionChanged_TestNeeded = True

        ' Actualisation de la liste des bases
        Me.bRefreshComboDatabase = True

        ' Gestion du point (point - serveur en local)
        Dim strServer As String = Me.cmbDAZServer.Text

        ' A leading dot is replaced by this computer's name. For example, ".\SQLEXPRESS" becomes
        ' the machine name followed by "\SQLEXPRESS".
        If (strServer.StartsWith(".")) Then
            strServer = GB.FSystem.GetComputerName & strServer.Substring(1)

            ' Assigning Text raises TextChanged again. The new text no longer starts with a dot,
            ' so that second pass ends without a further rewrite, and the caret is moved to the
            ' end.
            Me.cmbDAZServer.Text = strServer
            Me.cmbDAZServer.SelectionStart = Me.cmbDAZServer.Text.Length
            Me.cmbDAZServer.SelectionLength = 0
        End If
    End Sub

    Private Sub cmbDAZDatabase_TextChanged(sender As Object, e As EventArgs) Handles cmbDAZDatabase.TextChanged
        Me.SkiConfigModified = True
        Me.DAZConnectionChanged_TestNeeded = True
    End Sub

    ''' <summary>
    ''' The server list is built only when the flag is set. The flag is then cleared, so later
    ''' drop-downs reuse the list.
    ''' </summary>
    Private Sub cmbDAZServer_DropDown(sender As Object, e As EventArgs) Handles cmbDAZServer.DropDown
        If (Me.bRefreshComboSQLServer) Then
            Me.Cursor = Cursors.WaitCursor

            LoadComboSQLServers()

            Me.Cursor = Cursors.Default
            Me.bRefreshComboSQLServer = False
        End If
    End Sub

    ''' <summary>
    ''' bRefreshComboDatabase is set by every server edit, so the database list is read again after
    ''' each server change.
    ''' </summary>
    Private Sub cmbDAZDatabase_DropDown(sender As Object, e As EventArgs) Handles cmbDAZDatabase.DropDown
        If (Me.bRefreshComboDatabase) Then
            Me.Cursor = Cursors.WaitCursor

            LoadComboDatabase()

            Me.Cursor = Cursors.Default
            Me.bRefreshComboDatabase = False
        End If
    End Sub


    Private Sub LoadComboSQLServers()
        Me.cmbDAZServer.Items.Clear()

        For Each strServer As String In GSQLServer.GetAvailableServerNames
            ' The "(local)" entry is left out of the list.
            If (strServer <> "(local)") Then Me.cmbDAZServer.Items.Add(strServer)
        Next strServer
    End Sub

    ''' <summary>
    ''' When GetAllDAZAndCashDeskNames returns Nothing, the combo stays empty and does not even get
    ''' the blank entry with code "0".
    ''' </summary>
    Private Sub LoadComboBlockingDAZ()
        Dim item As GBasic.GItem
        Me.cmbBlockingDAZ.Items.Clear()

        ' Récupération de l'ensemble de caissiers (y compris 0 = aucune)
        Me.DAZNamesItems = GGSD370.GetAllDAZAndCashDeskNames()

        ' remplissage de la combobox
        If (Not Me.DAZNamesItems Is Nothing) Then
            ' Aucune
            item = New GBasic.GItem
            item.Code = "0"
            item.Label = String.Empty
            cmbBlockingDAZ.Items.Add(item)
            For Each item In Me.DAZNamesItems
                cmbBlockingDAZ.Items.Add(item)
            Next
        End If
    End Sub

    Private Sub cmbBlockingDAZ_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBlockingDAZ.SelectedIndexChanged
        SkiConfigModified = True
    End Sub

    Private Sub LoadComboDatabase()
        cmbDAZDatabase.Items.Clear()

        'Si connection BDD serveur ok
        Dim cnxSQL = New GBasic.GSQLServer()

        ' Connects with the common SQL login, not the DAZ password typed in the form. If the
        ' connection fails, the list stays empty and no message is shown.
        If cnxSQL.Connect(cmbDAZServer.Text, GGSDC.CommonConfig.SqlLogin, GGSDC.CommonConfig.SqlPassword) Then
            For Each Db As String In cnxSQL.GetDatabaseNames()
                cmbDAZDatabase.Items.Add(Db)
            Next Db
            cnxSQL.Disconnect()
        End If

    End Sub

    Private Sub txtDAZPassword_TextChanged(sender As Object, e As EventArgs) Handles txtDAZPassword.TextChanged
        SkiConfigModified = True
        DAZConnectionChanged_TestNeeded = True
    End Sub
#End Region

    ''' <summary>
    ''' These coder and chip options set Modify, not SkiConfigModified, and have no bFormLoaded
    ''' check.
    ''' </summary>
    Private Sub chkReadOnlyCoder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReadOnlyCoder.CheckedChanged
        Modify = True
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, so a switch between them runs this handler twice.
    ''' </summary>
    Private Sub optOccSeasonUnique_CheckedChanged(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) _
        Handles optOccSeasonUniqueManual.CheckedChanged _
        , optOccSeasonUniqueAuto.CheckedChanged
        SkiConfigModified = True
        ' The number can be edited only in manual mode.
        updOccSeasonUnique.Enabled = optOccSeasonUniqueManual.Checked
        ' Auto mode puts back the default number. Setting Value raises ValueChanged, which sets
        ' the same Ski flag.
        If Not optOccSeasonUniqueManual.Checked Then updOccSeasonUnique.Value = GCConfig.GetDefaultSeasonUniqueNumber
    End Sub

    Private Sub updOccSeasonUnique_ValueChanged(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) _
        Handles updOccSeasonUnique.ValueChanged
        SkiConfigModified = True
    End Sub

    Private Sub GEComboSecureMode_Change(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles GEComboSecureMode.Change
        Modify = True
    End Sub

    Private Sub chkCompatibilityChipIdISO14443_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompatibilityChipIdISO14443.CheckedChanged
        Modify = True
    End Sub

    Private Sub chkReverseUidISO14443A_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReverseUidISO14443A.CheckedChanged
        Modify = True
    End Sub

    ''' <summary>
    ''' Unlike the neighbouring chip options, this box marks the Ski settings, not Modify.
    ''' </summary>
    Private Sub chkOpenBitmapsV3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOpenBitmapsV3.CheckedChanged
        SkiConfigModified = True
    End Sub

    Private Sub chkQRCodePF4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQRCodePF4.CheckedChanged
        Modify = True
    End Sub
End Class

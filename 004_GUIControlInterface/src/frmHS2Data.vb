' Shows a checkable tree of categories and their items, built from the company's data, and
' compares it with the stored GACHS2G7Data rows. Load builds the tree and checks each node whose
' row exists. It also marks a node with a leading asterisk when its row is missing under a checked
' parent or when its stored label differs. The send button writes the checked state back to those
' rows and sends changed items to the handshake server. Node names hold "Category-Code", and both
' load and send parse them back. The Modify flag, shared by load, the check handler, send and
' closing, controls the send button and the unsaved-changes prompt.
Imports GUIControlInterface.GGlobal.UI
Imports GUI.GGlobal.GU
Imports GUI.GGlobal
Imports GDta.GDtaGlobal
Imports GHandShake.GGlobal
Imports GData.GDeclaration

Friend Class frmHS2Data

	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Cashier, company and handshake configuration are read from UI once, when the form is
    ''' constructed.
    ''' </summary>
    Private ReadOnly Cashier As GData.GCashier = UI.Cashier
    Private ReadOnly Company As GData.GCompany = UI.Company
    Private ReadOnly HS2 As GSDControl.GACHS2G7Config = UI.HS2
    ''' <summary>
    ''' Message domain passed to every MMessage.FindMessage call in this form.
    ''' </summary>
    Private Const MyDomain As Integer = 43
    ''' <summary>
    ''' Message ids within MyDomain; members without an explicit value follow the previous one.
    ''' </summary>
    Private Enum ELabel
        ETitle
        EtitleBadConfig = 4
        EmsgBadConfig
        EmsgConfigCantBeModified
        EmsgImportFailed = 14
        EmsgImportSuccess = 16
        EtitleHandshakeUpdate = 18
        cmdSendToHandshake = 20
        msgDataOnlyUpdatedLocally
    End Enum

    Const USE_OTHER_SUPLLIERS As Boolean = False
    ''' <summary>
    ''' True while the tree differs from the stored rows or the user has changed a check box; it
    ''' enables the send button and triggers the confirmation on close.
    ''' </summary>
    Dim Modify As Boolean
    ''' <summary>
    ''' Stays False until load has finished, so check changes made while building the tree are not
    ''' handled as user edits.
    ''' </summary>
    Private bLoaded As Boolean
    ''' <summary>
    ''' Strips every leading asterisk before adding one back, so repeated calls never stack marks:
    ''' "**Ski" becomes "*Ski" when pending and "Ski" when not.
    ''' </summary>
    Private Sub SetNodePendingMark(ByVal node As TreeNode, ByVal pending As Boolean, ByVal applyToParents As Boolean)
        Dim s As String = node.Text.TrimStart("*"c)
        If pending Then
            s = "*" + s
        End If
        node.Text = s
        If applyToParents And node.Parent IsNot Nothing Then
            SetNodePendingMark(node.Parent, pending, True)
        End If
    End Sub
    ''' <summary>
    ''' Pre-order depth-first walk, so every parent is added before its children; load relies on
    ''' this when it reads a parent's checked state.
    ''' </summary>
    Private Sub AddAllChildren(ByVal coll As List(Of TreeNode), ByVal root As TreeNode)
        For Each node As TreeNode In root.Nodes
            coll.Add(node)
            If node.Nodes.Count > 0 Then
                AddAllChildren(coll, node)
            End If
        Next
    End Sub
    Private Function GetAllChildren(ByVal root As TreeNode) As List(Of TreeNode)
        'NOTE: Recursively generic
        Dim coll As New List(Of TreeNode)
        AddAllChildren(coll, root)
        Return coll
    End Function

	''' <summary>
	''' Closing still goes through the Closing handler, which asks for confirmation while Modify is
	''' set.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

	Private Sub cmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefresh.Click
        ' Holding Shift while clicking lets unchanged checked rows be queued for the server as
        ' modifications.
        Dim bshift As Boolean = ((Control.ModifierKeys And Keys.Shift) <> 0)

        Dim g7 As New GSDControl.GACHS2G7Data

        Dim EACAction As EACHS2Action
        Dim hsReq As GSDControl.GHS2Request

        Dim eAnswer As New GHandShake.GHSHData

        ' Both exits before the wait cursor is set leave the cursor and Modify unchanged.
        If Not Cashier.Allow("SHS2DataRefresh") Then
            GUI.GMessageBox.Exclamation(MMessage.FindMessage(MyDomain, ELabel.EmsgConfigCantBeModified), MMessage.FindMessage(MyDomain, ELabel.EtitleBadConfig))
            Exit Sub
        End If

        ' Validate the configuration
        If Not HS2.IsConfigOK() Then
            If Cashier.Allow("SHS2ConfigUpdate") Then
                If GUI.GMessageBox.Question(MMessage.FindMessage(MyDomain, ELabel.EmsgBadConfig), MMessage.FindMessage(MyDomain, ELabel.EtitleBadConfig), MsgBoxStyle.OkOnly) = MsgBoxResult.Yes Then
                    Dim frm As New frmConfig
                    frm.ShowDialog()
                End If
            Else
                GUI.GMessageBox.Exclamation(MMessage.FindMessage(MyDomain, ELabel.EmsgConfigCantBeModified), MMessage.FindMessage(MyDomain, ELabel.EtitleBadConfig))
            End If
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        hsReq = New GSDControl.GHS2Request(Company.Code.Value)

        ' Each root stands for a whole category and is stored as a row whose code is "*".
        For Each rnode As TreeNode In TreeView1.Nodes
            'NOTE: Use root name instead of node name to find relevant rows for categories about tickets
            If rnode.Checked Then
                If Not g7.Find(Company.Code, rnode.Name, "*") Then
                    g7.AddNew(Company.Code, rnode.Name, "*", rnode.Text.TrimStart("*"c))
                End If

            Else
                If g7.Find(Company.Code, rnode.Name, "*") Then
                    g7.Delete()
                End If
            End If

            For Each node As TreeNode In GetAllChildren(rnode)
                Dim UpdateServer As Boolean = False
                ' True only for direct children of the Validity_Type and Additional_Attribute
                ' roots; those rows are saved locally but never queued for the server, while their
                ' own children are.
                Dim bVT As Boolean = (node.Parent.Name = "Validity_Type") Or (node.Parent.Name = "Additional_Attribute")
                Dim Category As String
                Dim Code As String
                Dim Label As String
                Dim cpLabel As String

                ' Get the Category, Code and Label from the node
                Category = node.Parent.Name
                ' Second-level validity nodes have a parent named "Validity_Type-<unit>", so they
                ' are folded into the plain Validity_Type category.
                If InStr(Category, "Validity_Type") > 0 Then Category = "Validity_Type"
                Code = node.Name
                ' Drops the "Category-" prefix from the node name: "Product-SKI3" with category
                ' "Product" (7 characters) gives Mid from 9, "SKI3".
                Code = Mid(Code, Len(Category) + 2)

                If InStr(node.Text, ":") > 0 Then
                    Label = node.Text
                    ' Skips the "Code : " prefix: for "SKI3 : Day pass (3)" the code has 4
                    ' characters, so Mid from 8 gives "Day pass (3)".
                    Label = Mid(Label.TrimStart("*"c), Len(Code) + 4)

                    ' Text after the first colon and its following space; this is the label stored
                    ' in the row and compared against it.
                    cpLabel = Mid(node.Text, InStr(node.Text, ":") + 2)
                Else
                    Label = node.Text.TrimStart("*"c)
                    cpLabel = Label
                End If

                If node.Checked Then
                    ' An existing row is rewritten only when its label changed; a successful
                    ' update also clears the node's pending mark.
                    If g7.Find(Company.Code, Category, Code) Then
                        If Not cpLabel = CStr(g7.G7Label.Value) Then
                            g7.G7Label.Value = cpLabel
                            If g7.Update Then
                                ' If row is for ticket, we shouldn't send it to hs2, if is for moreinfo, we should it
                                UpdateServer = (Not bVT)
                                EACAction = EACHS2Action.eAHS2Modify
                                SetNodePendingMark(node, False, False)
                            End If
                        ElseIf bshift Then
                            'NOTE: For debugging purposes, allow to send "unmodified" records to server
                            UpdateServer = (Not bVT)
                            EACAction = EACHS2Action.eAHS2Modify
                        End If

                    Else
                        ' A new row is always queued as an add unless the node is a bVT node.
                        g7.AddNew(Company.Code, Category, Code, cpLabel)

                        ' If row is for ticket, we shouldn't send it to hs2, if is for moreinfo, we should it
                        UpdateServer = (Not bVT)
                        EACAction = EACHS2Action.eAHS2Add
                        SetNodePendingMark(node, False, False)
                    End If

                Else
                    ' Unchecking removes the item's row and, when that succeeds, also the
                    ' category's "*" row, since the category is no longer fully selected.
                    If g7.Find(Company.Code, Category, Code) AndAlso g7.Delete() Then
                        If g7.Find(Company.Code, Category, "*") Then
                            ' This.Delete also forces update on server
                            g7.Delete()
                        Else
                            ' Don't update server yet, this.Delete will do it
                        End If
                    End If
                End If

                If UpdateServer Then
                    'NOTE: TS is temporally used
                    hsReq.AddTSProperty(EACAction, Category, Code, Label)
                End If
            Next
        Next

        ' NeedToSend is false when no node was queued, so only the local rows changed and the user
        ' is told so.
        If hsReq.NeedToSend Then
            Dim bSuccess As Boolean
            bSuccess = hsReq.Send()
            eAnswer = hsReq.GetAnswer()

            ' On failure, server-reported errors are listed in a separate form; otherwise a
            ' generic failure message is shown.
            If bSuccess Then
                GUI.GMessageBox.Information(MMessage.FindMessage(MyDomain, ELabel.EmsgImportSuccess), Me.Text)
            ElseIf Not eAnswer Is Nothing AndAlso eAnswer.ErrorsOnly.Length > 0 Then
                Dim infm As New frmHS2DataError()
                infm.Display(eAnswer.ErrorsOnly)

            Else
                GUI.GMessageBox.Exclamation(MMessage.FindMessage(MyDomain, ELabel.EmsgImportFailed), Me.Text)
            End If

        Else
            GUI.GMessageBox.Information(MMessage.FindMessage(MyDomain, ELabel.msgDataOnlyUpdatedLocally), Me.Text)
        End If
        Me.Cursor = Cursors.Default
        ' Cleared before closing so the Closing handler does not ask to discard changes that were
        ' just saved.
        Modify = False
        Me.Close()
    End Sub

	Private Sub LoadMessages()
        Me.Text = MMessage.FindMessage(MyDomain, ELabel.ETitle)

        ' The tooltip shows the destination: the directory for FTP transfer, or server and port
        ' for real-time transfer.
        If HS2.HS2TransmitType = GHandShake.GGlobal.EACHS2TransmitType.eAHS2TTFTP Then
            ToolTip1.SetToolTip(cmdRefresh, HS2.HS2Directory.Value)
        ElseIf HS2.HS2TransmitType = GHandShake.GGlobal.EACHS2TransmitType.eAHS2TTRealTime Then
            ToolTip1.SetToolTip(cmdRefresh, HS2.HS2ServerName.Value & ":" & HS2.HS2ServerPort)
        End If
        cmdRefresh.Text = MMessage.FindMessage(MyDomain, ELabel.cmdSendToHandshake)
        cmdCancel.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGmsgCancel)
    End Sub

    Private Function AddRootNode(ByVal category As String) As TreeNode
        ' The root's key is the raw category name, which becomes the Category stored in
        ' GACHS2G7Data rows.
        Return Me.TreeView1.Nodes.Add(category, GSDControl.GACHS2G7Data.GetCategoryLabel(category))
    End Function

    Private Sub AddListNodes(ByVal root As TreeNode, ByVal list As GBasic.GItemList)
        For Each item As GBasic.GItem In list
            ' Key is "RootName-ItemCode" and text "ItemCode : Label"; the send routine later
            ' parses both formats back.
            root.Nodes.Add(root.Name + "-" + item.Code, item.Code + " : " + item.Label)
        Next
    End Sub

    Private Sub AddMoreInfoNodes(ByVal root As TreeNode)
        Dim moreInfo As New GData.GMoreInfo

        ' Walks the more-info records with FindFirst/FindNext, skipping keyword types.
        If UpgradeSupport.GD.FindFirstMoreInfo(Company, False, moreInfo) Then
            Do
                If moreInfo.MIType <> GData.GDeclaration.EMoreInfoType.EMITtypeKeyword Then
                    ' Info-list items get a parent named "Additional_Attribute-<code>", so that
                    ' full name becomes their category when rows are stored.
                    Dim moreInfoCategory As String = "Additional_Attribute-" + moreInfo.Code.Value
                    Dim node As TreeNode = root.Nodes.Add(moreInfoCategory, moreInfo.Code.Value & " : " & moreInfo.Label.Value)

                    If moreInfo.InfoListCode.Value <> "" Then
                        Dim infoList As New GData.GInfoList
                        If UpgradeSupport.GD.FindInfoList(Company.Code, moreInfo.InfoListCode, infoList) Then
                            Dim item As New GData.GInfoListItem
                            If infoList.FindFirstInfoListItem(item) Then
                                Do
                                    node.Nodes.Add(moreInfoCategory + "-" + item.Code.Value, item.Code.Value & " : " & item.Label.Value)
                                Loop While infoList.FindNextInfoListItem(item)
                            End If
                        End If
                    End If
                End If
            Loop While UpgradeSupport.GD.FindNextMoreInfo(moreInfo)
        End If
    End Sub

    Private Sub AddValidityNodes(ByVal root As TreeNode)
        AddListNodes(root, GData.GUnit.MakeItemListWithoutCode(Company, False))

        For Each item As GBasic.GItem In GData.GTicket.MakeItemListUnitAndUsage(Company, False, False)
            ' Each ticket item is placed under the unit node whose code equals the first character
            ' of the item's code; an item with no such unit node is dropped.
            Dim nodes() As TreeNode = root.Nodes.Find(root.Name + "-" + item.Code(0), False)
            If nodes.Length > 0 Then
                nodes(0).Nodes.Add(root.Name + "-" + item.Code, item.Label)
            End If
        Next
    End Sub

    Private Sub AddTickets(ByVal rootTicket As TreeNode)
        Dim ticket As New GData.GTicket

        If UpgradeSupport.GD.FindFirstTicket(Company, False, ticket) Then
            Do
                ' With a unit range, one node is made per unit above MinUnit. For example, code
                ' "SKI" with MinUnit 0 and MaxUnit 3 gives SKI1, SKI2 and SKI3, with texts like
                ' "SKI1 : label (1)". Without a range, a single node is made from MinUnit, for
                ' example "SKI2".
                If ticket.MaxUnit > ticket.MinUnit Then
                    For i As Short = CShort(ticket.MinUnit + 1) To ticket.MaxUnit
                        Dim code As String = ticket.Code.Value & i.ToString
                        rootTicket.Nodes.Add(rootTicket.Name + "-" + code, String.Format("{0} : {1} ({2})", code, ticket.Label.Value, i))
                    Next

                Else
                    Dim code As String = ticket.Code.Value & ticket.MinUnit
                    rootTicket.Nodes.Add(rootTicket.Name + "-" + code, String.Format("{0} : {1}", code, ticket.Label.Value))
                End If
            Loop While UpgradeSupport.GD.FindNextTicket(ticket)
        End If
    End Sub

    Private Sub CreateTreeView()
        Dim root As TreeNode

        root = AddRootNode("Product")
        AddTickets(root)

        root = AddRootNode("Product_Category")
        AddListNodes(root, GData.GProductType.MakeItemListWithoutCode(Company, False))

        root = AddRootNode("Person_Category")
        AddListNodes(root, GData.GCustomerType.MakeItemListWithoutCode(Company, False))

        root = AddRootNode("Validity_Category")
        AddListNodes(root, GData.GUnit.MakeItemListWithoutCode(Company, False))

        root = AddRootNode("Validity_Type")
        AddValidityNodes(root)

        root = AddRootNode("Product_Type")
        AddListNodes(root, GData.GTicket.MakeItemListProductType(Company, False, False))

        root = AddRootNode("Price_Group")
        AddListNodes(root, GData.GPriceGroup.MakeItemListWithoutCode(Company, False))

        root = AddRootNode("B2B_Customer")
        AddListNodes(root, GData.GContractCustomer.MakeItemListWithoutCode(Company, False))

        ' This root has no children, so only its "*" row can be stored.
        AddRootNode("B2C_Customer")

        root = AddRootNode("Additional_Attribute")
        AddMoreInfoNodes(root)
    End Sub

	Private Sub frmHS2Data_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Cursor.Current = Cursors.WaitCursor
        LoadMessages()
		
        CreateTreeView()

        For Each rnode As TreeNode In TreeView1.Nodes
            Dim g7 As New GSDControl.GACHS2G7Data
            Dim bFound As Boolean
            Dim Code As String
            Dim Category As String

            ' A root is checked when its category's "*" row exists.
            rnode.Checked = g7.Find(Company.Code, rnode.Name, "*")

            For Each node As TreeNode In GetAllChildren(rnode)
                Category = node.Parent.Name
                If InStr(Category, "Validity_Type") > 0 Then Category = "Validity_Type"

                ' Load takes the code after the last hyphen, while send strips the "Category-"
                ' prefix by length.
                Code = node.Name.Substring(node.Name.LastIndexOf("-") + 1)

                bFound = g7.Find(Company.Code, Category, Code)
                ' Because parents come first in the walk, the parent's checked state is already
                ' set here. An item missing from a checked category is shown checked and marked
                ' pending, and the mark also goes up to its parents.
                If Not bFound And node.Parent.Checked Then  'Created not selected and its parent nod is selected one.
                    bFound = True
                    SetNodePendingMark(node, True, True)
                    Modify = True
                    UpdateContext()

                ElseIf bFound Then
                    ' For "Code : Label" texts, only the part after ": " is compared with the
                    ' stored label; plain texts are compared whole.
                    If (InStr(node.Text, ":") = 0 And Not node.Text = CStr(g7.G7Label.Value)) Or _
                        ((InStr(node.Text, ":") > 0) And Not Mid(node.Text, InStr(node.Text, ":") + 2) = CStr(g7.G7Label.Value)) Then
                        bFound = True
                        SetNodePendingMark(node, True, True)
                        Modify = True
                        UpdateContext()
                    End If
                End If
                ' Setting Checked raises AfterCheck, which does nothing here because bLoaded is
                ' still False.
                node.Checked = bFound
            Next
        Next

        bLoaded = True
        UpdateContext()
        Cursor.Current = Cursors.Default
        Me.Cursor = Cursors.Default
    End Sub

    ' Select and desselect every child
	Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck
		If bLoaded Then
            ' Reentrancy guard: setting Checked below raises AfterCheck again, and those nested
            ' calls return at once.
            Static bBusy As Boolean = False

            If bBusy Then Exit Sub
            bBusy = True
            Modify = True
            UpdateContext()
            If Not e.Node.Parent Is Nothing Then
                ' Any change unchecks the parent so its "*" row is dropped on send; since bBusy is
                ' set, this does not cascade down to the parent's other children.
                e.Node.Parent.Checked = False
            End If

            ' The new state is copied to children and grandchildren only; deeper levels are not
            ' touched.
            For Each node As TreeNode In e.Node.Nodes
                node.Checked = e.Node.Checked

                For Each child As TreeNode In node.Nodes
                    child.Checked = node.Checked
                Next
            Next

            bBusy = False
        End If
	End Sub

    Private Sub frmHS2Data_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Modify Then
            ' Answering No cancels the close and keeps the form open with its unsaved changes.
            If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.EMessageYesNo) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The send button is usable only while there are unsent changes.
    ''' </summary>
    Private Sub UpdateContext()
        cmdRefresh.Enabled = Modify
    End Sub
End Class

' Drives a configuration dialog for the current company's ski access-control and handshake
' settings, together with a grid of barcode print positions. On load it reads the company record
' and common configuration into the controls, shows or removes tabs and panels according to
' cashier permissions, and builds a domain tree from parent/child domain links. Change handlers
' check bFormLoaded so that filling controls during load does not count as an edit. At the end of
' load the Modify, SkiConfigModified and HS2ConfigModified flags are reset. The barcode grid keeps
' its rows in X, and the combo, button and validation handlers write back into that same store by
' row bookmark.
Option Strict Off
Option Explicit On


Imports GUI
Imports GUI.GForm
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form
	
	
	'XX+

#Region "Windows Form Designer generated code "
#End Region

       ''' <summary>
       ''' Picks the emitting domain shared by the most pools, tallying each pool's SDDomainEmit.
       ''' Example: pools emitting 3, 3 and 5 give counts {3:2, 5:1}, so 3 is returned. Because the
       ''' comparison is strictly greater-than, a tie goes to whichever tied key the dictionary
       ''' enumerates first.
       ''' </summary>
       Private Function GetDefaultSDCode(ByVal pools() As GSDControl.GACSkiPool) As Short
           Dim CountDict As New Dictionary(Of Short, Short)
           'First compute number of pools per domain
           For Each pool In pools
               If CountDict.ContainsKey(pool.SDDomainEmit) Then
                   CountDict(pool.SDDomainEmit) += 1
               Else
                   CountDict(pool.SDDomainEmit) = 1
               End If
           Next
           'Now find the domain with most pools
           GetDefaultSDCode = 0
           ' With a single distinct domain there is nothing to compare, so the first pool's domain
           ' is used directly.
           If CountDict.Count > 1 Then
               'Find maximum value
               Dim max As Short = 0
               For Each key In CountDict.Keys
                   If CountDict(key) > max Then
                       max = CountDict(key)
                       GetDefaultSDCode = key
                   End If
               Next
           Else
               GetDefaultSDCode = pools(0).SDDomainEmit
           End If

       End Function
       'XX-
#Region "Gestion évènements IHM"
	Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click
		
		' The browser receives the current logo text and works with that value.
		GGUI.PicBrowser(mskLogo.Text)
		
	End Sub

       ''' <summary>
       ''' Rebuilds tvDomains from scratch. Returns False when LoadSubDomains reports a flagged
       ''' link, and the load handler then shows the error and closes the form.
       ''' </summary>
       Private Function LoadDomains() As Boolean

           Dim DomainsCollection As New Collection
           tvDomains.Nodes.Clear()

           ' ctr numbers every node in the tree, both top-level and nested. It is used as the
           ' collection key, so it must stay unique across the whole load, or Collection.Add fails
           ' on a duplicate key.
           Dim ctr As Integer = 0
           SkiDomainsCollection = New Collection
           For Each ACSkiDomain As GSDControl.GACSkiDomain In GSDControl.GACSkiDomain.GetAllDomains
               Dim links() As GSDControl.GACSkiDomainLinks = GSDControl.GACSkiDomainLinks.GetAllDomainLinksByChild(ACSkiDomain.SDDomainCode)
               ' A domain that appears as no link's child has no parent, so it becomes a root
               ' node.
               If links.Length = 0 Then 'DomainTop
                   ctr += 1
                   Dim NewNode As TreeNode = AddNode(tvDomains.Nodes, ctr, ACSkiDomain)
                   If Not NewNode Is Nothing Then
                       Dim Item As New GBasic.GColItem
                       ' Items are keyed "D" plus the counter, for example "D4". The same string
                       ' without the prefix is the collection key.
                       Item.Init(NewNode, "D" + CStr(ctr))
                       DomainsCollection.Add(Item, CStr(ctr))
                       ' SkiDomainsCollection receives every node, nested ones included.
                       ' DomainsCollection holds only the roots, which are walked next.
                       SkiDomainsCollection.Add(Item, CStr(ctr))
                       Item = Nothing

                   End If
               End If
           Next
           Dim SubDomainsFound As Boolean
           With DomainsCollection
               ' All roots are created first, and only then are their subtrees loaded. The ctr
               ' values given to nested nodes therefore start after the last root.
               For Each TopDomainItem As GBasic.GColItem In DomainsCollection
                   Dim CTVN As TreeNode = TopDomainItem.Info

                   Dim Domain As GSDControl.GACSkiDomain = CTVN.Tag
                   ' Mid strips the leading "D" from the item key, so "D4" yields 4.
                   Dim LoopMainIndex As Integer = CShort(Mid(TopDomainItem.Key, 2))
                   ' ctr is passed by reference as MainIndex, so nested nodes keep incrementing
                   ' the same counter.
                   SubDomainsFound = LoadSubDomains(Domain.SDDomainCode, tvDomains, CTVN, SkiDomainsCollection, LoopMainIndex, ctr)
                   ' Stops loading further subtrees as soon as one reports a flagged link.
                   If SubDomainsFound Then Exit For
               Next
           End With
           tvDomains.ExpandAll()

           LoadDomains = Not SubDomainsFound

       End Function

       ''' <summary>
       ''' Builds the node caption as "label (code/company" with an optional OCC suffix and a
       ''' closing parenthesis. Example: label Alpha, code 12, company 3 gives "Alpha (12/3)".
       ''' </summary>
       Private Function AddNode(ByRef Nodes As TreeNodeCollection, ByVal Key As Integer, ByVal ACSkiDomain As GSDControl.GACSkiDomain) As TreeNode
           Dim Libelle As String
           Dim CTVN As TreeNode
           Libelle = ACSkiDomain.SDLabel & " (" & ACSkiDomain.SDDomainCode & "/" & ACSkiDomain.SDCompanyID
           ' The OCC suffix appears only when OCC is enabled and both the usage domain and the
           ' region are present, since both values go into it.
           If GGSDC.UseOcc Then
               If ACSkiDomain.RegionId IsNot Nothing Then
                   If ACSkiDomain.UsageDomain IsNot Nothing Then
                       Libelle = Libelle & " - OCC " & ACSkiDomain.UsageDomain.Value & "/" & ACSkiDomain.RegionId.Value
                   End If
               End If
           End If
           Libelle = Libelle & ")"
           CTVN = Nodes.Add(Libelle)
           If Not CTVN Is Nothing Then
               ' The domain object is stored in Tag so later passes can read its code back from
               ' the node.
               CTVN.Tag = ACSkiDomain
               ' Domains with company ID 0 are drawn in gray and all others in black.
               If ACSkiDomain.SDCompanyID = 0 Then CTVN.ForeColor = Color.Gray Else CTVN.ForeColor = Color.Black
           End If
           AddNode = CTVN

       End Function

       ''' <summary>
       ''' Adds every child of SDDomainCode under ParentNode, then recurses into each new child.
       ''' This fills the tree level by level within each branch. Returns True as soon as
       ''' CheckDomainsLink returns True for any link, at this level or deeper.
       ''' </summary>
       Private Function LoadSubDomains(ByVal SDDomainCode As Short, ByVal TV As TreeView, ByVal ParentNode As TreeNode, ByRef MainCol As Collection, ByRef Idx As Short, ByRef MainIndex As Short) As Boolean
           Dim ACSkiDomain As GSDControl.GACSkiDomain
           Dim CTVN As TreeNode
           Dim LoopCol As New Collection
           Dim Item As GBasic.GColItem
           Dim LoopIdx As Short
           Dim SubDomainsFound As Boolean

           SubDomainsFound = False

           For Each DomainLink As GSDControl.GACSkiDomainLinks In GSDControl.GACSkiDomainLinks.GetAllDomainLinksByParent(SDDomainCode)
               ACSkiDomain = New GSDControl.GACSkiDomain
               ' Links whose child domain cannot be found are skipped silently, with no node
               ' added.
               If ACSkiDomain.Find(DomainLink.SDDomainCodeChild) Then
                   ' A True result from CheckDomainsLink for this child/parent pair stops the
                   ' whole load instead of adding the node.
                   If Not GSDControl.GACSkiDomain.CheckDomainsLink(DomainLink.SDDomainCodeChild, DomainLink.SDDomainCodeParent) Then
                       ' MainIndex is by reference, so the increment is shared with the caller and
                       ' sibling branches, which keeps keys unique in MainCol.
                       MainIndex += 1
                       CTVN = AddNode(ParentNode.Nodes, MainIndex, ACSkiDomain)
                       If Not CTVN Is Nothing Then
                           Item = New GBasic.GColItem
                           Item.Init(CTVN, "D" & CStr(MainIndex))
                           ' LoopCol holds only this level's new nodes, which drive the recursion
                           ' below. MainCol accumulates every node in the tree.
                           LoopCol.Add(Item, CStr(MainIndex))
                           MainCol.Add(Item, CStr(MainIndex))
                           Item = Nothing
                       End If
                   Else
                       SubDomainsFound = True
                       Exit For
                   End If
               End If
           Next DomainLink

           ' On a flagged link, no children of this level are descended into.
           If SubDomainsFound = True Then LoadSubDomains = True : Exit Function

           With LoopCol
               For Each Item In LoopCol
                   CTVN = Item.Info
                   ACSkiDomain = CTVN.Tag
                   ' Mid drops the "D" prefix to recover the numeric index.
                   LoopIdx = CShort(Mid(Item.Key, 2))
                   SubDomainsFound = LoadSubDomains(ACSkiDomain.SDDomainCode, TV, CTVN, MainCol, LoopIdx, MainIndex)
                   If SubDomainsFound = True Then Exit For
               Next
           End With

           LoadSubDomains = SubDomainsFound

       End Function
       '*** 20150329
       Private Sub cmdHS2ServerDirectory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHS2ServerDirectory.Click

           Dim strPath As String

           ' An empty result is treated as cancel, and the existing directory text is left
           ' unchanged.
           strPath = GGUI.ShowFolders(MMessage.FindMessage(24, 39), Nothing)
           If strPath <> "" Then txtHS2ServerDirectory.Text = strPath

       End Sub

       Private Sub frmConfig_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

           ' Errors from UpdateContext or Focus are ignored so that the cursor is always reset
           ' below.
           On Error Resume Next
           Cursor = System.Windows.Forms.Cursors.WaitCursor

           UpdateContext()
           cmdOK.Focus()

           Cursor = System.Windows.Forms.Cursors.Default

       End Sub
	
	''' <summary>
	''' Order matters here. Every control is filled first, then the modified flags are reset, and
	''' bFormLoaded is set last, so only edits made after this handler count as changes.
	''' </summary>
	Private Sub frmConfig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		MyForm.Frm = Me
		MyForm.CenterScreen()
		LoadMessage()			
           '*** 20100915
           GTDBGrid.SetFlatStyle(TDBGBarCodes)
           ' When no company record exists, only the company code is set on MyACSkiCompany, and
           ' the other fields keep their defaults.
           bExistACSkiCompany = MyACSkiCompany.Find(UI.Company.Code)
           If bExistACSkiCompany = False Then
               'The company does not exist : Set default values
               MyACSkiCompany.GCompanyCode.Value = UI.Company.Code.Value 'Company Code
           End If
           '*** END 20100915

           'BARCODE CONTROL
           InitListBarCode()
           ' InitListBarCode runs first because it prepares TDBGBarCodes before the rows are
           ' bound.
           LoadListBarCode()

           'Write mode displaying
           gcmbPhotoControl.SetItemList(GData.GMoreInfo.MakeItemList(UI.Company, True, GData.GDeclaration.EMoreInfoType.MoreInfoPhoto))

           'MoreInfoPhotoControl
           gcmbPhotoControl.SelectItemByCodeAndSuffix(MyACSkiCompany.MoreInfoPhotoControl_Code.Value, MyACSkiCompany.MoreInfoPhotoControl_CompanyCode.Value)

           chkBarCodeControl.Checked = GGSDC.CommonConfig.UseBarCode
           chkReadOnlyCoder.Checked = GGSDC.CommonConfig.ReadOnlyModeForCoder
           ' Each checkbox mirrors one bit of HandshakeFlags, tested with a bitwise And. A nonzero
           ' result means the bit is set.
           chkReverseUidISO14443A.Checked = (CInt(GGSDC.CommonConfig.HandshakeFlags) And CInt(GSDControl.GGlobal.EHandshakeFlags.REVERSE_UID_ISO14443A)) <> 0
           chkCompatibilityChipIdISO14443.Checked = (CInt(GGSDC.CommonConfig.HandshakeFlags) And CInt(GSDControl.GGlobal.EHandshakeFlags.COMPATIBILITY_CHIP_ID_ISO14443)) <> 0

           GEComboSecureMode.Language = GB.Language
           GEComboSecureMode.DatabaseName = UI.MDataBaseName
           GEComboSecureMode.Domain = CType(GData.GDeclaration.ELCDDomains.LCDSecureModes, String)
           ' The secure mode enum is shown through its integer value as text.
           GEComboSecureMode.BoundText = CType(GGSDC.CommonConfig.SecureMode, Int32).ToString
           chkReturnList.CheckState = CType(IIf(UI.ReturnList, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked), System.Windows.Forms.CheckState)
           If Trim(UI.PictureName) <> "" Then
               Try
                   ' An exception raised while assigning the stored picture name is swallowed, and
                   ' the logo field is then left as it was.
                   mskLogo.Text = UI.PictureName
               Catch ex As Exception
               End Try
           End If
           'XX+
           bAllowConfigHS2 = UI.Cashier.Allow("SHS2ConfigUpdate") And bControlSDHS2Activated
           ' Each section needs both the cashier permission and the matching activation flag.
           bAllowConfigSki = UI.Cashier.Allow("SCDCompanyUpd") And bControlSDSkiActivated
           chkOpenBitmapsV3.Checked = GSDControl.GCConfig.OpenBitmapsV3
           chkQRCodePF4.Checked = GSDControl.GCConfig.QRCodePF4

           If bAllowConfigSki Then
               txtWebServer.Text = MyACSkiCompany.WebServerName.Value
               cmbDAZServer.Text = MyACSkiCompany.DAZServer.Value
               cmbDAZDatabase.Text = MyACSkiCompany.DAZDatabase.Value
               ' The blocking DAZ selector appears only in STATION mode. In any other mode its
               ' combo and label are hidden.
               If GGlobal.UI.CurrentMode = GGlobal.EACSO.STATION Then
                   bShowBlockingDaz = True
                   LoadComboBlockingDAZ()
                   If DAZNamesItems IsNot Nothing Then
                       Dim idx As Integer
                       ' The stored BlockingDAZ is matched by its text form. A negative index
                       ' means no match, and then nothing is selected.
                       idx = DAZNamesItems.SearchItem(GGSDC.CommonConfig.BlockingDAZ.ToString, String.Empty)
                       If idx >= 0 Then
                           cmbBlockingDAZ.SelectedItem = DAZNamesItems.Item(idx)
                       End If
                   End If
               Else
                   cmbBlockingDAZ.Visible = False
                   lblBlockingDAZ.Visible = False
               End If
               'Visible false si pas "admin", en effet, un utilisateur non admin peut mettre un espace, 
               'puis la validation de cet espace lance le test du chemin réseaux et donc le test du mot de passe !
               txtDAZPassword.Text = GGSDC.CommonConfig.SqlPassword

               If GGlobal.UI.Cashier.IsAdmin = True Then
                   cmbDAZDatabase.Enabled = True
               Else
                   lblDAZPassword.Visible = False
                   txtDAZPassword.Visible = False
                   'On force la creation des tables sur SD350 pour les autres cashier, car l agent a choisi ce nom
                   'de BD loc pour retenir les cavectss des porteurs cotes agents HS
                   cmbDAZDatabase.Enabled = False
                   ' For non-admin cashiers the database combo is locked, and an empty stored name
                   ' is replaced by the fixed default shown here.
                   If MyACSkiCompany.DAZDatabase.Value = "" Then
                       cmbDAZDatabase.Text = "SD350"
                   End If
               End If 'If IsAdmin=True
               'XX-
               '*** 20150309
               updApplId.Value = GGSDC.CommonConfig.SD370ApplicationId
               If GGSDC.UseOcc Then
                   With GGSDC.CommonConfig
                       ' A stored region of 0 leaves the control's own value in place.
                       If .RegionId <> 0 Then
                           updOccRegion.Value = .RegionId
                       End If
                       ' The season value is applied only when it falls inside the control's
                       ' Minimum..Maximum range.
                       If .OccSeasonUnique >= updOccSeasonUnique.Minimum And .OccSeasonUnique <= updOccSeasonUnique.Maximum Then
                           updOccSeasonUnique.Value = .OccSeasonUnique
                       End If
                       If .OccSeasonAuto Then
                           optOccSeasonUniqueAuto.Checked = True
                       Else
                           optOccSeasonUniqueManual.Checked = True
                       End If
                   End With 'GGSDC.CommonConfig
               Else
                   'OCC not used : Hide OCC settings frame on the form
                   fraOccSettings.Visible = False
               End If
               'Load domains from available SD-Ski pools
               If Not LoadDomains() Then
                   ' LoadDomains returns False when a domain link check flagged a link. The
                   ' handler then shows GGSDC.Error and closes the form.
                   GErrorMessage.Display(GGSDC.Error, True, "", "", Nothing)
                   Me.Close()
               End If
               ' The default domain is applied only when the company record already existed.
               If bExistACSkiCompany Then
                   ' The default domain is set only when the company already has Torvozo; a new
                   ' company keeps only its code.
                   SetDefaultDomain()
               End If
           Else
               ' Without ski permission the whole ski tab is removed rather than just disabled.
               SSTab1.TabPages.Remove(TabPageSki)
           End If 'If bAllowConfigSki    
           If bAllowConfigHS2 Then
               ' When ReadConfig fails, the else branch fills in fixed defaults: application 30,
               ' issuer 1, receiver 1, non-SOAP transport and a day change of 00:00.
               If UI.HS2.ReadConfig(UI.Company.Code) Then
                   txtHS2CompanyID.Text = CStr(UI.HS2.HS2CompanyID)
                   txtHS2ApplicationID.Text = CStr(UI.HS2.HS2ApplicationID)
                   txtHS2IssuerID.Text = CStr(UI.HS2.HS2IssuerID)
                   txtHS2ReceiverID.Text = CStr(UI.HS2.HS2ReceiverID)
                   txtHS2ServerDirectory.Text = UI.HS2.HS2Directory.Value
                   txtHS2ServerName.Text = UI.HS2.HS2ServerName.Value
                   '2.4.1.0 20040617
                   txtHS2ServerPort.Text = CStr(UI.HS2.HS2ServerPort)
                   ' Only the SOAP transmit type selects the first destination option, and every
                   ' other type selects the second.
                   If UI.HS2.HS2TransmitType = GHandShake.GGlobal.EACHS2TransmitType.EACHS2TransmitSOAP Then
                       _optHS2Dest_0.Checked = True
                   Else
                       _optHS2Dest_1.Checked = True
                   End If
                   ' The day-change time is shown as hours and minutes, for example 06:30.
                   mskDayChange.Text = VB6.Format(UI.HS2.DayChange, "hh:nn")
                   'XX+
               Else
                   txtHS2CompanyID.Text = ""
                   txtHS2ApplicationID.Text = "30"
                   txtHS2IssuerID.Text = "1"
                   txtHS2ReceiverID.Text = "1"
                   txtHS2ServerDirectory.Text = ""
                   txtHS2ServerName.Text = ""
                   txtHS2ServerPort.Text = ""
                   _optHS2Dest_0.Checked = False
                   _optHS2Dest_1.Checked = True
                   mskDayChange.Text = VB6.Format(#12:00:00 AM#, "hh:nn")
               End If
               'XX-
           Else
               ' Without handshake permission its tab is removed.
               SSTab1.TabPages.Remove(TabPageHS2)
           End If 'If bAllowConfigHS2
           ' With neither permission, the barcode position and photo control panels are hidden,
           ' and only the serial-number panel is shown instead.
           If bAllowConfigSki = False And bAllowConfigHS2 = False Then
               panelBarcodePosition.Visible = False
               panelMoreInfoPhotoControl.Visible = False
           End If
           chkQRCodePF4.Visible = bAllowConfigHS2
           panelReadSerialNumberOnly.Visible = (bAllowConfigSki = False) And (bAllowConfigHS2 = False)
           panelSecureMode.Visible = bAllowConfigSki
           ' Only admins can change the secure mode.
           GEComboSecureMode.GEnabled = UI.Cashier.IsAdmin

		Cursor = System.Windows.Forms.Cursors.Default
		' Runs after the controls are filled. The ValueChanged handlers fired by updApplId or
		' updOccRegion during load may already have set SkiConfigModified, so the resets below
		' clear that.
		UpdateContext()
		Modify = False
		SkiConfigModified = False
		HS2ConfigModified = False
		Cal = False
		DAZConnectionChanged_TestNeeded = False
		SSTab1.SelectedIndex = 0
           bFormLoaded = True

       End Sub
	
	''' <summary>
	''' Any exception from closing the secure mode combo's connection is swallowed so that closing
	''' the form is never blocked.
	''' </summary>
	Private Sub frmConfig_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			GEComboSecureMode.GConnectClose()
		Catch 
		End Try
	End Sub
#End Region
	
	''' <summary>
	''' Counts the barcode rows first so the store can be sized before any rows are read. It then
	''' copies each record into one row of eight columns.
	''' </summary>
	Private Sub LoadListBarCode()
		Dim BarCode As New GSDControl.GACSkiBarCode
		
		Dim SQLQuery As String
		Dim RdoBarCode As GBasic.GMDBResultSet = Nothing
		Dim Nb As Integer
		Dim i As Integer
		Dim Result As Boolean = True

           SQLQuery = "SELECT COUNT(*) AS Nbr"
           SQLQuery = SQLQuery & " FROM ACSkiBarCode"
           Result = GGSDC.ExecuteQueryWithResult(SQLQuery, RdoBarCode, Nb)
		' When the count query fails, NbBarCode becomes 0 and the store is sized from that.
		If Result Then
			NbBarCode = CType(RdoBarCode.rdoColumns("Nbr").Value, Short)
		Else
			NbBarCode = 0
		End If
		' The row count comes from the COUNT query. Rows then go in by cursor order, in columns 0
		' to 7: printer type, paper source, X position, Y position, X size, Y size, writing
		' direction and style.
		X.Redim(0, NbBarCode - 1, 0, 7)

           i = 0
           ' Rows are read in the order FindFirstBarCode and FindNextBarCode return them, and i
           ' gives each record its row.
           Result = GGSDC.FindFirstBarCode(BarCode)
           While Result
               X.Value(i, 0) = CInt(BarCode.GPrinterType)
               X.Value(i, 1) = BarCode.GPaperSource
               X.Value(i, 2) = BarCode.GXPos
               X.Value(i, 3) = BarCode.GYPos
               X.Value(i, 4) = BarCode.GXDim
               X.Value(i, 5) = BarCode.GYDim
               X.Value(i, 6) = CInt(BarCode.GWritingDirection)
               X.Value(i, 7) = CInt(BarCode.GStyle)
               i = i + 1
               Result = GGSDC.FindNextBarCode(BarCode)
           End While
           ' The count result set is closed here, after the loop, and only when the query actually
           ' returned one.
           If RdoBarCode IsNot Nothing Then
               RdoBarCode.Close()
		End If

           X.BindToGrid(TDBGBarCodes)
           TDBGBarCodes.RowHeight = 0
       End Sub


       ''' <summary>
       ''' Fills column 0's value list with each printer type code as text, labelled by name, plus
       ''' an all-printers entry. With Translate on, the grid shows the label for a stored code.
       ''' </summary>
       Private Sub LoadComboPrinter()
           Dim P As GDevice.GPrinterType

           For Each P In GDevice.GPrinterType.GetAllPrinterTypes(True)
               Dim vi As C1.Win.C1TrueDBGrid.ValueItem = New C1.Win.C1TrueDBGrid.ValueItem
               vi.Value = (CType(P.Code, Integer)).ToString
               vi.DisplayValue = P.Label
               TDBGBarCodes.Columns(0).ValueItems.Values.Add(vi)
           Next
           Dim VIAny As C1.Win.C1TrueDBGrid.ValueItem = New C1.Win.C1TrueDBGrid.ValueItem(GDevice.GPrinterType.PrinterAll, GDevice.GPrinterType.PrinterAllPrintersLabel)
           TDBGBarCodes.Columns(0).ValueItems.Values.Add(VIAny)
           TDBGBarCodes.Columns(0).ValueItems.Translate = True
       End Sub

       Public Sub LoadComboPaperSource()
           Dim P As GDevice.PrinterSource
           ' Only paper sources are listed for column 1, and the all-sources entry is added after
           ' them.
           For Each P In GDevice.PrinterSource.GetAll(True)
               If P.IsPaper Then
                   Dim vi As New C1.Win.C1TrueDBGrid.ValueItem(CInt(P.Value).ToString(), P.ToString())
                   TDBGBarCodes.Columns(1).ValueItems.Values.Add(vi)
               End If
           Next P
           Dim VIAny As C1.Win.C1TrueDBGrid.ValueItem = New C1.Win.C1TrueDBGrid.ValueItem(CStr(CInt(GDevice.PrinterSource.SourceAllSources.Value)), GDevice.PrinterSource.SourceAllSources.ToString)
           TDBGBarCodes.Columns(1).ValueItems.Values.Add(VIAny)
           TDBGBarCodes.Columns(1).ValueItems.Translate = True
       End Sub

	Private Sub gcmbPhotoControl_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles gcmbPhotoControl.Change
		' Changes fired while the form is still loading are ignored.
		If bFormLoaded = True Then Modify = True
	End Sub

       Private Sub updApplId_ValueChanged(sender As System.Object, e As System.EventArgs) Handles updApplId.ValueChanged
           ' Refreshes the context and marks the ski settings as changed, but only after load.
           If bFormLoaded = True Then
               UpdateContext()
               SkiConfigModified = True
           End If
       End Sub

       Private Sub updOccRegion_ValueChanged(sender As System.Object, e As System.EventArgs) Handles updOccRegion.ValueChanged
           ' This handler has no bFormLoaded check. The flag it sets during load is cleared at the
           ' end of the load handler.
           SkiConfigModified = True
       End Sub

       Private Sub mskLogo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskLogo.TextChanged
           If bFormLoaded = True Then
               Modify = True
               UpdateContext()
           End If
       End Sub

       Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
           If bFormLoaded = True Then
               UpdateContext()
           End If
       End Sub

       Private Sub TDBGBarCodes_AfterColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGBarCodes.AfterColUpdate
           Modify = True
       End Sub

       ''' <summary>
       ''' Handles a new printer choice in column 0. The paper source in column 1 falls back to
       ''' PaperAll when the printer is "all", is unknown, or does not offer the current source.
       ''' </summary>
       Private Sub TDBGBarCodes_ComboSelect(ByVal sender As Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGBarCodes.ComboSelect
           ' The grid bookmark is used as the row index into the barcode store.
           Dim row As Short = TDBGBarCodes.Bookmark
           If eventArgs.ColIndex = 0 Then
               Dim t As GDevice.GDeclaration.EPrinterType = CType(TDBGBarCodes.Columns(eventArgs.ColIndex).Value, GDevice.GDeclaration.EPrinterType)
               X.Value(row, 0) = CInt(t)
               If t = GDevice.GDeclaration.EPrinterType.PrinterAll Then
                   X.Value(row, 1) = CInt(GDevice.GDeclaration.EPaperSource.PaperAll)
               Else
                   Dim P As GDevice.GPrinterType = GDevice.GPrinterType.GetKnownPrinterType(t)
                   If P Is Nothing Then
                       X.Value(row, 1) = CInt(GDevice.GDeclaration.EPaperSource.PaperAll)
                   Else
                       ' IndexOf returns -1 when the printer's source list lacks the row's current
                       ' source. Example: a printer with sources A and B, where the row holds C,
                       ' is reset to PaperAll.
                       If Array.IndexOf(P.PrinterSources, GDevice.PrinterSource.GetKnownPrinterSource(CType(X.Value(row, 1), GDevice.GDeclaration.EPaperSource))) < 0 Then
                           X.Value(row, 1) = CInt(GDevice.GDeclaration.EPaperSource.PaperAll)
                       End If
                   End If
               End If
               Modify = True
               ' Refresh makes the grid redisplay the values written to the store.
               TDBGBarCodes.Refresh()
           End If

       End Sub

       ''' <summary>
       ''' Validates columns 2 to 5. Positions must be 0 or more, and sizes must be 1 or more. An
       ''' empty cell is accepted, and a value that will not convert to Short jumps to LigneErr
       ''' through On Error.
       ''' </summary>
       Private Sub TDBGBarCodes_BeforeColUpdate(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles TDBGBarCodes.BeforeColUpdate
           ' This local X hides the field of the same name, which is why the restore below uses
           ' Me.X.
           Dim X As Short
           On Error GoTo LigneErr
           If eventArgs.ColIndex = 2 Or eventArgs.ColIndex = 3 Or eventArgs.ColIndex = 4 Or eventArgs.ColIndex = 5 Then
               ' An empty entry returns before conversion, so it is not checked.
               If TDBGBarCodes.Columns(eventArgs.ColIndex).Value = "" Then Return
               X = CType(TDBGBarCodes.Columns(eventArgs.ColIndex).Value, Short)
           End If
           If eventArgs.ColIndex = 2 Then
               If TDBGBarCodes.Columns(eventArgs.ColIndex).Value < 0 Then GoTo LigneErr
           End If
           If eventArgs.ColIndex = 3 Then
               If TDBGBarCodes.Columns(eventArgs.ColIndex).Value < 0 Then GoTo LigneErr
           End If
           If eventArgs.ColIndex = 4 Then
               ' Columns 4 and 5 reject 0 as well as negatives. Example: entering 0 in column 4
               ' restores the previous value.
               If TDBGBarCodes.Columns(eventArgs.ColIndex).Value < 1 Then GoTo LigneErr
           End If
           If eventArgs.ColIndex = 5 Then
               If TDBGBarCodes.Columns(eventArgs.ColIndex).Value < 1 Then GoTo LigneErr
           End If
           Return
' The old value is written back to both the grid cell and the matching store cell so the two stay
' in step.
LigneErr:
           X = CShort(TDBGBarCodes.Bookmark)
           TDBGBarCodes.Columns(eventArgs.ColIndex).Value = eventArgs.OldValue
           Me.X.Value(X, eventArgs.ColIndex) = eventArgs.OldValue
       End Sub

       ''' <summary>
       ''' Opens a paper-source picker for column 1, and only once a printer has been chosen for the
       ''' row.
       ''' </summary>
       Private Sub TDBGBarCodes_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGBarCodes.ButtonClick
           If eventArgs.ColIndex <> 1 Then Return
           If TDBGBarCodes.Columns(0).Text = "" Then Return
           Dim row As Integer = TDBGBarCodes.Bookmark
           Dim P As GDevice.GPrinterType = GDevice.GPrinterType.GetKnownPrinterType(CType(X.Value(row, 0), GDevice.GDeclaration.EPrinterType))
           ' Printer types that GetKnownPrinterType does not return, including the "all" entry,
           ' give no picker.
           If P Is Nothing Then Return
           Dim SelectedPS As GDevice.PrinterSource = GDevice.PrinterSource.GetKnownPrinterSource(CType(X.Value(row, 1), GDevice.GDeclaration.EPaperSource))
           Dim Params As New GUI.AskItemsParams
           With Params
               Dim PaperSources() As GDevice.PrinterSource = P.GetAllPrinterSourcesForMediaKind(GDevice.MediaKind.Paper)
               ' The array bound is the source count, which gives Length+1 slots. Slot 0 holds the
               ' all-sources entry and the printer's paper sources are copied from index 1.
               Dim AllSources(PaperSources.Length) As GDevice.PrinterSource
               AllSources(0) = GDevice.PrinterSource.SourceAllSources
               PaperSources.CopyTo(AllSources, 1)
               .List = AllSources
               ' When the current source is unknown the first item is preselected. Otherwise the
               ' current source is.
               If SelectedPS Is Nothing Then
                   .SelectFirstItem = True
               Else
                   .DefaultSelectedItems = New GDevice.PrinterSource() {SelectedPS}
               End If
               .FormTitle = MMessage.FindMessage(24, 52)
               .SelectionMode = Windows.Forms.SelectionMode.One
               .SortList = True
               .Icon = Me.Icon
           End With
           Dim Answers() As Object = GU.AskItems(Params)
           ' A cancelled or empty selection leaves the row unchanged.
           If Answers Is Nothing OrElse Answers.Length = 0 Then Return
           X.Value(row, 1) = CInt(CType(Answers(0), GDevice.PrinterSource).Value)
           Modify = True
           TDBGBarCodes.Refresh()
       End Sub
   End Class

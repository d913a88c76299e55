Option Strict Off
Option Explicit On

Friend Class frmNewACSkiValidity
	Inherits System.Windows.Forms.Form
	
	Public VSDInternalRef As Integer 'dépend de la classe sauf Create
	Public VSDDomainCode As Short
	
	Private MyForm As New GUI.GForm 'Gestion des formulaires MDI
	
	''' <summary>
	''' These values are message indexes within message group 7.
	''' </summary>
	Private Enum ELabel 'Correspondance entre les Labels et les messages stockés dans la DB
		ETitle = 0
		ELFraID = 1
		ELlblDomain = 2
		ELlblLawControl = 3
	End Enum
	
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	
	Private ReadOnly Property SelectedDomain() As GSDControl.GACSkiDomain
		Get
			Return cboDomain.SelectedItem
		End Get
	End Property
	
	Private ReadOnly Property SelectedLawControl() As GSDControl.GDeclaration.ELawControl
		Get
			If cboLawControl.SelectedItem Is Nothing Then
				' No selection yields law code 0.
				Return GSDControl.GDeclaration.ELawControl.ELCNone
			Else
				Return CType(cboLawControl.SelectedItem, GBasic.GMessage).Code
			End If
		End Get
	End Property
	
	Private Sub LoadMessage()
		'Charge dans la langue courante les messages et Labels de la form
		
		Me.Text = GGlobal.MMessage.FindMessage(7, ELabel.ETitle)
		
		'Charge dans la langue courante les messages des différents Labels
		
		fraId.Text = GGlobal.MMessage.FindMessage(7, ELabel.ELFraID)
		lblDomain.Text = GGlobal.MMessage.FindMessage(7, ELabel.ELlblDomain)
		lblLawControl.Text = GGlobal.MMessage.FindMessage(7, ELabel.ELlblLawControl)
		cmdOK.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.GcstGFrmOK)
		cmdCancel.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.GcstGFrmCancel)
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' ----------------------------------------------------
		' Enregistre l'objet dans la DB
		' En retour enregistre VSDInternalRef
		'
		' Traitement transactionnel
		' ----------------------------------------------------
		
		Dim VValidity As New GSDControl.GACSkiValidity
		Dim VInternalRef As Integer
		Dim EError As GSDControl.GDeclaration.EControlError
		Dim VRet As Boolean = True
		
		Me.Cursor = Cursors.WaitCursor
		
		'Recherche de la dernière référence interne existante dans ACSKITab pour ajouter +1 à la valeur trouvée
		VRet = GGSD370.FindLastSDInternalRef(SelectedDomain().SDDomainCode, GSDControl.GDeclaration.ESDCode.GcstSDCodeACSki, VInternalRef)
		
		'Déclaration -------------------------------------------------------------------------
		If VRet Then
			' The new reference is the last one found for this domain plus one, so a last
			' reference of 41 gives 42.
			VValidity.SDInternalRef = VInternalRef + 1
			VValidity.SDDomainCode = SelectedDomain.SDDomainCode
			VValidity.SDLawControl = SelectedLawControl
			VValidity.SDTempo = GSDControl.GDeclaration.ESDTempo.GcstSDTempoPerm
			
			'Ouvre une transaction sur GSDC, GSD135, TSD375 et ACSKITAB
			GGSDC.BeginTransaction()
			' Both transactions are opened here and ended with the same VRet, so the two stores
			' get one shared outcome.
			GGSD370.BeginTransaction()
			
			' Ajout de la validity
			VRet = VValidity.AddNew(False)
			If VRet Then
				'Ajoute la validité dans la BDD
				VRet = GGSD370.AddNewValidity(VValidity, False)
				' ECCDBAdd covers both a failed database insert and a failed reference lookup;
				' ECCNotAdd means AddNew itself failed.
				If Not VRet Then EError = GSDControl.GDeclaration.EControlError.ECCDBAdd
			Else
				EError = GSDControl.GDeclaration.EControlError.ECCNotAdd
			End If
			
			'Ferme la transaction
			GGSDC.EndTransaction(VRet)
			GGSD370.EndTransaction(VRet)
			
		Else
			'erreur lecture Tsd375 dans le passé GSDC
			EError = GSDControl.GDeclaration.EControlError.ECCDBAdd
		End If
		
		'---------------------------------------------------------------------------------------
		If VRet Then
			' EError is only set to an error value on paths where VRet is False, so success
			' always reaches ECCOk.
			EError = GSDControl.GDeclaration.EControlError.ECCOk
		End If
		
		Me.Cursor = Cursors.Default
		
		Select Case EError
			Case GSDControl.GDeclaration.EControlError.ECCOk
				'Pas d'erreur: on libére dans VValidity
				'-----------------------------------------------------
				'Passage de la référence de l'être de dialogue à la forme courante
				VSDInternalRef = VValidity.SDInternalRef
				
				' Affiche la feuille
				'-----------------------------------------------------
				With New mdiACSkiValidity
					.Create = True
					.VSDInternalRef = VValidity.SDInternalRef
					.Show()
				End With
				
				Me.DialogResult = System.Windows.Forms.DialogResult.OK
				Me.Close()
				
			' On any error the dialog stays open, so the user can retry or cancel.
			Case GSDControl.GDeclaration.EControlError.ECCNotAdd, GSDControl.GDeclaration.EControlError.ECCDBAdd
				GUI.GErrorMessage.Display(GGSDC.Error, False, "", "", Nothing)
		End Select
		
	End Sub
	
	Private Sub UpdateContext()
		'Vérifie si l'utilisateur possède tous les droits nécessaires
		
		Dim VOK As Boolean
		
		VOK = True
		
		'Vérifie si domaine sélectionné
		
		If cboDomain.SelectedIndex < 0 Then
			VOK = False
		End If
		
		' OK needs both a selected domain and connect mode, so SelectedDomain is never Nothing
		' when cmdOK_Click runs.
		cmdOK.Enabled = VOK And (GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect)
	End Sub
	
	Private Sub UpdateComboLawControl()
		Dim VEData As GSDControl.GACSkiDomain
		Dim VUseUsageDomain As Boolean
		Dim VPrevIndex As Integer
		
		VEData = SelectedDomain()
		' The law list is narrowed to the usage domain only when occupation is on and the domain
		' has a usage domain in the configured region.
		VUseUsageDomain = GGSDC.UseOcc AndAlso (VEData IsNot Nothing) AndAlso VEData.RegionId.HasValue AndAlso VEData.RegionId.Value = GGSDC.CommonConfig.RegionId AndAlso VEData.UsageDomain.HasValue
		VPrevIndex = cboLawControl.SelectedIndex
		
		cboLawControl.Items.Clear()
		'Modif gestion des lois
		'Control
		cboLawControl.Items.AddRange(GGlobal.GetAllLawControls(VUseUsageDomain))
		
		' Keeps the previous law choice when that index still exists after reloading; otherwise
		' the first law is selected.
		If VPrevIndex >= 0 And VPrevIndex < cboLawControl.Items.Count Then
			cboLawControl.SelectedIndex = VPrevIndex
		Else
			cboLawControl.SelectedIndex = 0
		End If
		
	End Sub
	
	Private Sub frmNewACSkiValidity_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'Charge la lang courante
		LoadMessage()
		
		'Chargement des domaines
		cboDomain.Items.AddRange(GSDControl.GACSkiDomain.GetAllDomains())
		
		Dim VEData As GSDControl.GACSkiDomain = GSDControl.GACSkiDomain.GetDomainByCode(VSDDomainCode)
		' Selecting the domain raises SelectedIndexChanged, which fills the law list; if the code
		' matches no domain, that list stays empty.
		If VEData IsNot Nothing Then
			cboDomain.SelectedItem = VEData
		End If
		
		'Vérifie si l'utilisateur possède tous les droits nécessaires
		UpdateContext()
		
	End Sub
	
	Private Sub cboDomain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDomain.SelectedIndexChanged
		UpdateComboLawControl()
		
		'Vérifie si l'utilisateur possède tous les droits nécessaires
		UpdateContext()
	End Sub
End Class

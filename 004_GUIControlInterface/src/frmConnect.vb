' Login dialog that checks a company, cashier code and password, then applies access rules for the
' active access-control type before the caller may go on. Load fills and centres the form,
' translates its captions and lists the companies. OK records the chosen company and cashier in
' GGlobal.UI, connects, runs the per-type permission checks and optional initialisation, and
' closes only on success. Closing turns the shared mContinue flag into the dialog result: OK, or
' Cancel with GGlobal.UI cleared.
Partial Friend Class frmConnect
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Values are message numbers looked up with FindMessage in MyDomain, so they must match the
	''' stored message entries.
	''' </summary>
	Private Enum ELabel
		ELlblPassword = 3
		ELlblUserCode = 4
		ELlblCompanyCode = 5
		ELFraUser = 6
		ETitleNoConnected = 7
		questionGoDeconnectedMode = 8
	End Enum
	
	''' <summary>
	''' Set only by a successful OK. The Closed handler reads it to choose between OK and Cancel.
	''' </summary>
	Private mContinue As Boolean
	Private MyForm As New GUI.GForm
	Private Shared MyDomain As GDeclaration.EUIControlDomain = GDeclaration.EUIControlDomain.EUICDConnect
	'=========================================================================
	' Methode    : cmdCancel_click
	' Description: Fermeture de la fenêtre
	' Paramètres : aucun
	' Retour     : aucun
	'=========================================================================
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		Me.Close()
		
	End Sub
	
	'=========================================================================
	' Methode    : cmdOK_Click
	' Description: Connexion de l'utilisateur
	' Paramètres : aucun
	' Retour     : aucun
	'=========================================================================
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		
		'===================================
		Dim sPassword As New GBasic.GBString
		Dim mPointOfSale As New GData.GCashDesk
		
		Dim bValue As Boolean
		
		bValue = True
		
		' The code from the combo is stored first because FindCompany reads it to fill the rest of
		' GGlobal.UI.Company.
		GGlobal.UI.Company.Code.Value = GComboExp.GetSelectedCode()
		
		GGlobal.UI.Cashier.Code.Value = Trim(mskUserCode.Text)
		
		sPassword.Value = Trim(mskPassword.Text)
		
		bValue = GD.FindCompany(GGlobal.UI.Company.Code, GGlobal.UI.Company)
		
		' Connect runs only when the company was found, so a failed lookup never tries a login.
		If bValue Then bValue = GD.Connect(GGlobal.UI.Company.Code, GGlobal.UI.Cashier.Code, sPassword, True, GGlobal.UI.Cashier, mPointOfSale)
		
		If bValue Then
			
			Select Case GSDControl.GAccessControl.CurrentAccessControlType
				
				Case GSDControl.GAccessControl.AccessControlTypeEnum.SHS2
					GGlobal.bControlSDHS2Activated = True
					bValue = GGlobal.UI.Cashier.Allow("SHS2Control")
					' A missing permission jumps past ReadConfig with bValue False, which leads to
					' the error message below.
					If Not bValue Then GoTo Fin
					GGlobal.UI.HS2.ReadConfig(GGlobal.UI.Company.Code)
				Case GSDControl.GAccessControl.AccessControlTypeEnum.SDSKI
					GGlobal.bControlSDSkiActivated = True
					bValue = GGlobal.UI.Cashier.Allow("SControlData")
					' The external check runs only in connected mode and only if the cashier holds
					' the right. On a refusal the form closes at once with mContinue still False,
					' so the result is Cancel.
					If bValue And GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect Then
						If CheckDAZConnection() = False Then
							Me.Close()
							Exit Sub
						End If
					End If
				Case GSDControl.GAccessControl.AccessControlTypeEnum.SDTA
					bValue = GGlobal.UI.Cashier.Allow("SDTAControl")
				Case Else
			End Select
			
		End If
Fin: 
		
		If bValue Then
			
			If GGlobal.UI.Cashier.Allow("SIEI") Then
				
				' The result of Init replaces bValue, so a failed initialisation shows the error
				' and keeps the dialog open like a failed login.
				bValue = GDta.GGDta.Init()
				
			End If
			
		End If
		
		If Not bValue Then
			
			' The form stays open so the user can correct the entries and try again.
			GUI.GErrorMessage.Display(GGSDC.Error, True, "", "", Nothing)
			
		Else
			
			mContinue = True
			
			If (GGlobal.UI.Company.WithDongle.Value = True) And (Not GGlobal.UI.Cashier.IsAdmin()) Then
				' A False result from the dongle check still closes the form, but mContinue is
				' False, so the caller gets Cancel.
				mContinue = GB.Dongle.CheckDongleMsgBox(CShort(GGlobal.UI.Company.Code.Value), False, 0)
			End If
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			Me.Close()
			
		End If
		
	End Sub
	
	''' <summary>
	''' Returns True when the initialisation and ActuSki both succeed, or when the user agrees to
	''' switch to no-connect mode. It returns False if the user refuses that switch or if ActuSki
	''' fails.
	''' </summary>
	Private Function CheckDAZConnection() As Boolean
		
		If Not GGSD370.InitSD370(GGlobal.UI.Company.Code.Value) Then
			
			Select Case GUI.GMessageBox.Question(GGlobal.MMessage.FindMessage(MyDomain, ELabel.questionGoDeconnectedMode) & vbCrLf & vbCrLf & GB.Error.message.Message, GGlobal.MMessage.FindMessage(MyDomain, ELabel.ETitleNoConnected), MsgBoxStyle.DefaultButton2)
				
				Case MsgBoxResult.Yes
					
					' Answering Yes changes the global mode, so later code runs without the
					' connection.
					GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMNoConnect
					CheckDAZConnection = True
					
				Case Else
					
					CheckDAZConnection = False
					
			End Select
			
		Else
			
			If Not GGlobal.UI.ActuSki() Then
				
				GUI.GErrorMessage.Display(GGSDC.Error, True, "", "", Nothing)
				
				CheckDAZConnection = False
				
			Else
				
				CheckDAZConnection = True
				
			End If
			
		End If
		
	End Function
	
	'=========================================================================
	' Methode    : frmConnect_Activate
	' Description: Activation de la fenêtre
	' Paramètres : aucun
	' Retour     : aucun
	'=========================================================================
	Private Sub frmConnect_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		
		' Focus goes to the company list until one is picked, otherwise straight to the user code.
		If GComboExp.SelectedIndex < 0 Then
			GComboExp.Focus()
		Else
			mskUserCode.Focus()
		End If
		
	End Sub
	
	Private Sub frmConnect_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		MyForm.Frm = Me
		MyForm.CenterScreen()
		mContinue = False
		Me.Text = GGPL.GetApplicationTitle(GPLApplication.ApplicationEnum.eControlData)
		Me.Icon = GGPL.GetApplicationIcon(GPLApplication.ApplicationEnum.eControlData)
		
		'Chargement des messages
		LoadMessage()
		
		GComboExp.SetItemList(GData.GCompany.MakeItemList())
		' With only one company, it is preselected and the list is disabled, so focus starts on
		' the user code.
		If GD.NumberOfCompany = 1 Then
			GComboExp.SelectedIndex = 0
			GComboExp.GEnabled = False
		End If
	End Sub
	
	Private Sub frmConnect_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		
		If mContinue Then
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Else
			' Any close without a successful login discards the session state built up in
			' GGlobal.UI.
			GGlobal.UI = Nothing
			Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		End If
		
		MyForm = Nothing
	End Sub
	
	'=========================================================================
	' Methode    : LoadMessage
	' Description: Chargement des messages ( étiquettes , titres du menu ,...)
	' Paramètres : aucun
	' Retour     : aucun
	'=========================================================================
	Private Sub LoadMessage()
		
		lblPassword.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblPassword)
		lblUserCode.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblUserCode)
		lblCompanyCode.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblCompanyCode)
		fraUser.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELFraUser)
		
		cmdOK.Text = GU.Translator.GetGlobalMessage((GUI.GDeclaration.EGGUIDglobalMessages.eOK))
		cmdCancel.Text = GU.Translator.GetGlobalMessage((GUI.GDeclaration.EGGUIDglobalMessages.eCancel))
		
	End Sub
End Class

Option Strict Off
Option Explicit On

Friend Class frmConfig
	Inherits System.Windows.Forms.Form
	'Identifiant de la fenêtre
	Private Const MyDomain As GDeclaration.EUIDeviceDomain = GDeclaration.EUIDeviceDomain.EUIDDConfig
	'Objet MFC de gestion de la fenêtre
	Dim MyForm As New GUI.GForm
	''' <summary>
	''' Values are message indices looked up with group 8 in LoadMessage; changing them changes
	''' which text is shown.
	''' </summary>
	Private Enum ELabel
		ETitle = 0
		Echkreturnlist = 3
		Elbllogo = 4
		Edt = 6
		EPicture = 8
	End Enum
	'Public Variables
	'**********************************************
	'** IF change was made on the config screen ***
	'**********************************************
	Public Modify As Boolean
	'*****************************************************
	'** IF the cancel button needs to be clicked ***
	'*****************************************************
	Public Cal As Boolean
	'Private Variables
	'**********************************************
	'** To find the date return by the database ***
	'**********************************************
	Private dt As String
    Private bComponentsLoaded As Boolean

    Private Sub chkReturnList_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReturnList.CheckStateChanged
        ' Ignored until Load has started, so setting the state while the form is built does not
        ' count as a change.
        If bComponentsLoaded Then : Modify = True : End If
    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        'Si CMDCANCEL est pressé alors la fenêtre disparait
        Cal = True
        Me.Close()
        'Dans cette méthode il ne se produit aucune action autre que la fermeture de la fenêtre

    End Sub
    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32(), "GUIDevice_Configuration.htm")
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        'Déclaration des Variables locales
        Dim dtStart As New GBasic.GBDate
        Dim dtEnd As New GBasic.GBDate
        Dim strPicture As New GBasic.GBString

        Dim bHandled As Boolean = True
        ' Without changes bHandled stays True and the dialog simply closes.
        If Modify Then
            GGlobal.MDIMainWindow.Cursor = Cursors.WaitCursor
            ' The picture is written first; the ReturnList write is skipped once a write fails,
            ' and the form state is then left unchanged.
            bHandled = GGlobal.Config.WriteString("Parameters", "Picture", Me.mskLogo.Text)
            If Me.chkReturnList.CheckState = System.Windows.Forms.CheckState.Checked Then
                If bHandled Then : bHandled = GGlobal.Config.WriteString("Parameters", "ReturnList", 1) : End If
            Else
                If bHandled Then : bHandled = GGlobal.Config.WriteString("Parameters", "ReturnList", 0) : End If
            End If
            If bHandled Then
                ' The running settings are updated only after every write succeeded.
                GGlobal.UI.ReturnList = (Me.chkReturnList.CheckState = System.Windows.Forms.CheckState.Checked)
                GGlobal.UI.PictureName = Trim(Me.mskLogo.Text)
                ' The main window background is changed here only for cashiers who are not admin.
                If Not GGlobal.UI.Cashier.IsAdmin() Then
                    Dim oldImage As System.Drawing.Image = GGlobal.MDIMainWindow.BackgroundImage
                    If GGlobal.UI.PictureName <> "" Then
                        Try
                            ' A missing or unreadable picture file clears the background instead
                            ' of raising an error.
                            Using img As System.Drawing.Image = System.Drawing.Image.FromFile(GGlobal.UI.PictureName)
                                GGlobal.MDIMainWindow.BackgroundImage = New System.Drawing.Bitmap(img)
                            End Using
                        Catch
                            GGlobal.MDIMainWindow.BackgroundImage = Nothing
                        End Try
                    Else
                        GGlobal.MDIMainWindow.BackgroundImage = Nothing
                    End If
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                End If
            End If
        End If
        ' Runs even when nothing was saved, so the wait cursor set above is always restored.
        GGlobal.MDIMainWindow.Cursor = Cursors.Default
        If bHandled Then
            Me.Close()
        Else
            ' On a failed write the dialog stays open with the changes still marked.
            GUI.GErrorMessage.Display(GDataGDGlobal_definst.GD.Error, True, "", "", Nothing)
        End If
    End Sub
    Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click
        '***********************************
        '** Search Logo and picture files ***
        '***********************************
        GUI.GGUI.PicBrowser(Me.mskLogo.Text)
    End Sub
    Private Sub frmConfig_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' Errors from setting the focus are ignored so activation never fails.
        On Error Resume Next
        Me.chkReturnList.Focus()
    End Sub
    Private Sub frmConfig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Set before the controls are filled below, so those assignments raise the change handlers
        ' and mark Modify; the reset of Modify after LoadMessage clears that, so it must stay
        ' after them.
        bComponentsLoaded = True
        'Génération du pointeur
        Me.Cursor = Cursors.WaitCursor
        'Chargement de la fenêtre
        MyForm.Frm = Me
        MyForm.CenterScreen()
        'Affichage
        If GGlobal.UI.ReturnList Then
            Me.chkReturnList.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            Me.chkReturnList.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        Me.mskLogo.Text = GGlobal.UI.PictureName
        '************************************
        '** Load Message according to their ID ***
        '************************************
        LoadMessage()
        '******************************************
        '** The Flag of modification is initialiased ***
        '******************************************
        Modify = False
        Cal = False
        'Fin du chargement
        Me.Cursor = Cursors.Default
        'Contrôle du contexte
        UpdateContext()
    End Sub
    ''' <summary>
    ''' Asks only after Cancel (or Escape, through CancelButton) with changes pending and the update
    ''' right; closing after OK, or without that right, never asks.
    ''' </summary>
    Private Sub frmConfig_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        '******************************************************************
        '** IF change was made on the config screen AND save not done ***
        '******************************************************************
        If Modify And Cal And GGlobal.UI.Cashier.Allow("SGDConfigurationUpd") Then
            If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.MsgBoxQuestion) = MsgBoxResult.No Then
                e.Cancel = True
                ' Answering No keeps the dialog open and clears Cal, so a later close from the
                ' title bar is not asked again unless Cancel is pressed once more.
                Cal = False
            End If
        End If
    End Sub


    Private Sub LoadMessage()
        'Version 07/06/05
        '***********************************
        '** initialisation des messages ****
        '***********************************
        'Titre de la fenêtre
        'IDS_CONFIG_TITLE	="Configuration"
        Me.Text = GGlobal.MMessage.FindMessage(8, ELabel.ETitle)
        'Label Cancel
        'IDST_CANCEL,"&Cancel"
        Me.cmdCancel.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUICancel)
        'Label Ok
        'IDST_OK,"&Ok"
        Me.cmdOK.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIOk)
        'The text of the button cmdSearch
        'IDS_BROWSE,"Browse ..."
        Me.cmdSearch.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIBrowse) & " ..."
        'IDS_LOGO, "*.log"
        Me.lblLogo.Text = GGlobal.MMessage.FindMessage(8, ELabel.Elbllogo)
        'IDS_RETURN_LIST, "Display returned list"
        Me.chkReturnList.Text = GGlobal.MMessage.FindMessage(8, ELabel.Echkreturnlist)
        'IDS_DATE_FORMAT,"DD/MM/YY"
        dt = GGlobal.MMessage.FindMessage(8, ELabel.Edt)
        'Label Help
        'IDST_HELP,"&hELP"
        Me.cmdHelp.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIHelp)
    End Sub

    Private Sub UpdateContext()
        'Version 07/06/05
        'Cette procédure réalise la gestion des droits.

        'Aucune action en cas de consultation.
        'En cas de création ou d'accès total,
        'le bouton [OK] doit être autorisé.
        If GGlobal.UI.Cashier.Allow("SGDConfigurationUpd") Then
            ' The same right also decides whether closing after Cancel asks for confirmation.
            Me.cmdOK.Enabled = True
        Else
            'Sinon (accès partiel),
            'le bouton [OK] est désactivé.
            Me.cmdOK.Enabled = False
        End If
    End Sub


    Private Sub mskLogo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskLogo.TextChanged
        If bComponentsLoaded Then : Modify = True : End If
    End Sub
End Class

' A Windows Forms dialog for editing the access-control connection settings held in a GCConfig,
' which it gets from the current GAccessControlDTA. The settings are short name, user name,
' password, point-of-sale name, working client, encoding mode and server root. On load it fills
' the captions and the mode combo, copies the stored configuration into the controls, then
' validates them. Most edits set bModified and call UpdateContext, which enables OK only while the
' required fields are non-blank. OK and the online check both save through UpdateConfig and clear
' bModified on success. Closing with unsaved edits asks the user to confirm.
Imports GACDTA.GAccessControlDTA
Imports GACDTA.GCConfig

Public Class frmACDTAConfig

    Private Const SC_URL = "/sc/v10/services/"
    Private Const CONF_URL = "/mgmt/v10/services/"

    Private Const INVENTORY_PORT As String = "DTAInventoryServiceInterfacePort"
    Private Const PERMISSION_PORT As String = "DTAPermissionServiceInterfacePort"
    Private Const CONTACT_PORT As String = "DTAContactServiceInterfacePort"
    Private Const SALE_PORT As String = "DTASalesServiceInterfacePort"
    Private Const CONFIG_PORT As String = "DTAConfigurationServicePort"

    ''' <summary>
    ''' Settings object filled in Load and written back by UpdateConfig; both work on this same
    ''' instance.
    ''' </summary>
    Dim Config As GACDTA.GCConfig
    ''' <summary>
    ''' Set by the change handlers and cleared after loading and after each successful save;
    ''' FormClosing reads it to decide whether to prompt.
    ''' </summary>
    Dim bModified As Boolean
    ''' <summary>
    ''' Mirrors the server root text box; it is assigned only in txtServerRoot_TextChanged.
    ''' </summary>
    Private serverRoot As String

#Region "Messages"
    ''' <summary>
    ''' Each value is a message number within group 47 that FindMsg resolves to caption text.
    ''' </summary>
    Private Enum ELabel As Integer
        Title = 1

        lblShortName = 2
        lblUserName = 3
        lblPassword = 4
        lblInventoryServiceURL = 5
        lblPermissionServiceURL = 6
        lblContactServiceURL = 7
        lblSalesServiceURL = 8

        fraLogin = 9
        fraURL = 10

        ServerOnline = 11
        ServerOffline = 12

        cmdCheckOnlineServer = 13

        lblDeskMode = 14
        lblReaderMode = 15
        lblReaderPrintedMode = 16

        fraMode = 17
        GGlobal = 18

        lblPointOfSaleName = 19

        lblTabSaleChannel = 20
        lblTabNotification = 21

        lblShortNameConf = 22
        lblUserNameConf = 23
        lblPasswordConf = 24

        lblConfigurationServiceURL = 25

        fraServer = 26
        lblServerRoot = 27
        chkSameLogin = 28
        chkSameServer = 29

        fraConfLogin = 30

        lblWorkingClientName = 31
    End Enum
    ''' <summary>
    ''' Looks up message num in message group 47, the group used for every caption on this form.
    ''' </summary>
    Private Shared Function FindMsg(ByVal num As ELabel) As String
        Return GGlobal.MMessage.FindMessage(47, num)
    End Function

#End Region

#Region "Validation"

    ''' <summary>
    ''' On a failed save it shows the generic error and keeps the form open. On success it clears
    ''' bModified before Close, so FormClosing does not ask for confirmation.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If Not UpdateConfig() Then
            GUI.GErrorMessage.Display(UpgradeSupport.GGSDC.Error, True, "", "", Nothing)
            Exit Sub
        End If
        bModified = False
        Me.Close()
    End Sub


    ''' <summary>
    ''' Copies the control values into the form's Config. The local variable is set to the same
    ''' object, so the field is updated too. Returns the result of Config.Update().
    ''' </summary>
    Private Function UpdateConfig() As Boolean
        Dim sel As GBasic.GItem
        Dim Config As GACDTA.GCConfig
        ' A mode must be selected; otherwise sel is Nothing and reading Code fails. Code holds the
        ' EncodingModeEnum value as an integer string.
        sel = cmbMode.SelectedItem
        Dim encodingMode As String
        encodingMode = sel.Code


        Config = Me.Config
        With Config
            .ShortName = txtShortName.Text
            .UserName = txtUserName.Text
            ' Trim strips the padding that Load adds. For example, a stored "abc" is shown as
            ' "abc" plus 22 spaces and is saved back as "abc".
            .Password = txtPassword.Text.Trim()
            .PointOfSaleName = txtPointOfSaleName.Text
            .WorkingClient = txtWorkingClientName.Text


            .BaseServiceURL = txtServerRoot.Text
            .EncodingMode = encodingMode
        End With
        Return Config.Update()

    End Function

    ''' <summary>
    ''' Order matters here: the combo must be filled before its SelectedIndex is set below. If the
    ''' current access control is not a GAccessControlDTA, the form closes at once.
    ''' </summary>
    Private Sub frmACDTAConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim AccessControlDTA As GACDTA.GAccessControlDTA


        Me.Icon = GGlobal.MDIMainWindow.Icon

        Call LoadMessage()
        Call LoadCombo()

        AccessControlDTA = TryCast(GSDControl.GAccessControl.CurrentAccessControl, GACDTA.GAccessControlDTA)

        If AccessControlDTA Is Nothing Then
            Me.Close()
            Exit Sub
        End If

        Config = AccessControlDTA.FindConfig()


        ' When no configuration is stored yet, a new one is created with UseOCC turned on.
        If Config Is Nothing Then
            Config = New GACDTA.GCConfig()
            Config.UseOCC = True
        End If


        txtShortName.Text = Config.ShortName
        txtUserName.Text = Config.UserName

        ' The password box always holds at least 25 characters. An empty password becomes 25
        ' spaces, which trims to blank, so UpdateContext keeps OK disabled until a password is
        ' typed.
        If String.IsNullOrEmpty(Config.Password) Then
            txtPassword.Text = New String(" ", 25)
        Else
            txtPassword.Text = Config.Password.PadRight(25, " ")
        End If

        txtPointOfSaleName.Text = Config.PointOfSaleName
        txtWorkingClientName.Text = Config.WorkingClient

        ' Maps EncodingMode to a combo position by subtracting one. For example, EncodingMode 1
        ' selects index 0, the first item LoadCombo added (desk mode).
        cmbMode.SelectedIndex = Config.EncodingMode - 1

        txtServerRoot.Text = Config.BaseServiceURL

        ' Filling the text boxes above fires their TextChanged handlers, which set bModified.
        ' Resetting it afterwards keeps a form that was only opened from prompting on close.
        Call UpdateContext()
        bModified = False

    End Sub

    ''' <summary>
    ''' Adds three items whose Code is the encoding-mode enum value as a string. The insertion order
    ''' fixes the index that Load derives from EncodingMode.
    ''' </summary>
    Private Sub LoadCombo()

        'Mode
        Dim item As GBasic.GItem


        item = New GBasic.GItem
        item.Code = CInt(GSDControl.GAccessControl.EncodingModeEnum.SingleArticle).ToString
        item.Label = FindMsg(ELabel.lblDeskMode)
        cmbMode.Items.Add(item)

        item = New GBasic.GItem
        item.Code = CInt(GSDControl.GAccessControl.EncodingModeEnum.MultipleArticleNoMDF).ToString
        item.Label = FindMsg(ELabel.lblReaderMode)
        cmbMode.Items.Add(item)

        item = New GBasic.GItem
        item.Code = CInt(GSDControl.GAccessControl.EncodingModeEnum.MultipleArticleMDF).ToString
        item.Label = FindMsg(ELabel.lblReaderPrintedMode)
        cmbMode.Items.Add(item)

    End Sub

    ''' <summary> Load global labels </summary>
    Private Sub LoadMessage()
        Dim Translator As GUI.GTranslator

        ' Main panel
        Me.Text = FindMsg(ELabel.Title)
        fraLogin.Text = FindMsg(ELabel.fraLogin)
        lblSaleChannelCode.Text = FindMsg(ELabel.lblShortName)
        lblUserName.Text = FindMsg(ELabel.lblUserName)
        lblPassword.Text = FindMsg(ELabel.lblPassword)
        lblPointOfSaleName.Text = FindMsg(ELabel.lblPointOfSaleName)
        lblWorkingClientName.Text = FindMsg(ELabel.lblWorkingClientName)
        TabSaleChannel.Text = FindMsg(ELabel.lblTabSaleChannel)

        ' OK and Cancel captions come from the shared global translator instead of message group
        ' 47.
        Translator = UpgradeSupport.GU.Translator

        cmdOK.Text = Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.Ok)
        cmdCancel.Text = Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.Cancel)
        Translator = Nothing

        cmdCheckOnlineServer.Text = FindMsg(ELabel.cmdCheckOnlineServer)

        fraMode.Text = FindMsg(ELabel.fraMode)
        fraServer.Text = FindMsg(ELabel.fraServer)
        LblServerRoot.Text = FindMsg(ELabel.lblServerRoot)

    End Sub
    Private Sub txtShortName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtShortName.TextChanged

        bModified = True
        Call UpdateContext()

    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged
        bModified = True
        Call UpdateContext()
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        bModified = True
        Call UpdateContext()
    End Sub

    Private Sub txtInventoryServiceURL_TextChanged(sender As Object, e As EventArgs)
        bModified = True
        Call UpdateContext()

    End Sub

    Private Sub txtPermissionServiceURL_TextChanged(sender As Object, e As EventArgs)
        bModified = True
        Call UpdateContext()

    End Sub

    Private Sub txtContactServiceURL_TextChanged(sender As Object, e As EventArgs)
        bModified = True
        Call UpdateContext()

    End Sub

    Private Sub txtSalesServiceURL_TextChanged(sender As Object, e As EventArgs)
        bModified = True
        Call UpdateContext()

    End Sub


#End Region


    ''' <summary>
    ''' The required fields are short name, user name, password and point-of-sale name, each checked
    ''' non-blank after trimming. And, unlike AndAlso, still calls IsFieldValid for every field even
    ''' after one fails, so each label is passed in on every run. Working client and server root are
    ''' not checked.
    ''' </summary>
    Private Sub UpdateContext()
        Dim bOk As Boolean

        bOk = True


        bOk = bOk And UpgradeSupport.GU.IsFieldValid(Trim(txtShortName.Text) <> "", lblSaleChannelCode)
        bOk = bOk And UpgradeSupport.GU.IsFieldValid(Trim(txtUserName.Text) <> "", lblUserName)
        bOk = bOk And UpgradeSupport.GU.IsFieldValid(Trim(txtPassword.Text) <> "", lblPassword)
        bOk = bOk And UpgradeSupport.GU.IsFieldValid(Trim(txtPointOfSaleName.Text) <> "", lblPointOfSaleName)

        cmdOK.Enabled = bOk
    End Sub

    ''' <summary>
    ''' When edits are unsaved, a Yes/No question is shown, and answering No cancels the close.
    ''' </summary>
    Private Sub frmACDTAConfig_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If bModified Then
            If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.QuestionYesNo) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Resets the data proxy and saves the current values before checking, so the check uses what
    ''' is on screen. The wait cursor is restored before each message box appears.
    ''' </summary>
    Private Sub cmdCheckOnlineServer_Click(sender As Object, e As EventArgs) Handles cmdCheckOnlineServer.Click

        Me.Cursor = Cursors.WaitCursor

        Dim AccessControlDTA As GACDTA.GAccessControlDTA


        AccessControlDTA = TryCast(GSDControl.GAccessControl.CurrentAccessControl, GACDTA.GAccessControlDTA)
        GACDTA.GDataProxy.Reset()


        ' If saving fails, the server is not contacted and the generic error is shown instead.
        If Not UpdateConfig() Then
            Me.Cursor = Cursors.Default
            GUI.GErrorMessage.Display(UpgradeSupport.GGSDC.Error, True, "", "", Nothing)
            Exit Sub
        End If

        ' The settings were just saved, so closing afterwards does not prompt.
        bModified = False

        ' An empty string is passed to the check, and the result's Value picks between the online
        ' and offline messages.
        If AccessControlDTA.CheckOnlineServer("").Value Then

            Me.Cursor = Cursors.Default
            MsgBox(FindMsg(ELabel.ServerOnline), MsgBoxStyle.Information, Me.Text)


        Else

            Me.Cursor = Cursors.Default
            MsgBox(FindMsg(ELabel.ServerOffline), MsgBoxStyle.Exclamation, Me.Text)


        End If

    End Sub

    ''' <summary>
    ''' Changing the mode counts as an edit and revalidates the form, although the mode itself is
    ''' not one of the validated fields.
    ''' </summary>
    Private Sub cmbMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMode.SelectedIndexChanged
        bModified = True
        Call UpdateContext()
    End Sub

    Private Sub txtOposLoginName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bModified = True
        Call UpdateContext()
    End Sub

    Private Sub txtPointOfSaleName_TextChanged(sender As Object, e As EventArgs)

        bModified = True
        Call UpdateContext()
    End Sub

    Private Sub txtShortNameConf_TextChanged(sender As Object, e As EventArgs)

        bModified = True
        Call UpdateContext()

    End Sub

    Private Sub txtUsernameConf_TextChanged(sender As Object, e As EventArgs)

        bModified = True
        Call UpdateContext()

    End Sub

    Private Sub txtPasswordConf_TextChanged(sender As Object, e As EventArgs)

        bModified = True
        Call UpdateContext()

    End Sub

    Private Sub txtConfigurationURL_TextChanged(sender As Object, e As EventArgs)

        bModified = True
        Call UpdateContext()

    End Sub

    ''' <summary>
    ''' Only records the text. Because it neither sets bModified nor revalidates, a change to the
    ''' server root alone does not trigger the close prompt.
    ''' </summary>
    Private Sub txtServerRoot_TextChanged(sender As Object, e As EventArgs) Handles txtServerRoot.TextChanged

        serverRoot = txtServerRoot.Text
    End Sub

    Private Sub txtShortNameConf_TextChanged_1(sender As Object, e As EventArgs)

        bModified = True
        Call UpdateContext()
    End Sub

    Private Sub txtUsernameConf_TextChanged_1(sender As Object, e As EventArgs)

        bModified = True
        Call UpdateContext()

    End Sub

    Private Sub txtPasswordConf_TextChanged_1(sender As Object, e As EventArgs)

        bModified = True
        Call UpdateContext()
    End Sub

    ''' <summary>
    ''' Point-of-sale name is a required field, so each change revalidates OK.
    ''' </summary>
    Private Sub txtPointOfSaleName_TextChanged_1(sender As Object, e As EventArgs) Handles txtPointOfSaleName.TextChanged

        bModified = True
        Call UpdateContext()
    End Sub

    ''' <summary>
    ''' Marks the form modified but does not revalidate, since working client is not a required
    ''' field.
    ''' </summary>
    Private Sub txtWorkingClientName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWorkingClientName.TextChanged
        bModified = True
    End Sub
End Class

' Edits or creates one ski customer type record and saves it through GGSDC and GGSD370. Load
' fetches the record by CTSDInternalRef and fills the fields; in create mode it instead proposes
' the next right code of the record's domain. Each edit sets Modify and reruns UpdateContext,
' which enables OK only for valid input with update permission. OK copies the fields back, rejects
' a right code already held by another record of the same domain, and runs both updates inside
' paired transactions. Closing may ask to discard edits, unregisters the form from
' MDIMainWindow.MDIs and can reopen a list dialog; callers set CTSDInternalRef and Create before
' the form is shown.
Imports System.ComponentModel
Imports System.Windows.Forms.CheckState
Imports GUI.GDeclaration

Partial Friend Class mdiACSkiCustomerType
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read on close: True reopens the link list, False the plain list, only when UI.ReturnList is
    ''' True and no other form of this kind is open.
    ''' </summary>
    Public Shared ReturnToLinkList As Boolean
    ''' <summary>
    ''' Internal reference of the record that Load looks up.
    ''' </summary>
    Public CTSDInternalRef As Integer
    ''' <summary>
    ''' True for a freshly created record: Load proposes a right code, Cancel deletes the record
    ''' while OK is still disabled, and Closing skips the discard prompt.
    ''' </summary>
    Public Create As Boolean
    Private ACSkiCustomerType As New GSDControl.GACSkiCustomerType
    ''' <summary>
    ''' Key of this form in MDIMainWindow.MDIs, removed again in Closing.
    ''' </summary>
    Private MDIKey As String
    ''' <summary>
    ''' Set by every edit and cleared at the end of Load; OK with no change closes without writing.
    ''' </summary>
    Private Modify As Boolean
    ''' <summary>
    ''' Set by Cancel so Closing asks before discarding edits; cleared when the user declines.
    ''' </summary>
    Private Cal As Boolean
    Private AllowUpd As Boolean
    Private BadRight, BadRightTitle As String

    ''' <summary>
    ''' Indices into message group 5; EmsgBadRight restarts at 10, so the last three entries are 11,
    ''' 12 and 13.
    ''' </summary>
    Private Enum ELabel
        ETitle = 0
        ELFraID
        ELlblNum
        ELlblDomain
        ELlblCode
        ELlblRightCode
        ELlblLabel
        EmsgBadRight = 10
        EmsgBadRightTitle
        ELchkReload
        lblOccUserType
    End Enum

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        MdiParent = MDIMainWindow
        MDIMainWindow.Show()
        Form_Initialize_Renamed()

    End Sub

    ''' <summary>
    ''' Every form caption and message is read from message group 5.
    ''' </summary>
    Private Shared Function FindMsg(ByVal num As ELabel) As String
        Return MMessage.FindMessage(5, num)
    End Function

    Private Sub chkReload_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkReload.CheckStateChanged

        ' A checked reload box hides the right code, because OK then stores -1 instead of a typed
        ' code.
        ShowRightCode(chkReload.CheckState = Unchecked)
        Modify = True

    End Sub

    Private Sub ShowRightCode(ByRef visible As Boolean)

        lblRightCode.Visible = visible
        mskSDRightCode.Visible = visible

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click

        Cal = True
        ' With OK still disabled a new record never received valid data, so cancelling creation
        ' deletes it rather than leaving it behind.
        If Not cmdOK.Enabled And Create Then
            ACSkiCustomerType.Delete(False)
        End If
        Close()

    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdHelp.Click

        MHelp.DisplayTopic(Handle.ToInt32, "GUIControlInterface_CustomerTypeList.htm")

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Click

        If Not Modify Then
            Close()
            Exit Sub
        End If

        MDIMainWindow.Cursor = Cursors.WaitCursor

        ACSkiCustomerType.SDCode.Value = mskSDCode.Text
        ACSkiCustomerType.SDLabel.Value = mskSDLabel.Text
        If chkReload.CheckState = Checked Then

            ' -1 is the reload marker that Load recognises to tick the box and hide the code.
            ACSkiCustomerType.SDRightCode = -1

        Else

            ACSkiCustomerType.SDRightCode = CInt(mskSDRightCode.Text)

            ' A second record probes the domain for this right code; finding the edited record
            ' itself, with the same SDInternalRef, is not a conflict.
            With New GSDControl.GACSkiCustomerType

                If .FindByRightCode(ACSkiCustomerType.SDDomainCode, ACSkiCustomerType.SDRightCode) _
                        AndAlso (.SDInternalRef <> ACSkiCustomerType.SDInternalRef) Then

                    MsgBox(BadRight, MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Exclamation, BadRightTitle)
                    MDIMainWindow.Cursor = Cursors.Default
                    ' The form stays open so the user can pick another code.
                    Exit Sub

                End If

            End With

        End If

        If GGSDC.UseOcc Then

            ACSkiCustomerType.UserType = updOccUserType.Value

        Else

            ACSkiCustomerType.UserType = Nothing

        End If

        ' Both transactions open before either update and end with the same result, so a failure
        ' of either update closes both with False; the second update runs only after the first
        ' succeeds.
        GGSDC.BeginTransaction()
        GGSD370.BeginTransaction()

        Dim result As Boolean = ACSkiCustomerType.Update(False)

        If result Then

            result = GGSD370.UpdateCustomerType(ACSkiCustomerType, False)

        End If

        GGSDC.EndTransaction(result)
        GGSD370.EndTransaction(result)

        MDIMainWindow.Cursor = Cursors.Default

        If Not result Then
            ' Only GGSDC's error is shown, and the form closes either way.
            GUI.GErrorMessage.Display(GGSDC.Error, True, "", "", Nothing)
        End If

        Close()

    End Sub

    Private Sub mdiACSkiCustomerType_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated

        ' A failure to set focus is ignored.
        On Error Resume Next

        mskSDCode.Focus()

    End Sub

    Private Sub Form_Initialize_Renamed()

        ' The key is the current counter as text, and the counter then advances; counter 7 gives
        ' key "7" and leaves 8 for the next form.
        MDIKey = Trim(Str(MDIMainWindow.MDIKey))

        MDIMainWindow.MDIs.Add(Me, MDIKey)
        MDIMainWindow.MDIKey = MDIMainWindow.MDIKey + 1

    End Sub

    Private Sub mdiACSkiCustomerType_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load

        Dim SDRightCode As Short

        MDIMainWindow.Cursor = Cursors.WaitCursor

        MDIMainWindow.CenterMDI(Me)

        AllowUpd = UI.Cashier.Allow("SCDACSkiCustomerTypeUpd")

        lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
        lblSDInternalRef.Visible = True
        lblSDDomain.BackColor = System.Drawing.SystemColors.Control
        lblSDDomain.Visible = True
        If Not GGSDC.UseOcc Then

            lblOccUserType.Visible = False
            updOccUserType.Visible = False

        End If

        If GGSDC.FindCustomerType(CTSDInternalRef, ACSkiCustomerType) Then

            lblSDInternalRef.Text = CStr(ACSkiCustomerType.SDInternalRef)
            Dim v_ACSkiDomain As New GSDControl.GACSkiDomain
            If v_ACSkiDomain.Find(ACSkiCustomerType.SDDomainCode) Then
                lblSDDomain.Text = v_ACSkiDomain.SDLabel
            End If
            If Create Then

                ' If the last right code of the domain is 4, the field proposes "5".
                If GGSD370.FindLastSDRightCode(ACSkiCustomerType.SDDomainCode, SDRightCode) Then

                    mskSDRightCode.Text = (SDRightCode + 1).ToString()

                End If

            Else

                mskSDCode.Text = ACSkiCustomerType.SDCode.Value
                If ACSkiCustomerType.SDRightCode = -1 Then

                    ShowRightCode(False)
                    chkReload.CheckState = Checked

                End If

                mskSDRightCode.Text = ACSkiCustomerType.SDRightCode.ToString()
                mskSDLabel.Text = ACSkiCustomerType.SDLabel.Value
                If GGSDC.UseOcc Then

                    updOccUserType.Value = ACSkiCustomerType.UserType

                End If

            End If

        End If

        LoadMessage()
        UpdateContext()
        picBoy.BackColor = System.Drawing.SystemColors.Control
        ' Filling the fields above fires their Change handlers, so Modify is reset here so that
        ' loaded values do not count as edits.
        Modify = False
        Cal = False

        MDIMainWindow.Cursor = Cursors.Default

    End Sub

    Private Sub LoadMessage()

        Text = FindMsg(ELabel.ETitle) & " " & ACSkiCustomerType.SDCode.Value
        fraId.Text = FindMsg(ELabel.ELFraID)
        lblNum.Text = FindMsg(ELabel.ELlblNum)
        lblDomain.Text = FindMsg(ELabel.ELlblDomain)
        lblCode.Text = FindMsg(ELabel.ELlblCode)
        lblRightCode.Text = FindMsg(ELabel.ELlblRightCode)
        chkReload.Text = FindMsg(ELabel.ELchkReload)
        lblLabel.Text = FindMsg(ELabel.ELlblLabel)
        lblOccUserType.Text = FindMsg(ELabel.lblOccUserType)
        cmdOK.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDMOK)
        cmdCancel.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDMCancel)
        cmdHelp.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDMHelp)
        BadRight = FindMsg(ELabel.EmsgBadRight)
        BadRightTitle = FindMsg(ELabel.EmsgBadRightTitle)

    End Sub

    Private Sub UpdateContext()

        Dim IsValid As Boolean
        Dim SDRightCode As Byte

        IsValid = True

        ' And does not short-circuit, so every field check runs even after an earlier one fails.
        IsValid = IsValid And GU.IsFieldValid(Trim(mskSDCode.Text) <> "", lblCode)
        IsValid = IsValid And GU.IsFieldValid(Trim(mskSDLabel.Text) <> "", lblLabel)
        If Not chkReload.Checked Then

            ' Only "1" to "255" pass: "0", "256" and non-numeric text fail the parse or the
            ' positive test.
            IsValid = IsValid And GU.IsFieldValid(Byte.TryParse(mskSDRightCode.Text, SDRightCode) AndAlso SDRightCode > 0, lblRightCode)

        End If

        ' OK needs update permission, valid fields and UI.CurrentMode equal to EUICMConnect
        ' together.
        cmdOK.Enabled = AllowUpd And IsValid And (UI.CurrentMode = EUIControlMode.EUICMConnect)

    End Sub

    Private Sub mskSDCode_Change(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mskSDCode.Change

        Modify = True
        UpdateContext()

    End Sub

    Private Sub mskSDLabel_Change(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mskSDLabel.Change

        Modify = True
        UpdateContext()

    End Sub

    Private Sub mskSDRightCode_Change(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mskSDRightCode.Change

        Modify = True
        UpdateContext()

    End Sub

    Private Sub mdiACSkiCustomerType_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing

        ' The prompt appears only after Cancel on an edited existing record; answering No keeps
        ' the form open and clears Cal so a later OK close does not ask again.
        If Modify And Cal And Not Create Then

            If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.EMessageBoxQuestion) = MsgBoxResult.No Then

                e.Cancel = True
                Cal = False
                Exit Sub

            End If

        End If

        MDIMainWindow.MDIs.Remove(MDIKey)
        ' The form no longer holds its record once it is closing.
        ACSkiCustomerType = Nothing

        If UI.ReturnList Then

            ' A list reopens only when no other customer type form remains open; this form is
            ' hidden first so the modal list is shown alone.
            If Not MDIMainWindow.IsOpen("mdiACSkiCustomerType") Then

                Me.Hide()

                If ReturnToLinkList Then

                    With New frmACSkiCustomerTypeLinkList

                        .ShowDialog()
                        .Dispose()

                    End With

                Else

                    With New frmACSkiCustomerTypeList

                        .ShowDialog()
                        .Dispose()

                    End With

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Rechecks validity on every toggle; the CheckStateChanged handler above deals with visibility
    ''' and Modify.
    ''' </summary>
    Private Sub chkReload_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkReload.CheckedChanged
        UpdateContext()
    End Sub
    ''' <summary>
    ''' Validity does not depend on the user type, so UpdateContext is not called here.
    ''' </summary>
    Private Sub updOccUserType_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles updOccUserType.ValueChanged
        Modify = True
    End Sub

End Class

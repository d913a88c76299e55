' Edits the payment terminal configuration: the automatic, wait and question flags, the chosen
' terminal plugin, its communication channel (serial port, IP host and port, or free text) and a
' grid that maps payment types to the terminal's payment modes. Load reads the stored GPT, fills
' the combos and grid value items, restores the channel through LoadComm and only then sets
' bComponentsLoaded, so most change handlers ignore events raised while loading. Edits set Modify
' and call UpdateContext, which enables controls and validates fields. OK builds a GPT with
' GetCurrentPT and saves it, and Closing asks before discarding unsaved edits. The test button
' builds the same GPT from the unsaved controls and runs a test payment on a worker thread while a
' waiting dialog lets the user cancel it.
Imports GUI.GDeclaration
Imports GDevice
Imports GBasic
Imports System.Text.RegularExpressions
Imports C1.Win.C1TrueDBGrid
Imports TorvoZo.ElectronicPayment

Friend Class frmPTDevice
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Grid data source: each GPTLink pairs a payment type code with a terminal mode short name.
	''' GetCurrentPT copies these links into the GPT that is saved or tested.
	''' </summary>
	Private _PTLinks As List(Of GPTLink)
    ''' <summary>
    ''' Payment types of the current company, loaded once in Load. They supply the grid's payment
    ''' type value items and the default type for new rows, and their count decides whether cmdAdd
    ''' is enabled.
    ''' </summary>
    Private _PaymentTypeList As GItemList

	''' <summary>
	''' Set by every edit and cleared at the end of Load and after saving. Closing reads it to
	''' decide whether to ask before closing.
	''' </summary>
	Private Modify As Boolean
    ' True : All components are loaded (no event can be sent before)
	Private bComponentsLoaded As Boolean

    'TestPayment
    Private _threadDoPayment As System.Threading.Thread
    ''' <summary>
    ''' Shared between the UI thread and the DoPayment worker. It is created and disposed in
    ''' cmdTestDebit_Click for each test.
    ''' </summary>
    Private _ptTest As PaymentTerminalTest
    ''' <summary>
    ''' Written by the worker thread in DoPayment and read on the UI thread once the wait loop has
    ''' ended.
    ''' </summary>
    Private _errorResult As Exception

#Region "Component Message"

    ''' <summary>
    ''' Amount debited by the test button. It is also shown, formatted in the main currency, in the
    ''' waiting dialog caption.
    ''' </summary>
    Const TEST_AMOUNT As Decimal = 1.2

    'Message Index in database
    Private Enum ELabel
        ''' <summary>
        ''' Each value is the index of a message looked up through FindMsg, so the order must match
        ''' the stored messages. Title is index 0 and each following member is one higher.
        ''' </summary>
        Title               '  = 0
        chkAutomatic
        lblType
        lblIPPort
        chkWait
        colPayment
        colCode
        chkQuestion
        optSerialComm
        optIPComm
        optOtherComm
        fraCommChannel
        cmdTestDebit
    End Enum

    'TdbGrid - Payment
    Private Enum PTCol
        ''' <summary>
        ''' Column indexes in tdbgPayment, bound in Load to the GPTLink properties G7Type and
        ''' PTMode.
        ''' </summary>
        PaymentType = 0
        PaymenTerminalMode = 1
    End Enum

    ''' <summary>
    ''' Returns the translated text for one label from the fixed message group this form uses,
    ''' indexed by the ELabel value.
    ''' </summary>
    Private Shared Function FindMsg(ByVal num As ELabel) As String
        FindMsg = GGlobal.MMessage.FindMessage(16, num)
    End Function

#End Region

    ''' <summary>
    ''' Value items are loaded before the grid is bound. The stored terminal is matched to a plugin
    ''' by Id. If PTCode is empty or no plugin matches, the first plugin is selected and its channel
    ''' gets default values.
    ''' </summary>
    Private Sub frmPTDevice_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        GUI.GTDBGrid.SetFlatStyle(tdbgPayment)

        LoadMessage()

        'Serial Port
        GGlobal.LoadSerialCom(cmbSerialPort)

        ' Picks the first port when none is selected, so that serial validation in UpdateContext
        ' passes for a new configuration.
        If cmbSerialPort.SelectedIndex < 0 AndAlso cmbSerialPort.Items.Count > 0 Then cmbSerialPort.SelectedIndex = 0

        'Load Fare and object lists
        _PaymentTypeList = GData.GPaymentType.MakeItemList(GGlobal.UI.Company, False)
        LoadValueItemsPaymentTypes()

        'Status Payable Terminal
        Dim lPT As GPT = GPT.FindPT()
        chkAutomatic.Checked = lPT.Automatic
        chkWait.Checked = lPT.wait
		chkQuestion.Checked = lPT.Question

        ' Initial state only. UpdateContext at the end of Load sets it again from chkWait alone,
        ' except for read-only users.
        chkQuestion.Enabled = chkAutomatic.Checked And chkWait.Checked

		'Load All Payable Terminal
		Dim paymentTerminals() As GPaymentTerminal = GPaymentTerminal.AllPlugins
		cmbPTType.Items.AddRange(paymentTerminals)

        'Select existing Payable Terminal
        _PTLinks = New List(Of GPTLink)
        If lPT.PTCode <> "" Then
            For Each pt In paymentTerminals
                If pt.Id = lPT.PTCode Then
                    cmbPTType.SelectedItem = pt
                    ' A new list, so adding or removing grid rows does not change lPT.PaymentLinks
                    ' before the form is saved.
                    _PTLinks = New List(Of GPTLink)(lPT.PaymentLinks)
                    LoadValueItemsPTModes()
                    ' Fills the channel controls from the stored Param string, after ResetComm has
                    ' applied the defaults for this terminal's modes.
                    LoadComm(pt.CommunicationChannelMode, lPT.Param)
                    Exit For
                End If
            Next
        End If

        ' Fallback when no stored terminal was selected: first plugin, its first-mode value items
        ' and default channel settings.
        If cmbPTType.SelectedIndex < 0 And cmbPTType.Items.Count > 0 Then
            cmbPTType.SelectedIndex = 0
            LoadValueItemsPTModes()
            ResetComm(GetSelectedPaymentTerminal.CommunicationChannelMode)
        End If

        'TDBGrid
        With tdbgPayment
            .Columns(PTCol.PaymentType).DataField = "G7Type"
            .Columns(PTCol.PaymenTerminalMode).DataField = "PTMode"
            .RowHeight = 0
        End With

        RefreshList()

        ' Set only now, so selection and check changes made during Load did not set Modify or call
        ' UpdateContext.
        bComponentsLoaded = True

        'READ-ONLY mode
        If GGlobal.ReadOnlyUser Then
            cmdAdd.Enabled = False
            cmdOK.Enabled = False
            cmdRemove.Enabled = False

            cmbPTType.Enabled = False
            cmbSerialPort.Enabled = False

            chkAutomatic.Enabled = False
            chkQuestion.Enabled = False
            chkWait.Enabled = False

            optSerialComm.Enabled = False
            optIPComm.Enabled = False
            optOtherComm.Enabled = False

            txtIPComm.Enabled = False
            lblIPPort.Enabled = False
            updIPPort.Enabled = False

            txtOtherComm.Enabled = False
        End If

		UpdateContext()

		' Needed because the option button handlers set Modify without checking bComponentsLoaded,
		' and ResetComm or LoadComm triggered them during Load.
		Modify = False
    End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        'Save Changes
		GPT.SavePT(GetCurrentPT)
		' Modify is cleared after both saves and before Close, so Closing does not ask about
		' discarding changes.
		GDeviceGDevGlobal_definst.GDev.Save()

		Modify = False

        'Exit
		Me.Close()

	End Sub

	Private Function GetCurrentPT() As GPT
		Dim pt As New GPT

		pt.Automatic = chkAutomatic.Checked

		pt.Param = ""

		If GetSelectedPaymentTerminal() IsNot Nothing Then
			pt.PTCode = CType(cmbPTType.SelectedItem, GPaymentTerminal).Id
			For Each pl In _PTLinks
				pt.AddPaymentLink(pl)
			Next

			If optSerialComm.Checked Then
				pt.Param = cmbSerialPort.Text
			ElseIf optIPComm.Checked Then
				pt.Param = txtIPComm.Text.Trim & ":" & updIPPort.Value.ToString
			Else
				pt.Param = txtOtherComm.Text.Trim
			End If
		Else
			pt.PTCode = ""
		End If

		pt.wait = chkWait.Checked

		pt.Question = chkQuestion.Checked

		GetCurrentPT = pt
    End Function

    Private Sub frmPTDevice_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Any answer other than Yes cancels the close. Read-only users are never asked.
        If Modify And Not GGlobal.ReadOnlyUser Then
            If GUI.GMessageBox.Display(ETypeMessageBox.ExitWithoutSave) <> MsgBoxResult.Yes Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub cmbPTType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPTType.SelectedIndexChanged
        ' Ignored during Load. Existing links keep their payment types, but their modes are reset
        ' to the new terminal's first mode, and the mode value items and channel defaults are
        ' reloaded.
        If bComponentsLoaded Then
            'Reset all configuration
            ResetPTLinks()
            LoadValueItemsPTModes()
            RefreshList()
            ResetComm(GetSelectedPaymentTerminal.CommunicationChannelMode)
            Modify = True
            UpdateContext()
        End If
    End Sub

    ''' <summary>
    ''' Disables and unchecks every channel control, then enables the option for each flag present
    ''' in mode. The default checked option is chosen in the order Serial, IP, Other. For example,
    ''' IP plus Other enables both, fills in the default IP values and checks IP only. Checking an
    ''' option runs its CheckedChanged handler, which enables the matching input fields through
    ''' EnableCommMode.
    ''' </summary>
    Private Sub ResetComm(ByVal mode As GPaymentTerminal.CommModeEnum)
        optSerialComm.Enabled = False
        optIPComm.Enabled = False
        optOtherComm.Enabled = False
        optSerialComm.Checked = False
        optIPComm.Checked = False
        optOtherComm.Checked = False

        txtIPComm.Enabled = False

        lblIPPort.Enabled = False
        updIPPort.Enabled = False


        cmbSerialPort.Enabled = False

        txtOtherComm.Enabled = False

        Dim bCheckedSet As Boolean = False
        If (mode And GPaymentTerminal.CommModeEnum.Serial) <> 0 Then
            optSerialComm.Enabled = True
            bCheckedSet = True
            optSerialComm.Checked = True
        End If

        If (mode And GPaymentTerminal.CommModeEnum.IP) <> 0 Then
            optIPComm.Enabled = True
            ' The IP defaults are written whenever IP is supported, even when Serial ends up
            ' checked.
            txtIPComm.Text = "127.0.0.1"
            updIPPort.Value = 8888
            If Not bCheckedSet Then
                bCheckedSet = True
                optIPComm.Checked = True
            End If
        End If

        If (mode And GPaymentTerminal.CommModeEnum.Other) <> 0 Then
            optOtherComm.Enabled = True
            If Not bCheckedSet Then
                optOtherComm.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Return the current paymentTerminal
    ''' </summary>
    Private Function GetSelectedPaymentTerminal() As GPaymentTerminal
        ' Returns Nothing when no item is selected in cmbPTType.
        GetSelectedPaymentTerminal = DirectCast(cmbPTType.SelectedItem, GPaymentTerminal)
    End Function

    ''' <summary>
    ''' Force to refresh the grid
    ''' </summary>
    Private Sub RefreshList()
        ' Rebinds the grid so it shows changes made to the plain list. When the list is empty, a
        ' placeholder link is bound first and then removed and rebound, so _PTLinks ends up
        ' unchanged and empty.
        If _PTLinks.Count > 0 Then
            tdbgPayment.SetDataBinding(_PTLinks, "", True)
        Else
            _PTLinks.Add(New GPTLink("", ""))
            tdbgPayment.SetDataBinding(_PTLinks, "", True)

            _PTLinks.RemoveAt(0)
            tdbgPayment.SetDataBinding(_PTLinks, "", True)
        End If
    End Sub

    Private Sub ResetPTLinks()
        For Each pl As GPTLink In _PTLinks
            ' Every link receives the first payment mode of the newly selected terminal, because
            ' modes of the previous terminal may not exist in the new one.
            pl.PTMode = GetSelectedPaymentTerminal.PaymentModes(0).ShortName
        Next
    End Sub

    ''' <summary>
    ''' Sets comboBox (ValueItem) regarding Payment Terminal selected
    ''' </summary>
    Private Sub LoadValueItemsPTModes()
        Dim pt As GPaymentTerminal = GetSelectedPaymentTerminal()
        ' Replaces the collection rather than adding to it, so modes of a previously selected
        ' terminal do not remain. ShortName is the stored value and LongName the displayed text.
        tdbgPayment.Columns(PTCol.PaymenTerminalMode).ValueItems.Values = New ValueItemCollection
        For Each m As PaymentSelector In pt.PaymentModes
            tdbgPayment.Columns(PTCol.PaymenTerminalMode).ValueItems.Values.Add(New ValueItem(m.ShortName, m.LongName))
        Next
    End Sub

    ''' <summary>
    ''' Load Payment Type (value items)
    ''' </summary>
    Private Sub LoadValueItemsPaymentTypes()
        For Each pt As GItem In _PaymentTypeList
            ' Code is stored in the link and Label is displayed. These items are added only once,
            ' in Load.
            tdbgPayment.Columns(PTCol.PaymentType).ValueItems.Values.Add(New ValueItem(pt.Code, pt.Label))
        Next
    End Sub

    Private Sub LoadComm(ByVal mode As GPaymentTerminal.CommModeEnum, ByVal commChannel As String)
        ResetComm(mode)

        If (mode And GPaymentTerminal.CommModeEnum.Serial) <> 0 AndAlso IsSerialComm(commChannel) Then
            optSerialComm.Checked = True
            cmbSerialPort.Text = commChannel
            Return
        ElseIf (mode And GPaymentTerminal.CommModeEnum.IP) <> 0 AndAlso IsIPComm(commChannel) Then
            optIPComm.Checked = True
            Dim commSplit() As String = commChannel.Split(":")
            If commSplit.Length = 2 Then
                txtIPComm.Text = commSplit(0)
                Integer.TryParse(commSplit(1), updIPPort.Value)
            End If
        ElseIf (mode And GPaymentTerminal.CommModeEnum.Other) <> 0 Then
            optOtherComm.Checked = True
            txtOtherComm.Text = commChannel
        End If
    End Sub

    Private Function IsSerialComm(ByVal commChannel As String) As Boolean
        ' The prefix test is case-sensitive: "COM1" matches, "com1" does not.
        Return commChannel.StartsWith("COM")
    End Function

    Private Function IsIPComm(ByVal commChannel As String) As Boolean
        ' "host:80" splits into two parts with a numeric port and returns True. "a:b:1" splits
        ' into three parts and returns False.
        Dim commSplit() As String = commChannel.Split(":")
        Dim iPort As Integer
        Return commSplit.Length = 2 AndAlso Integer.TryParse(commSplit(1), iPort)
    End Function

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        ' A new row gets the first payment type and the first mode of the selected terminal.
        ' UpdateContext enables cmdAdd only while _PaymentTypeList is not empty.
        _PTLinks.Add(New GPTLink(_PaymentTypeList(0).Code, GetSelectedPaymentTerminal.PaymentModes(0).ShortName))
        Modify = True
        RefreshList()
        UpdateContext()
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIDevice_PaymentTerminal.htm")
    End Sub

    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        If GUI.GMessageBox.Display(ETypeMessageBox.ConfirmDelete) = MsgBoxResult.Yes Then

            ' Grid row indexes equal list indexes because the grid is bound directly to _PTLinks.
            _PTLinks.RemoveAt(tdbgPayment.Row)
            Modify = True
            RefreshList()
            UpdateContext()
        End If
    End Sub

    Private Sub LoadMessage()
        ' Form-specific texts come from FindMsg, and shared button captions come from the global
        ' translator.
        Me.Text = FindMsg(ELabel.Title) 'PT Device

        cmdOK.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.Ok) 'OK
        cmdCancel.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.Cancel) 'Cancel

        lblAutomatic.Text = FindMsg(ELabel.chkAutomatic)
        lblType.Text = FindMsg(ELabel.lblType) 'Type:

        lblIPPort.Text = FindMsg(ELabel.lblIPPort)

        chkWait.Text = FindMsg(ELabel.chkWait) 'Wait

        cmdAdd.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.Add) 'Add
        cmdRemove.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.Delete) 'Delete

        tdbgPayment.Columns(PTCol.PaymentType).Caption = FindMsg(ELabel.colPayment)
        tdbgPayment.Columns(PTCol.PaymenTerminalMode).Caption = FindMsg(ELabel.colCode)

        cmdHelp.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.Help)
        chkQuestion.Text = FindMsg(ELabel.chkQuestion) 'Question

        optSerialComm.Text = FindMsg(ELabel.optSerialComm)
        optIPComm.Text = FindMsg(ELabel.optIPComm)
        optOtherComm.Text = FindMsg(ELabel.optOtherComm)
        fraCommChannel.Text = FindMsg(ELabel.fraCommChannel)

        cmdTestDebit.Text = FindMsg(ELabel.cmdTestDebit)

    End Sub

#Region "Test Valid Address"
    Function IsValidIPAddress(ByVal strIP As String) As Boolean
        Dim strConstraint As String

        strConstraint = "^(?:(?:25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\.){3}" & _
                        "(?:25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)$"

        Return MatchString(strIP, strConstraint)

    End Function

    Function MatchString(ByVal str As String, ByVal regexstr As String) As Boolean
        ' Surrounding spaces are ignored. The pattern is compiled again on every call.
        str = str.Trim()
        Return New Regex(regexstr).IsMatch(str)

    End Function
#End Region

#Region "Context Management"

    ''' <summary>
    ''' Sets the context according to business rules
    ''' </summary>
    Private Sub UpdateContext()
        ' Load has already disabled every input for read-only users, so returning keeps them
        ' disabled.
        If GGlobal.ReadOnlyUser Then Return

        Dim Automatic As Boolean = chkAutomatic.Checked
        fraAutomatic.Enabled = Automatic

        cmdAdd.Enabled = _PaymentTypeList.Count > 0

        chkQuestion.Enabled = chkWait.Checked
        ' Question cannot remain checked while Wait is off. Unchecking it raises its handler,
        ' which sets Modify once loading has finished.
        If Not chkQuestion.Enabled Then chkQuestion.Checked = False

        cmdRemove.Enabled = _PTLinks.Count > 0

        If Automatic Then
            Dim bOK As Boolean = True

            ' And, not AndAlso, so every check runs and each field is passed to IsFieldValid
            ' together with its control, even after an earlier check has failed.
            bOK = bOK And GUIGUIGlobal_definst.GU.IsFieldValid(Me.cmbPTType.SelectedIndex >= 0, Me.lblType)

            If Me.optIPComm.Checked Then
                bOK = bOK And GUIGUIGlobal_definst.GU.IsFieldValid(IsValidIPAddress(Me.txtIPComm.Text), Me.optIPComm)
            ElseIf Me.optSerialComm.Checked Then
                bOK = bOK And GUIGUIGlobal_definst.GU.IsFieldValid(Me.cmbSerialPort.SelectedIndex >= 0, Me.optSerialComm)
            ElseIf Me.optOtherComm.Checked Then
                bOK = bOK And GUIGUIGlobal_definst.GU.IsFieldValid(Me.txtOtherComm.Text.Trim.Length > 0, Me.optOtherComm)
            End If

            ' The test also requires a selected GPaymentTerminal, but unlike OK it does not
            ' require any payment links.
            cmdTestDebit.Enabled = bOK AndAlso TypeOf cmbPTType.SelectedItem Is GPaymentTerminal

            cmdOK.Enabled = bOK And _PTLinks.Count > 0
        Else
            ' Without Automatic, saving is always allowed and testing is not.
            cmdOK.Enabled = True
            cmdTestDebit.Enabled = False
        End If


    End Sub
#End Region

#Region "Change Events"

    Private Sub chkAutomatic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutomatic.CheckedChanged
        ' The same pattern applies to the change handlers below: ignore events raised during Load,
        ' otherwise mark the form modified and re-evaluate the controls.
        If bComponentsLoaded Then
            Modify = True
            UpdateContext()
        End If
    End Sub

    Private Sub chkWait_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWait.CheckedChanged
        If bComponentsLoaded Then
            Modify = True
            UpdateContext()
        End If
    End Sub

    Private Sub chkQuestion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQuestion.CheckedChanged
        ' No UpdateContext here, because Question does not affect any other control.
        If bComponentsLoaded Then
            Modify = True
        End If
    End Sub

    Private Sub cmbPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSerialPort.SelectedIndexChanged
        If bComponentsLoaded Then
            Modify = True
            UpdateContext()
        End If
    End Sub

	Private Sub txtOtherComm_TextChanged(sender As Object, e As EventArgs) Handles txtOtherComm.TextChanged
		If bComponentsLoaded Then
			Modify = True
			UpdateContext()
		End If
	End Sub


	Private Sub tdbgPayment_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles tdbgPayment.Change
		' Not gated by bComponentsLoaded. Load ends with Modify = False anyway.
		Modify = True
	End Sub


#End Region

    ''' <summary>
    ''' Runs on the worker thread. Exceptions are stored in _errorResult instead of propagating,
    ''' because an unhandled exception on a worker thread would end the process.
    ''' </summary>
    Private Sub DoPayment()
        _errorResult = Nothing
        Try
            _ptTest.TestPayment(TEST_AMOUNT)
        Catch ex As Exception
            _errorResult = ex
        End Try
    End Sub
    Private Sub WaitEndPayment()
        ' Polls every 250 ms until the worker ends. It is run by the AbortableTask waiting dialog.
        Do While _threadDoPayment.IsAlive
            System.Threading.Thread.Sleep(250)
        Loop
    End Sub

    Private Sub cmdTestDebit_Click(sender As Object, e As EventArgs) Handles cmdTestDebit.Click
        Dim pt As GDevice.GPT
        ' Tests the unsaved values currently in the form, not the stored configuration.
        pt = GetCurrentPT()

        Me.Cursor = Cursors.WaitCursor
        Try
            _ptTest = New PaymentTerminalTest(pt)
            _ptTest.Init()

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' The ?. covers the case where the constructor threw and _ptTest is still Nothing.
            MessageBox.Show($"Error Init Payment Terminal: {_ptTest?.LastError}" + vbNewLine + vbNewLine + "Also check PaymentTerminal.log" + vbNewLine + ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            _ptTest?.Dispose()
            _ptTest = Nothing
            Return
        End Try
        ' warming up
        Threading.Thread.Sleep(500)
        Me.Cursor = Cursors.Default

        ' show waiting until escape key or timeout on PT
        _threadDoPayment = New Threading.Thread(AddressOf DoPayment)
        _threadDoPayment.Start()

        Dim bAbort As Boolean = False
        ' First pass: the dialog shows the cancel prompt. If the user aborts, CancelPayment is
        ' requested and the dialog is shown again with the wait message. Aborting a second time
        ' aborts the worker thread.
        Do
            Dim w As New TorvoZo.Windows.Forms.AbortableTask()
            w.WaitingFormIcon = Me.Icon
            w.WaitingFormCaption = $"{cmdTestDebit.Text} {GDataGDGlobal_definst.GD.MainCurrency.FormatCurr(TEST_AMOUNT)}"

            If bAbort Then
                w.WaitingFormMessage = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.WaitMsg)
            Else
                w.WaitingFormMessage = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.CancelWait)
            End If

            ' False means WaitEndPayment returned because the payment thread finished.
            If Not w.DoAbortableWork(AddressOf WaitEndPayment, 0, False, True) Then Exit Do ' end payment
            If bAbort Then
                _threadDoPayment.Abort()
                Exit Do
            End If

            ' cancel payment if threadPayment is still alive
            bAbort = True
            _ptTest.CancelPayment()
        Loop

        _ptTest.Dispose()
        _ptTest = Nothing

        ' After any cancel no result is shown, even if the payment completed after CancelPayment.
        If Not bAbort Then
            If _errorResult IsNot Nothing Then
                MsgBox($"{cmdTestDebit.Text} : {_errorResult.Message}")
            Else
                MsgBox($"{cmdTestDebit.Text} : {GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.Ok)}")
            End If
        End If
    End Sub

    Private Sub optSerialComm_CheckedChanged(sender As Object, e As EventArgs) Handles optSerialComm.CheckedChanged
        ' Only the newly checked option acts. Unchecking the others raises their handlers, which
        ' do nothing because they test their own Checked state. These handlers are not gated by
        ' bComponentsLoaded.
        If Me.optSerialComm.Checked Then
            optIPComm.Checked = False
            optOtherComm.Checked = False
            EnableCommMode(GPaymentTerminal.CommModeEnum.Serial)
            Modify = True
            UpdateContext()
        End If
    End Sub

    Private Sub optIPComm_CheckedChanged(sender As Object, e As EventArgs) Handles optIPComm.CheckedChanged
        If Me.optIPComm.Checked Then
            optSerialComm.Checked = False
            optOtherComm.Checked = False
            EnableCommMode(GPaymentTerminal.CommModeEnum.IP)
            Modify = True
            UpdateContext()
        End If
    End Sub

    Private Sub optOtherComm_CheckedChanged(sender As Object, e As EventArgs) Handles optOtherComm.CheckedChanged
        If Me.optOtherComm.Checked Then
            optSerialComm.Checked = False
            optIPComm.Checked = False
            EnableCommMode(GPaymentTerminal.CommModeEnum.Other)
            Modify = True
            UpdateContext()
        End If
    End Sub

    ''' <summary>
    ''' Expects a single flag and enables only that channel's inputs. For example, IP enables the
    ''' host, the port label and the port value, and disables the serial port combo and the free
    ''' text. For IP or Other it also unchecks optSerialComm.
    ''' </summary>
    Private Sub EnableCommMode(ByVal mode As GPaymentTerminal.CommModeEnum)
        Dim enableSerialPort As Boolean = mode = GPaymentTerminal.CommModeEnum.Serial
        Dim enableIP As Boolean = mode = GPaymentTerminal.CommModeEnum.IP
        Dim enableOther As Boolean = mode = GPaymentTerminal.CommModeEnum.Other

        cmbSerialPort.Enabled = enableSerialPort
        optSerialComm.Checked = enableSerialPort

        txtIPComm.Enabled = enableIP
        lblIPPort.Enabled = enableIP
        updIPPort.Enabled = enableIP

        txtOtherComm.Enabled = enableOther
    End Sub
End Class

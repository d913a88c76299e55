''' <summary>
''' Acts as the program entry point and holds the state that the device forms share. Main allows a
''' single running instance. It initialises the GGUIDevice settings, requires a successful connect
''' dialog and then runs the MDI main window. The module also keeps the CurRows string table, a
''' serial-port list filler and ShowForm. ShowForm is a loop driven by the ShowAction and FormToShow
''' globals, which code running inside the dialogs can change to chain list, new-item and MDI-child
''' windows.
''' </summary>
Module GGlobal

    Public UI As GGUIDevice
    Public MMessage As GBasic.GMMessage
    Public Config As GBasic.GConfig
    Public ReadOnlyUser As Boolean = False
    Public CurRows As Collection
    Public MHelp As GBasic.GMHelp
    Public RetVal As Integer
    Public MDIMainWindow As frmDevice

    Public ShowAction As EShowAction
    Public FormToShow As System.Windows.Forms.Form

    Public Enum EShowAction
        ECancel = 0
        EShowList = 1
        EShowNew = 2
        EShowMdi = 3
        EFocusMdi = 4
    End Enum

    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer

    <STAThread()>
    Public Sub Main()

        GBasicCS.HandleException.ActivateExceptionHandler()
        UpgradeSupport.InitUpgradeSupport()

        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(False)

        Try

            ' The returned array includes this process, so an upper bound above 0 means another
            ' copy with the same name is already running. One copy gives bound 0 and startup
            ' continues.
            If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
                Exit Sub
            End If

            UI = New GGUIDevice

            ' Init reports its own errors, so a failure here just ends the program quietly.
            If Not UI.Init() Then
                Exit Sub
            End If

            Dim frmConnect As New frmConnect
            ' Closing or cancelling the connect dialog ends the program before the main window is
            ' created.
            If frmConnect.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            ' MDIMainWindow must be set before ShowForm runs, because the EShowMdi branch parents
            ' child forms to it.
            MDIMainWindow = New frmDevice()

            System.Windows.Forms.Application.Run(MDIMainWindow)
        Finally
            ' The Finally block also runs after the early Exit Sub returns, so the resource
            ' manager is disposed on every exit path.
            Torvozo.Internationalization.ResourceFileManager.MyInstance.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Collection.Add fails on a duplicate key, so the old entry is removed first. Remove needs the
    ''' key to exist already, so a slot must be added before it can be changed.
    ''' </summary>
    Public Sub ChangeCurRows(ByRef key As Short, ByRef V As String)
        CurRows.Remove(Trim(key.ToString))
        CurRows.Add(V, Trim(key.ToString))
    End Sub

    Public Function GetCurRows(ByRef key As Short) As String
        ' The key is stored as its decimal text. For example, key 5 is looked up as "5" and must
        ' already be present.
        GetCurRows = CStr(CurRows.Item(Trim(key.ToString)))
    End Function


    Public Sub SaveCurRows(ByRef key As Short, ByRef Nbr As Short, ByRef V As String)
        ' A count of zero or below clears the stored value to an empty string.
        If Nbr > 0 Then
            ChangeCurRows(key, V)
        Else
            ChangeCurRows(key, "")
        End If
    End Sub

    Public Sub LoadSerialCom(ByVal cmbport As System.Windows.Forms.ComboBox)
        cmbport.Items.Clear()

        cmbport.Items.AddRange(GBasicCS.Tool.GetSerialPortNames)
    End Sub

    Public Sub ShowForm(FormListType As Type)
        ShowAction = EShowAction.EShowList
        ' Each list dialog first resets ShowAction to ECancel. The loop only continues if
        ' something sets ShowAction to another value while the dialog is open. EShowNew shows the
        ' current FormToShow modally and then reopens the list. EShowMdi and EFocusMdi finish by
        ' showing or focusing a non-modal child.
        While True
            Select Case ShowAction
                Case EShowAction.ECancel
                    Exit While
                Case EShowAction.EShowList
                    ShowAction = EShowAction.ECancel
                    FormToShow = CType(Activator.CreateInstance(FormListType), System.Windows.Forms.Form)
                    FormToShow.ShowDialog()
                Case EShowAction.EShowNew
                    ShowAction = EShowAction.EShowList
                    FormToShow.ShowDialog()
                Case EShowAction.EShowMdi
                    FormToShow.MdiParent = MDIMainWindow
                    FormToShow.Show()
                    Exit While
                Case EShowAction.EFocusMdi
                    FormToShow.WindowState = System.Windows.Forms.FormWindowState.Normal
                    FormToShow.Focus()
                    Exit While
            End Select
        End While
    End Sub

End Module

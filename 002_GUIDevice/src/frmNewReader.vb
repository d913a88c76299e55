''' <summary>
''' Asks for the type of the new reader, then leaves the reader window in create mode to
''' GGlobal.ShowForm; Cancel lets ShowForm reopen the list.
''' </summary>
Friend Class frmNewReader

    Private Const MyDomain As GDeclaration.EUIDeviceDomain = GDeclaration.EUIDeviceDomain.EUIDDReaderNew

    Private Enum ELabel
        ETitle = 0
        ElblType = 1
    End Enum

    Private mTypes As New List(Of GDevice.GReaderType)

    Private Sub frmNewReader_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Text = MMessage.FindMessage(MyDomain, ELabel.ETitle)
        lblType.Text = MMessage.FindMessage(MyDomain, ELabel.ElblType)
        cmdOK.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.Ok)
        cmdCancel.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.Cancel)

        ' Printer readers belong to the supports and are not shown in the reader list.
        For Each T As GDevice.GReaderType In GDevice.GReaderType.GetAllReaderTypes()
            If T.Code <> GDevice.GDeclaration.EReaderType.ERTPrinter Then
                mTypes.Add(T)
                cmbType.Items.Add(T.Label)
            End If
        Next
        If cmbType.Items.Count > 0 Then cmbType.SelectedIndex = 0
        cmdOK.Enabled = cmbType.Items.Count > 0
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        mdiReader.ShowNew(mTypes(cmbType.SelectedIndex))
        Close()
    End Sub
End Class

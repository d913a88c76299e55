''' <summary>
''' Lets a user split chip types into an available list and a selected list for the current company,
''' then save the selected set. Load fills both lists, reads the permission and sets bFormLoaded
''' before the first UpdateContext. The add and remove buttons move items between the lists. Each
''' such change ends in UpdateContext, which enables the buttons from the current selections and the
''' permission. OK saves the company's selected set through SaveAll and closes the form only when
''' that call succeeds.
''' </summary>
Public Class frmSupportedChipType

    Private Enum ELabel As Integer
        Title = 0
        lblChipTypes = 1
        lblSelectedChipTypes = 2
    End Enum

    ''' <summary>
    ''' Labels come from message group 52, with the ELabel value as the index within that group.
    ''' </summary>
    Private Shared Function FindMsg(ByVal num As ELabel) As String
        Return GGlobal.MMessage.FindMessage(52, num)
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSupportedChipType_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadMessages()

        ' The company's saved chip types are copied into a list so Contains can route each offered
        ' chip into one of the two lists.
        Dim AlreadySelectedChipTypes As List(Of GDevice.GDeclaration.EChipType) = New List(Of GDevice.GDeclaration.EChipType)(GSDControl.GSupportedChipType.GetAll(GGlobal.UI.Company.Code.Value))
        For Each sel As GBasic.GItem In GDev.MakeItemListChips(GGlobal.bControlSDHS2Activated)
            Dim chipType As GDevice.GDeclaration.EChipType = sel.Code
            If AlreadySelectedChipTypes.Contains(chipType) Then
                lstSelectedChipTypeList.Items.Add(sel)
            Else
                lstChipTypeList.Items.Add(sel)
            End If
        Next

        bAllowModify = GGlobal.UI.Cashier.Allow("SCDCompanyUpd")
        cmdOK.Enabled = bAllowModify
        ' Set only after the lists are filled, so SelectedIndexChanged events raised during
        ' loading skip UpdateContext until this first explicit call.
        bFormLoaded = True

        UpdateContext()
    End Sub

    Private Sub LoadMessages()
        Me.Text = FindMsg(ELabel.Title)
        lblChipTypeList.Text = FindMsg(ELabel.lblChipTypes)
        lblSelectedChipTypeList.Text = FindMsg(ELabel.lblSelectedChipTypes)

        cmdOK.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages._SGUIDGBL_OK)
        cmdCancel.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages._SGUIDGBL_CANCEL)
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim ChipTypeList As New List(Of GDevice.GDeclaration.EChipType)
        For Each citm As GBasic.GItem In lstSelectedChipTypeList.Items
            ChipTypeList.Add(citm.Code)
        Next
        ' On failure the form stays open with the user's choices intact, so they can retry or
        ' cancel.
        If Not GSDControl.GSupportedChipType.SaveAll(GGlobal.UI.Company.Code.Value, ChipTypeList.ToArray, True) Then
            GUI.GErrorMessage.Display(GGSDC.Error, True, "", "", Nothing)
            Return
        End If
        Me.Close()
    End Sub

    Private Sub cmdAddChipType_Click(sender As Object, e As EventArgs) Handles cmdAddChipType.Click
        ' The selection is copied to an array first because removing items while enumerating
        ' SelectedItems would change that collection mid-loop. With nothing selected, Count - 1 is
        ' -1, the array is empty and nothing moves.
        Dim oNewSelectedFromList(lstChipTypeList.SelectedItems.Count - 1) As Object
        lstChipTypeList.SelectedItems.CopyTo(oNewSelectedFromList, 0)
        For Each obj In oNewSelectedFromList
            lstChipTypeList.Items.Remove(obj)
            lstSelectedChipTypeList.Items.Add(obj)
        Next
        UpdateContext()
    End Sub

    Private Sub cmdRemoveChipType_Click(sender As Object, e As EventArgs) Handles cmdRemoveChipType.Click
        ' Same copy-first pattern as adding, in reverse. Moved items go to the end of the
        ' available list, not back to their former position.
        Dim oNewSelectedFromList(lstSelectedChipTypeList.SelectedItems.Count - 1) As Object
        lstSelectedChipTypeList.SelectedItems.CopyTo(oNewSelectedFromList, 0)
        For Each obj In oNewSelectedFromList
            lstSelectedChipTypeList.Items.Remove(obj)
            lstChipTypeList.Items.Add(obj)
        Next
        UpdateContext()
    End Sub

    Private Sub lstSelectedChipTypeList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSelectedChipTypeList.SelectedIndexChanged
        If bFormLoaded Then UpdateContext()
    End Sub

    Private Sub lstChipTypeList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstChipTypeList.SelectedIndexChanged
        If bFormLoaded Then UpdateContext()
    End Sub

    Private Sub UpdateContext()
        cmdAddChipType.Enabled = lstChipTypeList.SelectedItems.Count > 0
        cmdRemoveChipType.Enabled = lstSelectedChipTypeList.SelectedItems.Count > 0
        ' OK needs the permission and at least one selected chip type, so an empty set cannot be
        ' saved through this button.
        cmdOK.Enabled = bAllowModify AndAlso lstSelectedChipTypeList.Items.Count > 0
    End Sub

#Region "Members"
    Dim bFormLoaded As Boolean
    ''' <summary>
    ''' Read once in Load from the SCDCompanyUpd permission and reused by every UpdateContext call.
    ''' </summary>
    Dim bAllowModify As Boolean
#End Region

End Class

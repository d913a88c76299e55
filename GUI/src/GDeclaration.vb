''' <summary>
''' Enums of the GUI library. An enum gives one value per meaning; the other spellings that the
''' programs use are aliases of it.
''' </summary>
Public Module GDeclaration

    ''' <summary>
    ''' The global messages: the number of the text in group 1 of Message\GMGUI.txt.
    ''' </summary>
    Public Enum EGGUIDglobalMessages
        ''' <summary>
        ''' Each alias is given the value of Ok, so all of them compare equal to it and read the
        ''' same text: message 1 of group 1, which GTranslator.GetGlobalMessage looks up by this
        ''' number.
        ''' </summary>
        Ok = 1 : EcmdOK = Ok : eMsgOK = Ok : MOk = Ok : Accept = Ok : EGGUIOk = Ok : EGG_MDISave = Ok : eOk = Ok : EConfirm = Ok
        EGGmOK = Ok : EMDOK = Ok : EGOk = Ok : EGGUIDGMorDialogOK = Ok : EBtnOK = Ok : EGGUIDGCOK = Ok : GcstGFrmOK = Ok : Cadok = Ok
        _SGUIDGBL_OK = Ok : EGUOK = Ok : EGMOK = Ok : EBMOK = Ok : GGUIOK = Ok : EDGM_OK = Ok : ggmOK = Ok : EGGUID_gmOK = Ok
        EGUIDmsgOK = Ok : EGGUIDMOK = Ok : eGGUIDMcoOK = Ok
        ''' <summary>
        ''' Cancel is 2. Every spelling on these lines is an alias of it and shares message 2 of
        ''' group 1.
        ''' </summary>
        Cancel = 2 : EcmdCancel = Cancel : eMsgCancel = Cancel : MCancel = Cancel : Abort = Cancel : EGGUICancel = Cancel
        EGG_MDICancel = Cancel : eCancel = Cancel : EGGmCancel = Cancel : EMDCancel = Cancel : EGCancel = Cancel
        EGGUIDGMorDialogCancel = Cancel : EBtnCancel = Cancel : EGGUIDGCCancel = Cancel : GcstGFrmCancel = Cancel
        EGmsgCancel = Cancel : Cadcancel = Cancel : _SGUIDGBL_CANCEL = Cancel : EGUCancel = Cancel : EGMCancel = Cancel
        EBMCancel = Cancel : GGUICancel = Cancel : EDGM_CANCEL = Cancel : EGGUID_gmCancel = Cancel : EGUIDmsgCancel = Cancel
        EGGUIDMCancel = Cancel : eGGUIDMcoCancel = Cancel
        Help = 3 : eMsgHelp = Help : EcmdHelp = Help : MHelp = Help : EGGUIHelp = Help : EGG_MDIHelp = Help : EHelp = Help
        EGHelp = Help : EGGUIDGMorButtonHelp = Help : EGGUIDGCHelp = Help : Cadhelp = Help : EBMHelp = Help : EDGM_HELP = Help
        EGGUID_gmHelp = Help : EGUIDmsgHelp = Help : egmHelp = Help : EGGUIDMHelp = Help : eGGUIDMcoHelp = Help
        ''' <summary>
        ''' Close is 4. NewInfoForm labels the About window's button with it, so that button shows
        ''' message 4 of group 1. ggmCloseSave and EGGUICommandExit, being aliases, get the same
        ''' text.
        ''' </summary>
        Close = 4 : LCMDClose = Close : EGUIDGMBTClose = Close : ECloseSymbol = Close : EGGUIDClose = Close : EcmdClose = Close
        BtClose = Close : EGMGClose = Close : ggmCloseSave = Close : EGGUICommandExit = Close
        ''' <summary>
        ''' In VB the brackets let New be used as a member name. The value itself is 5.
        ''' </summary>
        [New] = 5 : EGUIDGMBTNew = [New] : ENewSymbol = [New] : EGGUIDNew = [New] : EcmdNew = [New] : EGMGNew = [New] : ggmNew = [New]
        Open = 6 : EGUIDGMBTCopy = Open : EOpenSymbol = Open : EGGUIDOpen = Open : EGGUICommandOpen = Open
        Delete = 7 : EGUIDGMBTDelete = Delete : EDeleteSymbol = Delete : EGGUIDDelete = Delete : EcmdDelete = Delete
        EGMGDelete = Delete : ggmDeleteRecord = Delete : EGGUICommandDel = Delete
        Print = 8 : EGUIDGMBTPrint = Print : EPrintSymbol = Print : EGGUIDPrint = Print : EcmdPrint = Print : EGMGPrint = Print
        ggmPrint = Print : EGGUICommandPrint = Print
        Criteria = 9 : EGGUIDLimits = Criteria : EFraListGlobalCriteria = Criteria : EGMGCriteria = Criteria : EGGUICritertiaMessage = Criteria
        List = 10 : EGGUIDGo = List : EcmdList = List : EGMGList = List : EGGUIGridListMessage = List
        Clear = 11 : EGGUIDClear = Clear : EcmdClear = Clear : EGMGClear = Clear : EGGUIClearListMessage = Clear
        Browse = 12 : EGGUIBrowse = Browse
        Code = 13 : EGGmCode = Code
        Name = 14 : ElblLabel = Name : EGName = Name
        Refresh = 15 : EcmdRefresh = Refresh
        ''' <summary>
        ''' Add, WaitMsg and CancelWait have no aliases. Their numbers go on from 16 to 18 in the
        ''' message file.
        ''' </summary>
        Add = 16
        WaitMsg = 17
        CancelWait = 18
    End Enum

    ''' <summary>
    ''' The questions of GMessageBox.Display: the number of the text in group 2 of GMGUI.txt.
    ''' 0, the default, asks to confirm a deletion.
    ''' </summary>
    Public Enum ETypeMessageBox
        ''' <summary>
        ''' 0 is the default of GMessageBox.Display's Type. That value alone gets the Exclamation
        ''' icon; every other question gets the Question icon. In every case No is the default
        ''' button, and the text is message 0 of group 2.
        ''' </summary>
        ConfirmDelete = 0 : EYesNo_Warning = ConfirmDelete : ETMBConfirmForm = ConfirmDelete : ETMBDelete = ConfirmDelete
        EYesNo = ConfirmDelete
        QuestionNoYes = 1 : eQuestion = QuestionNoYes
        ''' <summary>
        ''' Each alias on these lines equals 2. The questions about saving, leaving or losing
        ''' changes therefore show the same text, message 2 of group 2.
        ''' </summary>
        ExitWithoutSave = 2 : eMsgBoxYesNo = ExitWithoutSave : EMBYesNo = ExitWithoutSave : MsgSaveExit = ExitWithoutSave
        MsgBoxQuestion = ExitWithoutSave : EMsgBoxTypeYesNo = ExitWithoutSave : eModification = ExitWithoutSave
        EMQuestionSaveChanges = ExitWithoutSave : EMessageYesNoQuestion = ExitWithoutSave : EMBQuestionYesNo = ExitWithoutSave
        QuestionYesNo = ExitWithoutSave : ConfirmYesNo = ExitWithoutSave : EMessageYesNo = ExitWithoutSave : YesNo = ExitWithoutSave
        ECancelModifications = ExitWithoutSave : ETMBModificationLost = ExitWithoutSave : EMessageBoxQuestion = ExitWithoutSave
    End Enum

    ''' <summary>
    ''' The panel of GStatusBar where a window writes its state.
    ''' </summary>
    Public Enum EStateMessage
        ''' <summary>
        ''' This equals PanelNumberEnum.Window, which is 1. The GStatusBar constructor adds panels
        ''' while the count is at most 1, so panel index 1 always exists when State writes to it.
        ''' </summary>
        ESMEnabled = GStatusBarPanel.PanelNumberEnum.Window
    End Enum

    Public Enum GStatusLabels
        ''' <summary>
        ''' Same panel index as ESMEnabled, so both write into the window panel.
        ''' </summary>
        GMSGPersonal = GStatusBarPanel.PanelNumberEnum.Window
    End Enum

    ''' <summary>
    ''' Whether a program works connected to its server or offline.
    ''' </summary>
    Public Enum EUIControlMode
        ''' <summary>
        ''' Being 0, connected mode is the value that a variable of this enum holds when it is not
        ''' set.
        ''' </summary>
        EUICMConnect = 0
        EUICMNoConnect = 1
    End Enum

End Module

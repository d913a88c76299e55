''' <summary>
''' Reads the device module's startup settings and holds the session's company, cashier and option
''' values. Init brings up the shared application, UI, data and device layers in turn, with a splash
''' screen shown meanwhile. It then reads GUIDevice.ini to find the message database, the ReturnList
''' flag, an optional picture and the help file. The constructor creates the module-wide Config,
''' MMessage and MHelp objects that Init fills and that forms use later through GGlobal.
''' </summary>
Friend Class GGUIDevice

    Public Company As GData.GCompany
    Public CompanyCode As GBasic.GBString
    Public Cashier As GData.GCashier
    Public ReturnList As Boolean
    Public MDataBaseName As String
    Public PictureName As String

    Public Function Init() As Boolean

        Init = UpgradeSupport.GGPLApplication_definst.Init()

        ' And does not short-circuit, so the UI layer always initialises and the splash is shown
        ' even when application init failed; the result stays False if either call fails.
        Init = UpgradeSupport.GUIGUIGlobal_definst.GU.Init() And Init
        UpgradeSupport.GUIGUIGlobal_definst.GU.ShowSplash(GPLApplication.ApplicationEnum.EUIMobileType)

        If Init Then
            Init = UpgradeSupport.GDataGDGlobal_definst.GD.Init()
        End If

        If Init Then
            Init = UpgradeSupport.GDeviceGDevGlobal_definst.GDev.Init()
        End If
        ' ----------------------------------------------------------------------------------
        ' Configuration
        If Init Then
            Dim NomFich As String
            ' The settings file is expected at GPath\ini\GUIDevice.ini.
            NomFich = UpgradeSupport.GBasicGBGlobal_definst.GB.ConcatDirectoryFile(UpgradeSupport.GBasicGBGlobal_definst.GB.GPath, "ini" & "\" & "GUIDevice.ini")
            Config.Init(NomFich)
        End If
        If Init Then
            Init = Config.ReadString("Database", "Message", "", MDataBaseName)
            ' The database name read from the file is relative to G7Path.
            MDataBaseName = UpgradeSupport.GBasicGBGlobal_definst.GB.ConcatDirectoryFile(UpgradeSupport.GBasicGBGlobal_definst.GB.G7Path, MDataBaseName)
            If Not Init Then
                UpgradeSupport.GBasicGBGlobal_definst.GB.ErrorInitMessage(GBasic.GGBasic.MessageForInit(GBasic.GGBasic.EInitMessages.EIniParameters) & " GUIDevice.ini", Me.GetType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If

            If Init Then
                ' Forms take their captions from MMessage.FindMessage, so the message store must
                ' be opened here before any form loads.
                Init = MMessage.Init(MDataBaseName)
                If Not Init Then
                    UpgradeSupport.GBasicGBGlobal_definst.GB.ErrorInitMessage(GBasic.GGBasic.MessageForInit(GBasic.GGBasic.EInitMessages.EIniConfig) & " GUIDevice", Me.GetType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
            End If

            Dim ReturnListShort As Short
            If Init Then
                ' A missing ReturnList key falls back to 1, which turns the option on.
                Init = Config.ReadInteger("Parameters", "ReturnList", 1, ReturnListShort)
            End If
            If Init Then
                ' Only the value 1 enables the option; 0, 2 or any other number leaves it False.
                ReturnList = ReturnListShort = 1
            End If

        End If

        If Init Then
            ' Picture is optional. A failed read blanks PictureName and resets Init to True, so
            ' startup carries on.
            Init = Config.ReadString("Parameters", "Picture", "", PictureName)
            If Not Init Then
                PictureName = ""
                Init = True
            End If
        End If

        Dim HelpFileName As String
        HelpFileName = ""
        If Init Then
            ' The help file read decides Init's final result. The file name is joined to GHelpPath
            ' either way.
            Init = Config.ReadString("Help", "HelpFile", "", HelpFileName)
            MHelp.FileName = UpgradeSupport.GBasicGBGlobal_definst.GB.ConcatDirectoryFile(UpgradeSupport.GBasicGBGlobal_definst.GB.GHelpPath, HelpFileName)
        End If
        ' There is no early exit before this line, so the splash is closed on success and on every
        ' failure path.
        UpgradeSupport.GUIGUIGlobal_definst.GU.UnloadSplash()

    End Function

    ''' <summary>
    ''' Config, MMessage and MHelp are module-level in GGlobal, so each new GGUIDevice replaces the
    ''' shared instances.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        Config = New GBasic.GConfig
        MMessage = New GBasic.GMMessage
        MHelp = New GBasic.GMHelp
    End Sub

    Public Sub New()
        MyBase.New()
        Company = New GData.GCompany
        CompanyCode = New GBasic.GBString
        Cashier = New GData.GCashier
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        Config = Nothing
        MMessage = Nothing
        MHelp = Nothing
    End Sub

End Class

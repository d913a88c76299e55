''' <summary>
''' One default instance per library global object, as the upgraded files name them.
''' </summary>
Friend Module UpgradeSupport
    Friend ReadOnly GBasicGBGlobal_definst As New GBasic.GBGlobal
    Friend ReadOnly GDataGDGlobal_definst As New GData.GDGlobal
End Module

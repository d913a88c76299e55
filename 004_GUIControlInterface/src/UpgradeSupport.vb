' Gives the forms module-wide shortcuts to each library's shared objects: an instance of each
' library's global class is created, and the object it exposes is kept in a Friend field.
Option Strict Off
Option Explicit On

Imports GUI
Imports GBasic

Module UpgradeSupport
    Private GBasicGBGlobal_definst As New GBasic.GBGlobal()
    Friend GB As GBasic.GGBasic = GBasicGBGlobal_definst.GB

    Private GDataGDGlobal_definst As New GData.GDGlobal()
    Friend GD As GData.GGData = GDataGDGlobal_definst.GD

    ''' <summary>
    ''' GDevGlobal.GDev is Shared, so this is the one GGDevice of the process. Each holder is
    ''' declared above the field that reads it because module fields initialize in textual order.
    ''' </summary>
    Private GDeviceGDevGlobal_definst As New GDevice.GDevGlobal()
    Friend GDev As GDevice.GGDevice = GDeviceGDevGlobal_definst.GDev

    Private GSafeGSGlobal_definst As New GSafe.GSGlobal()
    Friend GSA As GSafe.GGSafe = GSafeGSGlobal_definst.GSA

    Private GUIGUIGlobal_definst As New GUI.GUIGlobal()
    Friend GU As GUI.GGUI = GUIGUIGlobal_definst.GU

    Friend GGPL As New GPLApplication.GGPLApplication
    Private MyGSDGlobal As New GSDControl.GSDGlobal
    Friend GGSDC As GSDControl.GGSDControl = MyGSDGlobal.GGSDC

    Friend GGSD370 As GSDControl.GGSD370 = MyGSDGlobal.GGSD370

    Friend GGSDHS2 As GSDControl.GGSDHS2 = MyGSDGlobal.GGSDHS2
End Module

' Holds one shared instance of each library's global object for this project's code.
' InitUpgradeSupport must run before they are used, since until then every field is Nothing.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports GBasic
Imports GDevice
Imports GSafe
Imports GUI
Imports GData
Imports GPLApplication

Friend Module UpgradeSupport
	Friend GBasicGBGlobal_definst As GBasic.GBGlobal
	Friend GDeviceGDevGlobal_definst As GDevice.GDevGlobal
	Friend GSafeGSGlobal_definst As GSafe.GSGlobal
	Friend GUIGUIGlobal_definst As GUI.GUIGlobal
	Friend GDataGDGlobal_definst As GData.GDGlobal
	Friend GGPLApplication_definst As GPLApplication.GGPLApplication
	
	''' <summary>
	''' Calling it again replaces every instance with a new one.
	''' </summary>
	Public Sub InitUpgradeSupport()
		GBasicGBGlobal_definst = New GBasic.GBGlobal
		GDeviceGDevGlobal_definst = New GDevice.GDevGlobal
		GSafeGSGlobal_definst = New GSafe.GSGlobal
		GUIGUIGlobal_definst = New GUI.GUIGlobal
		GDataGDGlobal_definst = New GData.GDGlobal
		GGPLApplication_definst = New GPLApplication.GGPLApplication
	End Sub
End Module

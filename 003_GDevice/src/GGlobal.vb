''' <summary>
''' Holds the one GGDevice of the process.
''' </summary>
Public Class GDevGlobal
    Public Shared ReadOnly GDev As New GGDevice
End Class

''' <summary>
''' GDevice's shared objects: the message database (filled by GGDevice.Init), the camera, the
''' customer display and the print request queue.
''' </summary>
Public Module GGlobal
    Public MMessage As GBasic.GMMessage
    Public ReadOnly MPhoto As New GMPhoto
    Public ReadOnly MDisplay As New GMDisplay
    Public ReadOnly MRequest As New GMRequest

    Public ReadOnly Property GDev As GGDevice
        Get
            Return GDevGlobal.GDev
        End Get
    End Property
End Module

Public Class GCamera
    Public NumDriver As Integer
    Public DirectShow As Boolean
End Class

''' <summary>
''' The camera of [Camera] in GDevice.ini; none when ExistCamera is not 1.
''' </summary>
Public Class GMPhoto
    Private mCamera As GCamera

    Public Sub LoadCameraConfig()
        Dim Exist As Boolean
        mCamera = Nothing
        If GDev.Config.ReadBoolean("Camera", "ExistCamera", False, Exist) AndAlso Exist Then
            mCamera = New GCamera
            GDev.Config.ReadInteger("Camera", "NumDriver", 0, mCamera.NumDriver)
            GDev.Config.ReadBoolean("Camera", "DirectShow", False, mCamera.DirectShow)
        End If
    End Sub

    Public Function FindCamera(ByVal Camera As GCamera) As Boolean
        If mCamera Is Nothing Then Return False
        Camera.NumDriver = mCamera.NumDriver
        Camera.DirectShow = mCamera.DirectShow
        Return True
    End Function

    Public Sub AddNewCamera(ByVal NumDriver As Integer, ByVal DirectShow As Boolean)
        mCamera = New GCamera With {.NumDriver = NumDriver, .DirectShow = DirectShow}
    End Sub

    Public Sub DeleteCamera()
        mCamera = Nothing
    End Sub
End Class

''' <summary>
''' The customer display of [Display] in GDevice.ini.
''' </summary>
Public Class GMDisplay
    Private mDisplay As New GDisplay

    Public Sub FindDisplayInConfig()
        Dim Code As Integer
        Dim Label As String = ""
        mDisplay = New GDisplay
        With GDev.Config
            .ReadBoolean("Display", "ExistDisplay", False, mDisplay.ExistDisplay)
            .ReadInteger("Display", "DisplayType_Code", 0, Code)
            mDisplay.DisplayType.Code = CType(Code, GDeclaration.EDisplayType)
            .ReadString("Display", "DisplayType_Label", "", Label, False)
            mDisplay.DisplayType.Label.Value = Label
            .ReadString("Display", "Param", "", mDisplay.Param, False)
            .ReadString("Display", "Message", "", mDisplay.Message, False)
        End With
    End Sub

    ''' <summary>
    ''' Copies the stored display into Display; True when it is switched on.
    ''' </summary>
    Public Function FindDisplay(ByVal Display As GDisplay) As Boolean
        Display.ExistDisplay = mDisplay.ExistDisplay
        Display.DisplayType.Code = mDisplay.DisplayType.Code
        Display.DisplayType.Label.Value = mDisplay.DisplayType.Label.Value
        Display.Param = mDisplay.Param
        Display.Message = mDisplay.Message
        Return Display.ExistDisplay
    End Function

    Public Sub AddNewDisplay(ByVal Display As GDisplay)
        mDisplay = Display
    End Sub
End Class

' Stands in for the webcam library (Video for Windows and DirectShow capture): each API lists one test camera whose preview paints a test picture.

Public Interface IWebCamDevice
    ReadOnly Property Index As Integer
    ReadOnly Property Name As String
    Function CreateWebCam(ByVal Target As PictureBox) As IWebCam
End Interface

Public Interface IWebCam
    Sub StartPreview()
End Interface

''' <summary>
''' A camera of one capture API, listed by GetAllDevices.
''' </summary>
Public MustInherit Class TestCameraDevice
    Implements IWebCamDevice

    Public ReadOnly Property Index As Integer Implements IWebCamDevice.Index
    Public ReadOnly Property Name As String Implements IWebCamDevice.Name

    Protected Sub New(ByVal Name As String)
        Me.Name = Name
    End Sub

    Public MustOverride Function CreateWebCam(ByVal Target As PictureBox) As IWebCam Implements IWebCamDevice.CreateWebCam

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

Public Class VfwDevice
    Inherits TestCameraDevice

    Private Sub New()
        MyBase.New("Test camera (Video for Windows)")
    End Sub

    Public Shared Function GetAllDevices() As VfwDevice()
        Return {New VfwDevice}
    End Function

    Public Overrides Function CreateWebCam(ByVal Target As PictureBox) As IWebCam
        Return New VfwCapture(Name, Target)
    End Function
End Class

Public Class DShowDevice
    Inherits TestCameraDevice

    Private Sub New()
        MyBase.New("Test camera (DirectShow)")
    End Sub

    Public Shared Function GetAllDevices() As DShowDevice()
        Return {New DShowDevice}
    End Function

    Public Overrides Function CreateWebCam(ByVal Target As PictureBox) As IWebCam
        Return New TestPictureCapture(Name, Target)
    End Function
End Class

''' <summary>
''' A capture whose preview is a test picture: colour bars with the camera's name and the time.
''' </summary>
Public Class TestPictureCapture
    Implements IWebCam, IDisposable

    Protected ReadOnly mName As String
    Private ReadOnly mTarget As PictureBox

    Public Sub New(ByVal Name As String, ByVal Target As PictureBox)
        mName = Name
        mTarget = Target
    End Sub

    ''' <summary>
    ''' This stub paints one still frame when StartPreview is called, so the clock drawn in it stays
    ''' at that moment. A live camera preview keeps refreshing the PictureBox instead.
    ''' </summary>
    Public Sub StartPreview() Implements IWebCam.StartPreview
        Dim Picture As New Bitmap(Math.Max(mTarget.Width, 64), Math.Max(mTarget.Height, 48))
        Dim Colors() As Color = {Color.White, Color.Yellow, Color.Cyan, Color.Lime, Color.Magenta, Color.Red, Color.Blue}
        Using G As Graphics = Graphics.FromImage(Picture)
            For I As Integer = 0 To Colors.Length - 1
                Using B As New SolidBrush(Colors(I))
                    G.FillRectangle(B, I * Picture.Width \ Colors.Length, 0, Picture.Width \ Colors.Length + 1, Picture.Height)
                End Using
            Next
            G.FillRectangle(Brushes.Black, 0, Picture.Height - 24, Picture.Width, 24)
            G.DrawString(mName & "  " & Date.Now.ToString("HH:mm:ss"), SystemFonts.DefaultFont, Brushes.White, 4, Picture.Height - 20)
        End Using
        mTarget.Image = Picture
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If mTarget.Image IsNot Nothing Then mTarget.Image.Dispose()
        mTarget.Image = Nothing
    End Sub
End Class

''' <summary>
''' The Video for Windows capture, with its format and source dialogs.
''' </summary>
Public Class VfwCapture
    Inherits TestPictureCapture

    Public Sub New(ByVal Name As String, ByVal Target As PictureBox)
        MyBase.New(Name, Target)
    End Sub

    Public Sub ShowDialogVideoFormat()
        MessageBox.Show("640 x 480, RGB 24", mName)
    End Sub

    Public Sub ShowDialogVideoSource()
        MessageBox.Show("Source: test picture", mName)
    End Sub
End Class

''' <summary>
''' The common handling of a program's window (Frm): its title and its position.
''' </summary>
Public Class GForm
    Public Frm As Form

    ''' <summary>
    ''' "Application title - company - user", followed by " - Extra" when Extra is given.
    ''' </summary>
    Public Sub Title(ByVal Application As ApplicationEnum, ByVal Company As String, ByVal User As String, ByVal Extra As String)
        Frm.Text = GGPLApplication.GetApplicationTitle(Application) & " - " & Company & " - " & User & If(Extra = "", "", " - " & Extra)
    End Sub

    ''' <summary>
    ''' Centres the window on the working area of its screen.
    ''' </summary>
    Public Sub CenterScreen()
        Dim Area As Rectangle = Screen.FromControl(Frm).WorkingArea
        Frm.Location = New Point(Area.Left + (Area.Width - Frm.Width) \ 2, Area.Top + (Area.Height - Frm.Height) \ 2)
    End Sub
End Class

Public Class GStatusBarPanel
    ''' <summary>
    ''' The panels of GStatusBar, by index: the window panel is where the open window writes its
    ''' state, after the program's own panel.
    ''' </summary>
    Public Enum PanelNumberEnum
        Window = 1
    End Enum
End Class

''' <summary>
''' Gives a main window's status bar its panels and writes the state texts in them.
''' </summary>
Public Class GStatusBar
    Private ReadOnly mBar As StatusBar

    Public Sub New(ByVal Bar As StatusBar)
        mBar = Bar
        mBar.ShowPanels = True
        While mBar.Panels.Count <= GStatusBarPanel.PanelNumberEnum.Window
            mBar.Panels.Add(New StatusBarPanel With {.AutoSize = StatusBarPanelAutoSize.Spring})
        End While
    End Sub

    Public Sub State(ByVal Panel As GStatusBarPanel.PanelNumberEnum, ByVal Text As String)
        mBar.Panels(Panel).Text = Text
    End Sub
End Class

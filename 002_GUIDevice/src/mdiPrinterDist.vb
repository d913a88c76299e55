' The form edits a remote printer, which links a printer code on this station to a printer listed
' in another site's configuration folder. Load reads the printer for Code, fills the name and the
' folder, fills the combo from that folder, and selects the entry that matches the stored printer.
' Each edit sets Modify and calls UpdateContext, which enables OK only when a combo entry and a
' folder are present. OK turns the combo text back into a code, a name and a type, then adds or
' updates the printer. The form adds itself to the main window's MDI collection when it is built
' and removes itself when it closes.
Option Strict Off
Option Explicit On

Friend Class mdiPrinterDist
    Inherits System.Windows.Forms.Form
    ' CE PROGRAMME GERE LES EMETTEUSES DISTANTES
    '
    Private Const MyDomain As GDeclaration.EUIDeviceDomain = GDeclaration.EUIDeviceDomain.EUIDDPrinterDist
    ''' <summary>
    ''' Column width passed to Tabul when a combo entry is built, both in Load and in charg_combo,
    ''' so the search text and the listed text get the same padding.
    ''' </summary>
    Private Const NBSPACE As Short = 85
    '
    Private Enum ELabel
        ''' <summary>
        ''' Message indexes within MyDomain, passed to FindMessage for the title, the captions and
        ''' the season warning.
        ''' </summary>
        ETitle = 0
        ELFraId = 1
        ELlblNumero = 2
        ELlblDistant = 3
        ELLblDrive = 4
        ELlblNumDist = 5
        ELUndefine = 6
        ELNotSeason = 7
        ELNotSeasonTitle = 8
    End Enum

    '
    Private Connect As String ' Déclaration du chemin de la base de donnée
    Public PrinterTypeCode As String
    Public Code As String
    Public Create As Boolean
    ''' <summary>
    ''' Key under which this form is registered in the main window's MDIs; Closed removes it with
    ''' the same key.
    ''' </summary>
    Private MDIKey As String
    ''' <summary>
    ''' Set by every edit handler and cleared at the end of Load; cmdOK_Click and Closing act only
    ''' when it is set.
    ''' </summary>
    Private Modify As Boolean
    ''' <summary>
    ''' True after Load and after Cancel, so Closing asks the user first; cmdOK_Click clears it so
    ''' that Closing saves without asking.
    ''' </summary>
    Private UserChooseCancel As Boolean
    ''' <summary>
    ''' Set at the start of Load, so change events raised before the form loads do not mark it as
    ''' modified.
    ''' </summary>
    Private bComponentsLoaded As Boolean
    '
    '
    '
    Public Sub New()
        '
        MDIKey = Trim(GGlobal.MDIMainWindow.MDIKey.ToString())
        ' The current counter becomes this form's key, then the counter moves on; a counter of 7
        ' gives key "7" and leaves 8 for the next form.
        GGlobal.MDIMainWindow.MDIs.Add(Me, MDIKey, Nothing, Nothing)
        GGlobal.MDIMainWindow.MDIKey = GGlobal.MDIMainWindow.MDIKey + 1
        '
        InitializeComponent()
    End Sub
    Private Sub CmbPrinter_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbPrinter.SelectedIndexChanged
        If bComponentsLoaded Then
            Modify = True
            UpdateContext()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        UserChooseCancel = True
        Me.Close()
    End Sub
    '
    '
    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIDevice_Printer.htm")
    End Sub
    '
    ' procedure   : cmdOK_Click
    '
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOk.Click
        Dim PrinterDist As GDevice.GPrinter = New GDevice.GPrinter
        Dim Pos As Short
        Dim Pos2 As Short
        '
        ' Test sur la validité du contexte avant de poursuivre
        If Modify = True Or Create = True Then
            ' Déclaration du chemin de la base de donnée
            PrinterDist.Connection = Connect
            PrinterDist.IsLocal = False
            '
            '
            Pos = InStr(1, CmbPrinter.Text, " ")
            ' Combo text has the form "code  label (type)". For "12  Laser (3)", the first space
            ' is at 3, so the code is Mid(text, 1, 2) = "12". The text must contain a space, "("
            ' and ")".
            PrinterDist.DistantPrinterCode = CShort(Mid(CmbPrinter.Text, 1, Pos - 1))
            '
            '
            Pos2 = InStr(1, CmbPrinter.Text, "(")
            '
            '
            If GMaskLib.Text <> "" Then
                PrinterDist.PrinterName = GMaskLib.Text
            Else
                ' Without a typed name, the name is everything between the first space and "(",
                ' padding included.
                PrinterDist.PrinterName = Mid(CmbPrinter.Text, Pos + 1, Pos2 - Pos - 1)
            End If
            '
            '
            Pos = InStr(1, CmbPrinter.Text, "(")
            Pos2 = InStr(1, CmbPrinter.Text, ")")
            ' The digits between the parentheses, "3" in the example, give the printer type.
            PrinterDist.PrinterType = GDevice.GPrinterType.GetKnownPrinterType(CByte(Mid(CmbPrinter.Text, Pos + 1, Pos2 - Pos - 1)))
            '
            PrinterDist.Param = ""
            ' Create adds a new record; otherwise the printer already stored under Code is updated
            ' from PrinterDist.
            If Create = True Then
                PrinterDist.AddNew()
            Else
                GDevice.GPrinter.GetPrinter(CShort(Code)).Update(PrinterDist)
            End If
        End If
        ' With this flag cleared, Closing skips the question and goes straight to the global Save
        ' when Modify is set.
        UserChooseCancel = False
        Close()
    End Sub
    '
    '
    Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click
        '
        txtLocal.Text = GUI.GGUI.ShowFolders("", Nothing)
        ' The chosen folder becomes the site to read, and the combo is cleared because charg_combo
        ' only appends.
        Connect = txtLocal.Text
        '
        CmbPrinter.Items.Clear()
        charg_combo()
        '
        '
        Modify = True
        Me.UpdateContext()
    End Sub
    '
    '
    Private Sub mdiPrinterDist_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Pos As Short
        Dim LSearch As String = ""
        '
        bComponentsLoaded = True
        GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Affichage du code de l'emettrice physique
        lblLocalValue.Text = Code
        '
        ' Chargement du contexte
        Dim LPrinter As GDevice.GPrinter = GDevice.GPrinter.GetPrinter(CShort(Code))
        If LPrinter IsNot Nothing Then
            GMaskLib.Text = LPrinter.PrinterName
            '
            txtLocal.Text = LPrinter.Connection
            '
            Connect = txtLocal.Text
            '
            LSearch = LPrinter.DistantPrinterCode & "  " & GBasicGBGlobal_definst.GB.Tabul(LPrinter.PrinterType.Label, NBSPACE) & " (" & LPrinter.PrinterTypeCode & ")"
        End If
        '
        '
        ' Chargement de la combo box avec les emettrices distantes
        CmbPrinter.Items.Clear()
        charg_combo()
        '
        '
        '
        ' Recherche de l'emetrice physique sélectionnée dans la combo box
        For Pos = 0 To CmbPrinter.Items.Count
            ' An empty LSearch, the case when no printer exists for Code, never matches. When it
            ' does match, setting Pos to Count ends the loop at the first match.
            If LSearch = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(CmbPrinter, Pos) And LSearch <> "" Then
                CmbPrinter.Text = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(CmbPrinter, Pos)
                Pos = CmbPrinter.Items.Count
            End If
        Next Pos
        '
        '
        LoadMessage()
        UpdateContext()
        '
        '
        Modify = False
        ' Modify is reset so that the text and selection set while loading do not count as edits.
        ' Closing the window by any route other than OK is then treated as a cancel.
        UserChooseCancel = True

        'If ReadOnly user desactive les boutons OK,searcg et les combos.
        If ReadOnlyUser Then
            ' A read-only user can view the printer but cannot change any field or confirm.
            CmdOk.Enabled = False
            cmdSearch.Enabled = False
            GMaskLib.Enabled = False
            txtLocal.Enabled = False
            CmbPrinter.Enabled = False
        End If
        '
        GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills the title, appending Code, and every caption, from domain messages or global messages.
    ''' </summary>
    Private Sub LoadMessage()
        Me.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ETitle) & " " & Code

        CmdOk.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGOk)
        cmdCancel.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGCancel)
        cmdHelp.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGHelp)

        FraId.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELFraId)
        lblNumero.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblNumero)
        lblLocal.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblDistant)
        lblName.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGName)
        LblDrive.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELLblDrive)
        LblNumDist.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELlblNumDist)
    End Sub
    '
    Private Sub GMaskLib_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GMaskLib.Change
        Modify = True
        Me.UpdateContext()
    End Sub
    '
    Private Sub mdiPrinterDist_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim Answer As Boolean = True
        If Modify = True And ReadOnlyUser = False Then
            If UserChooseCancel = True Then
                ' Answering No keeps the form open. Answering Yes closes it without saving,
                ' because Answer becomes False.
                Answer = GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.EMBQuestionYesNo) = MsgBoxResult.No
                '
                If Answer = True Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            If Answer = True Then
                ' Reached with Answer still True only after OK. If Save fails, the form stays
                ' open.
                Answer = GDeviceGDevGlobal_definst.GDev.Save()
                If Not Answer Then e.Cancel = True
            End If
        End If
    End Sub
    '
    Private Sub mdiPrinterDist_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        GGlobal.MDIMainWindow.MDIs.Remove(MDIKey)
        ' The list form is reopened only when ReturnList is set and no other form of this type is
        ' still open.
        If GGlobal.UI.ReturnList AndAlso GGlobal.MDIMainWindow.IsOpen(Me.GetType) = False Then
            Me.Hide()
            'On ouvre la liste Physical Printer List
            GGlobal.ShowForm(GetType(frmPhysicalPrinterList))
        End If
    End Sub
    ' procedure   : charg_combo
    ' description : Chargement de la combo box : liste des emettrices distantes
    '
    Private Sub charg_combo()
        ' Lists the site's remote printers, but only when the season code in the site's
        ' INI\GSeason.ini equals the active season.
        Dim LPrinters As GDevice.GPrinter()

        If Connect <> "" Then
            Dim Conf As New GBasic.GConfig

            Conf.Init(GBasicGBGlobal_definst.GB.ConcatDirectoryFile(Connect, "INI\GSeason.ini"))
            Dim seasonCode As String = ""
            Conf.ReadString("Season", "Code", "", seasonCode, False)
            ' A site with no season code, or with another code than the active season, is rejected
            ' and nothing is listed.
            If seasonCode = "" Or seasonCode <> GBasicGBGlobal_definst.GB.ActiveSeasonCode Then
                MsgBox(GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELNotSeason), , GGlobal.MMessage.FindMessage(MyDomain, ELabel.ELNotSeasonTitle))
            Else
                ' The printer file is looked up under the active season code, which is the site's.
                LPrinters = GDevice.GGDevice.FindAllDistantPrinters(GBasicGBGlobal_definst.GB.ConcatDirectoryFile(Connect, "LocalIni\" & GBasicGBGlobal_definst.GB.ActiveSeasonCode & "\GDevice.ini"))

                For Each LPrinter As GDevice.GPrinter In LPrinters
                    ' Builds the same "code  label (type)" text that cmdOK_Click parses and Load
                    ' searches for.
                    CmbPrinter.Items.Add(LPrinter.LocalPrinterCode & "  " & GBasicGBGlobal_definst.GB.Tabul(LPrinter.PrinterType.Label, NBSPACE) & " (" & LPrinter.PrinterTypeCode & ")")
                Next

                ' Selecting the first entry fills the combo text, so UpdateContext sees a printer
                ' whenever the site has one.
                If CmbPrinter.Items.Count > 0 Then
                    CmbPrinter.SelectedIndex = 0
                End If
            End If
        End If
    End Sub
    '
    Private Sub UpdateContext()
        ' Read-only users keep the OK state that Load gave them.
        If ReadOnlyUser = False Then
            Dim IsValid As Boolean = True

            ' VB And does not short-circuit, so both fields are checked and both labels get their
            ' validity state even when the first check fails.
            IsValid = IsValid And GUIGUIGlobal_definst.GU.IsFieldValid(CmbPrinter.Text <> "", LblNumDist)
            IsValid = IsValid And GUIGUIGlobal_definst.GU.IsFieldValid(txtLocal.Text <> "", LblDrive)
            '
            '
            CmdOk.Enabled = IsValid
        End If
    End Sub
    '
    '
    Private Sub txtLocal_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocal.TextChanged
        ' Same guard and revalidation as the combo handler, so a folder typed or picked after
        ' loading marks the form as modified.
        If bComponentsLoaded Then
            Modify = True
            UpdateContext()
        End If
    End Sub

End Class

' Runs a login dialog. On load it sets the title, icon and translated captions, and fills a
' company combo from a SQL query on the data layer's DSN. When only one company exists, that
' company is preselected and the combo is locked. OK looks up the company, connects with the typed
' user code and password, and requires the "SDeviceConfiguration" permission. If any of these
' fail, the data layer's error is shown and the form stays open. On success it sets the global
' read-only flag, sets mContinue and closes, and the Closed handler turns mContinue into
' DialogResult OK or Cancel.
Option Strict Off
Option Explicit On

Imports GData
Imports GBasic
Imports GUI
Imports GXCombo
Imports GDeclaration

Friend Class frmConnect
	Inherits System.Windows.Forms.Form

    Private Const MyDomain As GDeclaration.EUIDeviceDomain = EUIDeviceDomain.EUIDDConnect

    ''' <summary>
    ''' Values are the message numbers passed to FindMessage within the EDMCUser group, one per
    ''' translated caption.
    ''' </summary>
    Private Enum ELabel
        ELlblPassword = 1
        ELfraUser = 2
        ElblCompany = 3
    End Enum

    ''' <summary>
    ''' False from Load until OK fully succeeds, so closing by Cancel or the window's close box
    ''' yields DialogResult.Cancel.
    ''' </summary>
    Private mContinue As Boolean

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim UserCode As GBasic.GBString
        Dim Password As GBasic.GBString
        Dim ReturnBool As Boolean
        Dim MyCashDesk As GData.GCashDesk
        UserCode = New GBasic.GBString
        Password = New GBasic.GBString
        MyCashDesk = New GData.GCashDesk
        '----Identify the company
        '~~~~~~~~~~~~~~~~~~~~~~~~
        GGlobal.UI.CompanyCode.Value = GComboExp.Text
        '----Identify the user name and password
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        UserCode.Value = mskUserCode.Text
        Password.Value = mskPassword.Text
        '----Connect the division
        '~~~~~~~~~~~~~~~~~~~~~~~~~
        ReturnBool = GDataGDGlobal_definst.GD.FindCompany(GGlobal.UI.CompanyCode, GGlobal.UI.Company)
        ' Each check runs only while the previous one returned True, so an unknown company skips
        ' the connect and permission steps.
        If ReturnBool Then ReturnBool = GDataGDGlobal_definst.GD.Connect(GGlobal.UI.CompanyCode, UserCode, Password, True, GGlobal.UI.Cashier, MyCashDesk)
        '----Check Permission
        '~~~~~~~~~~~~~~~~~~~~
        If ReturnBool Then ReturnBool = GGlobal.UI.Cashier.Allow("SDeviceConfiguration")
        If Not ReturnBool Then
            ' The form is not closed here, so the user can correct the entries and press OK again.
            GUI.GErrorMessage.Display(GDataGDGlobal_definst.GD.Error, False)
        Else
            '----Read only User
            '~~~~~~~~~~~~~~~~~~~~
            If GGlobal.UI.Cashier.Allow("SDeviceConfigurationUpd") Then
                GGlobal.ReadOnlyUser = False
            Else
                GGlobal.ReadOnlyUser = True
            End If
            mContinue = True
            ' Wait cursor stays while the form closes and the caller continues with the connected
            ' cashier.
            Me.Cursor = Cursors.WaitCursor
            Me.Close()
        End If
    End Sub

    Private Sub frmConnect_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Focus errors are ignored, since this runs on every activation.
        On Error Resume Next
        ' With one company the combo was disabled in Load, so focus goes straight to the user
        ' code.
        If GDataGDGlobal_definst.GD.NumberOfCompany = 1 Then
            mskUserCode.Focus()
        Else
            GComboExp.Focus()
        End If
    End Sub

    Private Sub LoadCombo()
        Dim MySQL As String
        ' CCode is the trimmed code bound to the combo, and CodeLabel shows code and name
        ' together, e.g. "C1 Main".
        MySQL = " SELECT LTRIM(rtrim(Code)) AS CCode,Code+' '+Name AS CodeLabel"
        MySQL = MySQL & " FROM Company "
        MySQL = MySQL & " ORDER BY Code,Name"
        GComboExp.DSN = GDataGDGlobal_definst.GD.DSN
        GComboExp.SQL = MySQL
        GComboExp.BoundColumn = "CCode"
        GComboExp.ListField = "CodeLabel"
    End Sub

    Private Sub frmConnect_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        mContinue = False

        Me.Text = GGPLApplication_definst.GetApplicationTitle(GetFromDevice)
        Me.Icon = GGPLApplication_definst.GetApplicationIcon(GetFromDevice)

        LoadMessage()

        LoadCombo()

        If GDataGDGlobal_definst.GD.NumberOfCompany = 1 Then
            ' Selects the data layer's current company by its code, matching the trimmed CCode
            ' bound column.
            GComboExp.BoundText = GDataGDGlobal_definst.GD.CompanyCode.Value
            GComboExp.GEnabled = False
        End If
    End Sub

    Private Sub frmConnect_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
        ' Option Strict Off lets the Object returned by IIf convert implicitly to DialogResult.
        Me.DialogResult = IIf(mContinue, System.Windows.Forms.DialogResult.OK, System.Windows.Forms.DialogResult.Cancel)
    End Sub

    Private Sub LoadMessage()
        ' OK, Cancel and Code captions come from the global translator, and the others from this
        ' module's messages keyed by ELabel.
        cmdOK.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGmOK)
        cmdCancel.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGmCancel)
        fraUser.Text = GGlobal.MMessage.FindMessage(eMessageDeviceConnect.EDMCUser, ELabel.ELfraUser)
        lblUserCode.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGmCode)
        lblPassword.Text = GGlobal.MMessage.FindMessage(eMessageDeviceConnect.EDMCUser, ELabel.ELlblPassword)
        lblCompany.Text = GGlobal.MMessage.FindMessage(eMessageDeviceConnect.EDMCUser, ELabel.ElblCompany)
    End Sub
End Class

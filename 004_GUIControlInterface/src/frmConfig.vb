' Holds the configuration form's designer-declared controls and its state. The controls include
' buttons, a radio button array, tab pages, a bar code grid with new and delete buttons, a logo
' field with a search button, and a server directory field with a test button. Private flags track
' what was changed and whether the form and its combo boxes need loading. The constructor builds
' the controls, and Dispose releases the component container before disposing the base form.
Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form

	'Requise par le Concepteur Windows Form
	Private components As System.ComponentModel.IContainer

	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents optHS2Dest As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Friend WithEvents TabPageControl As System.Windows.Forms.TabPage
	Public WithEvents fraBarCode As System.Windows.Forms.GroupBox
	Public WithEvents cmdDelete As System.Windows.Forms.Button
	Public WithEvents cmdNew As System.Windows.Forms.Button
	Public WithEvents chkBarCodeControl As System.Windows.Forms.CheckBox
	Public WithEvents TDBGBarCodes As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	Friend WithEvents TabPageUserInterface As System.Windows.Forms.TabPage
	Public WithEvents chkReturnList As System.Windows.Forms.CheckBox
	Public WithEvents cmdSearch As System.Windows.Forms.Button
	Public WithEvents mskLogo As System.Windows.Forms.TextBox
	Public WithEvents lblLogo As System.Windows.Forms.Label
	Public WithEvents lblHS2ApplicationID As System.Windows.Forms.Label
	Public WithEvents lblHS2CompanyID As System.Windows.Forms.Label
	Public WithEvents fraHS2Server As System.Windows.Forms.GroupBox
	Public WithEvents cmdHS2Test As System.Windows.Forms.Button
	Public WithEvents txtHS2ServerDirectory As GXMask.GMask

#Region "Declarations"

	Private Const MyDomain As GDeclaration.EUIControlDomain = GDeclaration.EUIControlDomain.EUICDConfig
	''' <summary>
	''' Consecutive Short indices from 0 to 7. Each constant below must keep a distinct value so
	''' that no two names refer to the same position.
	''' </summary>
	Const CPRINTER As Short = 0
	Const CPAPER As Short = 1
	Const CXPOS As Short = 2
	Const CYPOS As Short = 3
	Const CXDIM As Short = 4
	Const CYDIM As Short = 5
	Const CSENS As Short = 6
	Const CSTYLE As Short = 7
	Const NBSPACE1 As Short = 3
	Const NBSPACE2 As Short = 8

	Dim MyForm As New GUI.GForm
	Dim X As New GUI.GXArray

	Dim sSelectPathPrompt As String

	Public Cal As Boolean
	Public Modify As Boolean
	Public PrinterCode As New GBasic.GBString
	Public NbBarCode As Short

	Private bAllowConfigSki As Boolean
	Private bAllowConfigHS2 As Boolean

	Private HS2ConfigModified As Boolean
	Private SkiConfigModified As Boolean

	Private DAZConnectionChanged_TestNeeded As Boolean

	''' <summary>
	''' A VB Collection, so its items are indexed from 1, not 0.
	''' </summary>
	Private SkiDomainsCollection As New Collection

	Private bFormLoaded As Boolean
	''' <summary>
	''' This flag and the next start as True, unlike the other Boolean flags, which default to
	''' False.
	''' </summary>
	Private bRefreshComboSQLServer As Boolean = True
	Private bRefreshComboDatabase As Boolean = True

	Private bShowBlockingDaz As Boolean = False
	Private MyACSkiCompany As New GSDControl.GACSkiCompany
	Private bExistACSkiCompany As Boolean
	Private DAZNamesItems As GBasic.GItemList = Nothing
#End Region

	''' <summary>
	''' The WithEvents control fields are Nothing until InitializeComponent assigns them, so no
	''' control may be used before this call.
	''' </summary>
	Public Sub New()
		InitializeComponent()
	End Sub

	'Form remplace la méthode Dispose pour nettoyer la liste des composants.
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are disposed only on an explicit Dispose, never from the finalizer
		' path, where they may already be collected.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Runs in both cases so the base form always releases its own resources.
		MyBase.Dispose(Disposing)
	End Sub
End Class

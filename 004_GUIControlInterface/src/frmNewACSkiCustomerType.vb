' Creates a new customer type in a chosen domain. On load, the form fills the domain list from an
' SQL query, preselects the domain given by the caller, and enables OK only when a domain is
' selected and the UI is in connect mode. OK takes the domain's last internal reference and adds
' the next one, first through the control object and then through GGSD370, inside a transaction on
' each. On success it opens the customer type window in create mode and closes with OK; on failure
' it shows the error held by GGSDC.
Option Strict Off
Option Explicit On
Friend Class frmNewACSkiCustomerType
	Inherits System.Windows.Forms.Form
	
	Public CTSDInternalRef As Integer
	''' <summary>
	''' Must be set by the caller before the form loads, because the Load handler uses it to
	''' preselect the domain.
	''' </summary>
	Public CTSDDomainCode As Short
	
	Private MyForm As New GUI.GForm
	Private ACSkiCustomerType As New GSDControl.GACSkiCustomerType
	
	Private Enum ELabel
		ETitle
		ELFraID
		ELlblDomain
	End Enum
	
	Private Sub LoadDomain()
		Dim SQLText As String
		
		SQLText = "SELECT SDDomainCode,SDLabel FROM ACSkiDomain"
		
		With GcboDomain
			.DSN = GGSDC.DSN
			.SQL = SQLText
			.BoundColumn = "SDDomainCode"
			.ListField = "SDLabel"
		End With
	End Sub
	Private Sub LoadMessage()
		
    Text = GGLOBAL.MMessage.FindMessage(GDeclaration.EGGUIDMessages.EMPart4, GDeclaration.EGGUIDMessage4.EGM4NewCusttType)
    fraId.Text = GGLOBAL.MMessage.FindMessage(GDeclaration.EGGUIDMessages.EMPart4, GDeclaration.EGGUIDMessage4.EGM4NewCusttTypeID)
    lblDomain.Text = GGLOBAL.MMessage.FindMessage(GDeclaration.EGGUIDMessages.EMPart4, GDeclaration.EGGUIDMessage4.EGM4NewCusttTypeDOM)

    cmdOK.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGUOK)
    cmdCancel.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGUCancel)
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim SDInternalRef As Integer
		Dim SDDomainCode As Short
		Dim ControlError As GSDControl.GDeclaration.EControlError
		Dim Found As Boolean
		Dim bOk As Boolean
		
		Found = True
		
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		' Under Option Strict Off the bound text is converted implicitly to Short. OK is enabled
		' only when this text is not empty.
		SDDomainCode = GcboDomain.BoundText
		
		' The new reference is the last one found plus one: a last reference of 7 gives the new
		' type reference 8.
		Found = GGSD370.FindLastSDInternalRef(SDDomainCode, GSDControl.GDeclaration.ESDCode.ESDCOk, SDInternalRef)
		
		If Found Then
			ACSkiCustomerType.SDInternalRef = SDInternalRef + 1
			ACSkiCustomerType.SDDomainCode = SDDomainCode
        ' Both transactions end with the same bOk flag, so both commit or both roll back
        ' together.
        GGSDC.BeginTransaction()
        GGSD370.BeginTransaction()
			
			' The GGSD370 add runs only if this first add succeeded, so a failure here leaves bOk
			' False for both transactions.
			bOk = ACSkiCustomerType.AddNew(False)
			
			If bOk Then
            bOk = GGSD370.AddNewCustomerType(ACSkiCustomerType, False)
				If Not bOk Then
					ControlError = GSDControl.GDeclaration.EControlError.ECCDBAdd
				End If
			Else
				ControlError = GSDControl.GDeclaration.EControlError.ECCNotAdd
			End If
			
			GGSDC.EndTransaction(bOk)
			GGSD370.EndTransaction(bOk)
		Else
			' The lookup found no reference, so nothing was added and no transaction was started.
			ControlError = GSDControl.GDeclaration.EControlError.ECCDBAdd
		End If
		
		' bOk is still False when the lookup failed, so ECCDBAdd stands. Only a True bOk turns
		' the result into ECCOk.
		If bOk Then
			ControlError = GSDControl.GDeclaration.EControlError.ECCOk
		End If
		
		Cursor = System.Windows.Forms.Cursors.Default
		
		Select Case ControlError
			Case GSDControl.GDeclaration.EControlError.ECCOk
				' The new window is opened in create mode on the reference just added, before this
				' dialog closes.
				With New mdiACSkiCustomerType
					.Create = True
					.CTSDInternalRef = ACSkiCustomerType.SDInternalRef
					.Show()
				End With
				DialogResult = System.Windows.Forms.DialogResult.OK
				Close()
			Case GSDControl.GDeclaration.EControlError.ECCNotAdd, GSDControl.GDeclaration.EControlError.ECCDBAdd
				' The same display is used for both failures and reads its details from
				' GGSDC.Error.
				Call GUI.GErrorMessage.Display(GGSDC.Error, False, "", "", Nothing)
		End Select
	End Sub
	
	Private Sub frmNewACSkiCustomerType_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Call LoadMessage()
		Call LoadDomain()
		
		' The domain code is preselected as text because the combo binds by BoundText.
		GcboDomain.BoundText = CStr(CTSDDomainCode)
		
		Call UpdateContext()
	End Sub
	
	Private Sub UpdateContext()
		Dim bDomainSelected As Boolean
		
		bDomainSelected = True
		
		If GcboDomain.BoundText = "" Then
			bDomainSelected = False
		End If
		
        ' Both conditions are needed: a selected domain and the connect UI mode.
        cmdOK.Enabled = bDomainSelected And (GGLOBAL.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect)
	End Sub
	
	''' <summary>
	''' OK is re-evaluated on every domain change, so clearing the selection disables it at once.
	''' </summary>
	Private Sub GcboDomain_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboDomain.Change
		Call UpdateContext()
	End Sub
End Class

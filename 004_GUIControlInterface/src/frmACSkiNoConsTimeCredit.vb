Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports UpgradeSupport
Imports GSDControl.GDeclaration
''' <summary>
''' Dialog that edits the non-consecutive time credit linked to one validity record, identified by
''' VSDInternalRef.
''' </summary>
Friend Class frmACSkiNoConsTimeCredit
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set by the caller before the form loads; it is the key for the lookup and is written back as
	''' ACSkiValidity_SDInternalRef.
	''' </summary>
	Public VSDInternalRef As Integer
	Public VSDLabel As String
	Public VSDDomain As Short
	
	''' <summary>
	''' Set by every field change handler; OK writes nothing unless it is True.
	''' </summary>
	Private Modify As Boolean
	''' <summary>
	''' Decided in Load by whether a record was found; OK then chooses AddNew or Update.
	''' </summary>
	Private Create As Boolean
	Private MyForm As New GUI.GForm
	Private ACSkiNoConsTimeCredit As New GSDControl.GACSkiNoConsTimeCredit
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	
	''' <summary>
	''' Normalises the hours and rate fields and enables OK only in connect mode. Runs after load
	''' and after every field change.
	''' </summary>
	Private Sub UpdateContext()
		Dim OK As Boolean
		
		' An empty hours field becomes 0, so hours never blocks OK and SDHourByDay is never given
		' empty text.
		If VB.Trim(mskHour.Text) = "" Then
			mskHour.Text = 0
		End If
		
		If VB.Trim(mskUnit.Text) <> "" Then
			OK = True
		Else
			OK = False
		End If
		If OK And VB.Trim(GEcboRef.BoundText) <> "" Then
			OK = True
		Else
			OK = False
		End If
		If OK And VB.Trim(mskUnitOn.Text) <> "" Then
			OK = True
		Else
			OK = False
		End If
		
		' A lone "," is skipped because CDbl cannot convert it. An empty rate is left as is and
		' saved as null.
		If mskRate.Text <> "" And mskRate.Text <> "," Then
			' Clamps the rate to 0.1 through 2. For example, 0 becomes 0.1 and 3 becomes 2; 1.5 is
			' kept.
			If CDbl(mskRate.Text) <= 0 Then
				mskRate.Text = 0.1
			End If
			If CDbl(mskRate.Text) > 2 Then
				mskRate.Text = 2
			End If
		End If
		
		'Choose the Form's OK cmdOK button state according to data context
		cmdOK.Enabled = OK And (GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect)
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIControlInterface_LawControl.htm")
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim RetVal As Boolean
		Dim Error_Renamed As GSDControl.GDeclaration.EControlError
		
		RetVal = True
		If Modify Then
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			ACSkiNoConsTimeCredit.SDNumberOfUnit = mskUnit.Text
			ACSkiNoConsTimeCredit.SDRefUnit = GEcboRef.BoundText
			ACSkiNoConsTimeCredit.SDTotalNumberOfUnit = mskUnitOn.Text
			ACSkiNoConsTimeCredit.SDHourByDay = mskHour.Text
			ACSkiNoConsTimeCredit.SDEndValidity = GEcboEndValidity.BoundText
			ACSkiNoConsTimeCredit.ACSkiValidity_SDInternalRef = Me.VSDInternalRef
			
			If mskRate.Text = "" Then
				ACSkiNoConsTimeCredit.GDailyInvoicingRate.SetNull()
			Else
				ACSkiNoConsTimeCredit.GDailyInvoicingRate.Value = CDbl(mskRate.Text)
			End If
			
			' Both transactions are opened before either write, so the two stores can be committed
			' or rolled back together.
			GGSDC.BeginTransaction()
			GGSD370.BeginTransaction()
			
			If Create Then
				RetVal = ACSkiNoConsTimeCredit.AddNew(False)
			Else
				RetVal = ACSkiNoConsTimeCredit.Update(False)
			End If
			
			If RetVal Then
				' Runs only if the first store accepted the record.
				RetVal = GGSD370.UpdateNoConsTimeCredit(ACSkiNoConsTimeCredit, False)
				If Not RetVal Then
					' The first store succeeded here, but RetVal is now False, so its write is
					' rolled back as well.
					Error_Renamed = GSDControl.GDeclaration.EControlError.WRITE_PROBLEM
				End If
			Else
				' AddNew and Update failures both report ADD_PROBLEM.
				Error_Renamed = GSDControl.GDeclaration.EControlError.ADD_PROBLEM
			End If
			
			' Both stores end with the same RetVal, so either both commit or both roll back.
			GGSDC.EndTransaction(RetVal)
			GGSD370.EndTransaction(RetVal)
			
			If RetVal Then
				Error_Renamed = GSDControl.GDeclaration.EControlError.NO_ERROR
			End If
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End If
		
		'Process control returns
		Select Case Error_Renamed
			Case GSDControl.GDeclaration.EControlError.NO_ERROR
				Me.Close()
			Case GSDControl.GDeclaration.EControlError.ADD_PROBLEM, GSDControl.GDeclaration.EControlError.WRITE_PROBLEM
				' The error shown is read from GGSDC even when the write to GGSD370 failed. The
				' dialog closes after either error.
				Call GUI.GErrorMessage.Display(GGSDC.Error, True)
				Me.Close()
		End Select
	End Sub
	
	''' <summary>
	''' Indexes into message group 13 for LoadMessage. ELFraID through ELlblEndValidity run from 1
	''' to 7, and ELSStab0 restarts at 11, so ELSSTab1 is 12 and ElblSill is 15.
	''' </summary>
	Private Enum ELabel
		ETitle = 0
		ELFraID = 1
		ELlblNum
		ELlblDomain
		ELlblRefUnit
		ELlblOn
		ELlblHour
		ELlblEndValidity
		ELSStab0 = 11
		ELSSTab1
		ElblDailyInvoicingRate
		ElblExample
		ElblSill
	End Enum
	
	Private Sub LoadMessage()
		Const Message As Short = 13
		
		'UPGRADE_WARNING: Couldn't resolve default property of object GGlobal.MMessage.FindMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Me.Text = GGlobal.MMessage.FindMessage(Message, ELabel.ETitle)
		'UPGRADE_WARNING: Couldn't resolve default property of object GGlobal.MMessage.FindMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		SSTab1.TabPages(0).Text = GGlobal.MMessage.FindMessage(Message, ELabel.ELSStab0)
		fraId.Text = GGlobal.MMessage.FindMessage(Message, ELabel.ELFraID)
		'UPGRADE_WARNING: Couldn't resolve default property of object GGlobal.MMessage.FindMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Me.lblNum.Text = GGlobal.MMessage.FindMessage(Message, ELabel.ELlblNum)
		'UPGRADE_WARNING: Couldn't resolve default property of object GGlobal.MMessage.FindMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Me.lblDomain.Text = GGlobal.MMessage.FindMessage(Message, ELabel.ELlblDomain)
		'UPGRADE_WARNING: Couldn't resolve default property of object GGlobal.MMessage.FindMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Me.lblRefUnit.Text = GGlobal.MMessage.FindMessage(Message, ELabel.ELlblRefUnit)
		'UPGRADE_WARNING: Couldn't resolve default property of object GGlobal.MMessage.FindMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Me.lblOn.Text = GGlobal.MMessage.FindMessage(Message, ELabel.ELlblOn)
		'UPGRADE_WARNING: Couldn't resolve default property of object GGlobal.MMessage.FindMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Me.lblHour.Text = GGlobal.MMessage.FindMessage(Message, ELabel.ELlblHour)
		'UPGRADE_WARNING: Couldn't resolve default property of object GGlobal.MMessage.FindMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Me.lblEndValidity.Text = GGlobal.MMessage.FindMessage(Message, ELabel.ELlblEndValidity)
		'UPGRADE_WARNING: Couldn't resolve default property of object GGlobal.MMessage.FindMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		SSTab1.TabPages(1).Text = GGlobal.MMessage.FindMessage(Message, ELabel.ELSSTab1)
		'UPGRADE_WARNING: Couldn't resolve default property of object GGlobal.MMessage.FindMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Me.lblDailyInvoicingRate.Text = GGlobal.MMessage.FindMessage(Message, ELabel.ElblDailyInvoicingRate)
		'UPGRADE_WARNING: Couldn't resolve default property of object GGlobal.MMessage.FindMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Me.lblExample.Text = GGlobal.MMessage.FindMessage(Message, ELabel.ElblExample)
		'UPGRADE_WARNING: Couldn't resolve default property of object GGlobal.MMessage.FindMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Me.lblSill.Text = GGlobal.MMessage.FindMessage(Message, ELabel.ElblSill)
		'UPGRADE_WARNING: Couldn't resolve default property of object GU.Translator.GetGlobalMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		cmdOK.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EBMOK)
		'UPGRADE_WARNING: Couldn't resolve default property of object GU.Translator.GetGlobalMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		cmdCancel.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EBMCancel)
		'UPGRADE_WARNING: Couldn't resolve default property of object GU.Translator.GetGlobalMessage(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		cmdHelp.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EBMHelp)
	End Sub
	
	Private Sub frmACSkiNoConsTimeCredit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Me.LoadMessage()
		
		GEcboRef.Language = GU.Language
		GEcboRef.DatabaseName = GGlobal.UI.MDataBaseName
		' The domain selects which code list the combo shows.
		GEcboRef.Domain = GDeclaration.EDomain.ESDUnit
		
		GEcboEndValidity.Language = GU.Language
		GEcboEndValidity.DatabaseName = GGlobal.UI.MDataBaseName
		GEcboEndValidity.Domain = GDeclaration.EDomain.ESDEndValidity
		
		lblSDInternalRef.Text = VSDInternalRef
		lblSDDomain.Text = VSDLabel
		
		' The invoicing tab is taken off the control, so the rate cannot be edited here. It is
		' still loaded into mskRate and written back on OK.
		SSTab1.TabPages.Remove(_SSTab1_TabPage1)
		
		'Fill miscellaneous combo-boxes and label
		If UpgradeSupport.GGSDC.FindNoConsTimeCredit(VSDInternalRef, ACSkiNoConsTimeCredit) Then 
			
			mskUnit.Text = ACSkiNoConsTimeCredit.SDNumberOfUnit
			GEcboRef.BoundText = CStr(ACSkiNoConsTimeCredit.SDRefUnit)
			mskUnitOn.Text = ACSkiNoConsTimeCredit.SDTotalNumberOfUnit
			mskHour.Text = CStr(ACSkiNoConsTimeCredit.SDHourByDay)
			GEcboEndValidity.BoundText = CStr(ACSkiNoConsTimeCredit.SDEndValidity)
			
			' A null rate is shown as an empty field, which OK turns back into null.
			If ACSkiNoConsTimeCredit.GDailyInvoicingRate.DoubleIsNull() Then
				mskRate.Text = ""
			Else
				mskRate.Text = ACSkiNoConsTimeCredit.GDailyInvoicingRate.Value
			End If
			
			Create = False
		Else 
			' A new record starts with 0 hours per day.
			mskHour.Text = 0
			
			Create = True
		End If
		
		'Choose the Form's OK cmdOK button state according to data context
		Call Me.UpdateContext()
	End Sub
	
	Private Sub frmACSkiNoConsTimeCredit_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
		' Errors while closing the combo connections are ignored, so closing the form never fails
		' on them.
		On Error Resume Next
		GEcboRef.GConnectClose()
		GEcboEndValidity.GConnectClose()
		On Error GoTo 0
	End Sub
	
	Private Sub GEcboEndValidity_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboEndValidity.Change
		Modify = True
		Call Me.UpdateContext()
	End Sub
	
	Private Sub GEcboRef_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboRef.Change
		Modify = True
		Call Me.UpdateContext()
	End Sub
	
	Private Sub mskHour_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskHour.Change
		Modify = True
		Call Me.UpdateContext()
	End Sub
	
	Private Sub mskRate_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskRate.Change
		Modify = True
		Call Me.UpdateContext()
	End Sub
	
	Private Sub mskUnit_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskUnit.Change
		Modify = True
		Call Me.UpdateContext()
	End Sub
	
	Private Sub mskUnitOn_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskUnitOn.Change
		Modify = True
		Call Me.UpdateContext()
	End Sub
	
End Class

' A Windows Forms dialog that edits the multi-credit settings of one record, keyed by
' VSDInternalRef. On load it sets localized captions, configures the lookup combos and reads the
' record into ACSkiMultiCredit through GGSDC.FindMultiCredit. It fills the fields from that
' record, or with defaults when none is found; Create records which of the two happened. Every
' edit handler sets Modify and reruns UpdateContext, which validates the unit fields and five pool
' rows and enables OK. OK copies the fields back into the same object and saves it to GGSDC and
' GGSD370 inside paired transactions.
Option Strict Off
Option Explicit On

Imports GSDControl.GDeclaration

Partial Friend Class frmACSkiMultiCredit
	Inherits System.Windows.Forms.Form
	
  ''' <summary>
  ''' Each value is passed with group 40 to FindMessage, so it must match that group's message
  ''' numbering; values 9 to 11 have no member here.
  ''' </summary>
  Private Enum ELabel
    ETitle = 0
    ELFraID = 1
    ELlblNum = 2
    ELlblDomain = 3
    ELFraDuring = 4
    ELlblNumZone = 5
    ELlblDay = 6
    ELlblOn = 7
    ELfraValidity = 8
    ELSStab0 = 12
    ELSSTab1 = 13
    ElblDailyInvoicingRate = 14
    ElblExample = 15
    ElblSill = 16
    ELlblMaxDays = 17
  End Enum

	Private Const NBSPACE As Short = 50
	
	''' <summary>
	''' Set by the caller before the form is shown, because Load reads them. VSDInternalRef keys the
	''' lookup and is written back as ACSkiValidity_SDInternalRef on save, and VSDLabel is only
	''' displayed.
	''' </summary>
	Public VSDInternalRef As Integer
	Public VSDLabel As String
	Public VSDDomain As Short
	
	''' <summary>
	''' Modify is raised by every change handler, and cmdOK_Click saves only when it is true;
	''' otherwise err keeps its default value.
	''' </summary>
	Private Modify As Boolean
	''' <summary>
	''' True when Load found no existing record, which makes OK call AddNew instead of Update.
	''' </summary>
	Private Create As Boolean
  Private MyForm As New GUI.GForm
  ''' <summary>
  ''' Filled by FindMultiCredit in Load and reused by OK, so any property OK does not assign keeps
  ''' its loaded value. For example, SDNumZoneExtension is kept when no domain is chosen.
  ''' </summary>
  Private ACSkiMultiCredit As New GSDControl.GACSkiMultiCredit

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	''' <summary>
	''' Captions come from message group 40 indexed by ELabel, while the three buttons use the
	''' shared global messages.
	''' </summary>
	Private Sub LoadMessage()

		Text = GGlobal.MMessage.FindMessage(40, ELabel.ETitle)
		SSTab1.TabPages(0).Text = GGlobal.MMessage.FindMessage(40, ELabel.ELSStab0)
		fraId.Text = GGlobal.MMessage.FindMessage(40, ELabel.ELFraID)
		lblNum.Text = GGlobal.MMessage.FindMessage(40, ELabel.ELlblNum)
		lblDomain.Text = GGlobal.MMessage.FindMessage(40, ELabel.ELlblDomain)
		fraDuring.Text = GGlobal.MMessage.FindMessage(40, ELabel.ELFraDuring)
		lblNumZone.Text = GGlobal.MMessage.FindMessage(40, ELabel.ELlblNumZone)
    lblDay.Text = GGlobal.MMessage.FindMessage(40, ELabel.ELlblDay)
    lblMaxDays.Text = GGlobal.MMessage.FindMessage(40, ELabel.ELlblMaxDays)

		Dim I As Short
		' lblOn is a control array with one label per pool row (indices 0 to 4), and all five
		' share one caption.
		For I = 0 To 4
			lblOn.Item(I).Text = GGlobal.MMessage.FindMessage(40, ELabel.ELlblOn)
		Next 
		fraValidity.Text = GGlobal.MMessage.FindMessage(40, ELabel.ELfraValidity)
    	
		SSTab1.TabPages.Item(1).Text = GGlobal.MMessage.FindMessage(40, ELabel.ELSSTab1)
		lblDailyInvoicingRate.Text = GGlobal.MMessage.FindMessage(40, ELabel.ElblDailyInvoicingRate)
		lblExample.Text = GGlobal.MMessage.FindMessage(40, ELabel.ElblExample)
		lblSill.Text = GGlobal.MMessage.FindMessage(40, ELabel.ElblSill)
		
		cmdOK.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.egmOk)
		cmdCancel.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.egmCancel)
		cmdHelp.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.egmHelp)
		
	End Sub
	
	''' <summary>
	''' Recomputes whether the form may be saved and flags invalid fields through IsFieldValid,
	''' whose Boolean result is folded into OK with And. Because OK accumulates, a failure in the
	''' unit fields or an earlier row also flags every later row's label.
	''' </summary>
	Private Sub UpdateContext()
		
		Dim OK As Boolean
		
		' The number of units and the reference unit are both required.
		OK = Trim(mskUnit.Text) <> ""
		OK = OK And Trim(GEcboRef.BoundText) <> ""
		
		' Clamps the rate into the range 0.1 to 2: for example -1 or 0 becomes 0.1, and 3.5
		' becomes 2. Empty text and a lone comma are skipped so that CDbl is not given text it
		' cannot convert.
		If mskRate.Text <> "" And mskRate.Text <> "," Then
			If CDbl(mskRate.Text) <= 0 Then
				mskRate.Text = CStr(0.1)
			End If
			If CDbl(mskRate.Text) > 2 Then
				mskRate.Text = CStr(2)
			End If
		End If
		
		' A pool value of "0" is the blank row added by LoadCombo. When a pool is chosen, the day
		' count must be present and numeric, and a numeric initial day must not exceed it: with
		' days 10, an initial day of 12 fails and 5 passes.
		If GcboPool1.BoundText <> "0" Then
			
			OK = OK And UpgradeSupport.GU.IsFieldValid((mskDay1.Text <> ""), _lblOn_0)
			
			' Once OK is false from any earlier check, the numeric checks of this row are skipped.
			If OK Then
				OK = OK And UpgradeSupport.GU.IsFieldValid(IsNumeric(mskDay1.Text), mskDay1)
			End If
			' A non-numeric or empty initial day does not lower OK here, so leaving it empty is
			' accepted; OK stores it as -1.
			If OK AndAlso UpgradeSupport.GU.IsFieldValid(IsNumeric(mskInitDay1.Text), mskInitDay1) Then
				OK = OK And UpgradeSupport.GU.IsFieldValid((CInt(mskInitDay1.Text) <= CInt(mskDay1.Text)), mskInitDay1)
			End If
			' Flags the row label with the accumulated result, not just this row's checks.
			UpgradeSupport.GU.IsFieldValid(OK, _lblOn_0)
		Else
			' Without a pool, the day count must be empty or "0" and the initial day empty; for
			' example, days "3" with no pool blocks OK.
			OK = OK And UpgradeSupport.GU.IsFieldValid(((mskDay1.Text = "" Or mskDay1.Text = "0") And mskInitDay1.Text = ""), _lblOn_0)
		End If
		
		' Rows 2 to 5 repeat the row 1 rules with their own controls and label index.
		If GcboPool2.BoundText <> "0" Then
			
			OK = OK And UpgradeSupport.GU.IsFieldValid((mskDay2.Text <> ""), _lblOn_1)
			
			If OK Then
				OK = OK And UpgradeSupport.GU.IsFieldValid(IsNumeric(mskDay2.Text), mskDay2)
			End If
			If OK AndAlso UpgradeSupport.GU.IsFieldValid(IsNumeric(mskInitDay2.Text), mskInitDay2) Then
				OK = OK And UpgradeSupport.GU.IsFieldValid((CInt(mskInitDay2.Text) <= CInt(mskDay2.Text)), mskInitDay2)
			End If
			UpgradeSupport.GU.IsFieldValid(OK, _lblOn_1)
		Else
			OK = OK And UpgradeSupport.GU.IsFieldValid(((mskDay2.Text = "" Or mskDay2.Text = "0") And mskInitDay2.Text = ""), _lblOn_1)
		End If
		
		If GcboPool3.BoundText <> "0" Then
			
			OK = OK And UpgradeSupport.GU.IsFieldValid((mskDay3.Text <> ""), _lblOn_2)
			
			If OK Then
				OK = OK And UpgradeSupport.GU.IsFieldValid(IsNumeric(mskDay3.Text), mskDay3)
			End If
			If OK AndAlso UpgradeSupport.GU.IsFieldValid(IsNumeric(mskInitDay3.Text), mskInitDay3) Then
				OK = OK And UpgradeSupport.GU.IsFieldValid((CInt(mskInitDay3.Text) <= CInt(mskDay3.Text)), mskInitDay3)
			End If
			UpgradeSupport.GU.IsFieldValid(OK, _lblOn_2)
		Else
			OK = OK And UpgradeSupport.GU.IsFieldValid(((mskDay3.Text = "" Or mskDay3.Text = "0") And mskInitDay3.Text = ""), _lblOn_2)
		End If
		
		If GcboPool4.BoundText <> "0" Then
			
			OK = OK And UpgradeSupport.GU.IsFieldValid((mskDay4.Text <> ""), _lblOn_3)
			
			If OK Then
				OK = OK And UpgradeSupport.GU.IsFieldValid(IsNumeric(mskDay4.Text), mskDay4)
			End If
			If OK AndAlso UpgradeSupport.GU.IsFieldValid(IsNumeric(mskInitDay4.Text), mskInitDay4) Then
				OK = OK And UpgradeSupport.GU.IsFieldValid((CInt(mskInitDay4.Text) <= CInt(mskDay4.Text)), mskInitDay4)
			End If
			UpgradeSupport.GU.IsFieldValid(OK, _lblOn_3)
		Else
			OK = OK And UpgradeSupport.GU.IsFieldValid(((mskDay4.Text = "" Or mskDay4.Text = "0") And mskInitDay4.Text = ""), _lblOn_3)
		End If
		
		If GcboPool5.BoundText <> "0" Then
			
			OK = OK And UpgradeSupport.GU.IsFieldValid((mskDay5.Text <> ""), _lblOn_4)
			
			If OK Then
				OK = OK And UpgradeSupport.GU.IsFieldValid(IsNumeric(mskDay5.Text), mskDay5)
			End If
			If OK AndAlso UpgradeSupport.GU.IsFieldValid(IsNumeric(mskInitDay5.Text), mskInitDay5) Then
				OK = OK And UpgradeSupport.GU.IsFieldValid((CInt(mskInitDay5.Text) <= CInt(mskDay5.Text)), mskInitDay5)
			End If
			UpgradeSupport.GU.IsFieldValid(OK, _lblOn_4)
		Else
			OK = OK And UpgradeSupport.GU.IsFieldValid(((mskDay5.Text = "" Or mskDay5.Text = "0") And mskInitDay5.Text = ""), _lblOn_4)
		End If
		
		' OK also requires the UI to be in connect mode, whatever the field checks say.
		cmdOK.Enabled = OK And GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect
		
	End Sub
	
	''' <summary>
	''' All six combos share one query. Its UNION adds a row with Domain '0' and an empty label,
	''' which is the "no selection" value that UpdateContext tests for. UNION drops duplicates, so
	''' that row appears once however many domains exist, but it comes only from ACSkiDomain rows,
	''' so an empty table gives no '0' row at all.
	''' </summary>
	Private Sub LoadCombo()
		
    Dim MySQL As String
    MySQL = "SELECT SDDomainCode AS Domain,SDLabel AS Label FROM ACSkiDomain"
    MySQL = MySQL & " UNION"
    MySQL = MySQL & " SELECT '0' AS Domain,'' AS Label FROM ACSkiDomain"

    GcboDomain.DSN = UpgradeSupport.GGSDC.DSN
    GcboDomain.SQL = MySQL
    GcboDomain.BoundColumn = "Domain"
    GcboDomain.ListField = "Label"


    GcboPool1.DSN = UpgradeSupport.GGSDC.DSN
    GcboPool1.SQL = MySQL
    GcboPool1.BoundColumn = "Domain"
    GcboPool1.ListField = "Label"

    GcboPool2.DSN = UpgradeSupport.GGSDC.DSN
    GcboPool2.SQL = MySQL
    GcboPool2.BoundColumn = "Domain"
    GcboPool2.ListField = "Label"

    GcboPool3.DSN = UpgradeSupport.GGSDC.DSN
    GcboPool3.SQL = MySQL
    GcboPool3.BoundColumn = "Domain"
    GcboPool3.ListField = "Label"

    GcboPool4.DSN = UpgradeSupport.GGSDC.DSN
    GcboPool4.SQL = MySQL
    GcboPool4.BoundColumn = "Domain"
    GcboPool4.ListField = "Label"

    GcboPool5.DSN = UpgradeSupport.GGSDC.DSN
    GcboPool5.SQL = MySQL
    GcboPool5.BoundColumn = "Domain"
    GcboPool5.ListField = "Label"


	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		Close()
		
	End Sub
	
	
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		
		' Opens one fixed help topic.
		GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIControlInterface_LawControl.htm")
		
	End Sub
	
	''' <summary>
	''' Saves only when Modify is set. The error code then chooses between closing quietly and
	''' showing the GGSDC error before closing.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
    Dim err As GSDControl.GDeclaration.EControlError
		Dim Done As Boolean
		
		Done = True
		
		If Modify Then
			
			Cursor = System.Windows.Forms.Cursors.WaitCursor
			
      ACSkiMultiCredit.ACSkiValidity_SDInternalRef = VSDInternalRef
      ' An empty domain leaves the previously loaded zone extension unchanged.
      If GcboDomain.BoundText <> "" Then ACSkiMultiCredit.SDNumZoneExtension = GcboDomain.BoundText
      ACSkiMultiCredit.SDNumberOfUnit = mskUnit.Text
      ACSkiMultiCredit.SDRefUnit = CShort(GEcboRef.BoundText)
      ' For each row, an empty pool becomes 0, empty days become 0, and an empty initial day
      ' becomes -1, the marker that Load turns back into empty text. Option Strict Off lets the
      ' Object returned by IIf convert implicitly.
      ACSkiMultiCredit.SDPool1 = IIf(GcboPool1.BoundText = "", 0, GcboPool1.BoundText)
      ACSkiMultiCredit.SDDays1 = IIf(mskDay1.Text = "", 0, mskDay1.Text)
      ACSkiMultiCredit.SDInitDays1 = IIf(mskInitDay1.Text = "", -1, mskInitDay1.Text)
      ' The length is derived with NumBits from the day count just stored, so it always follows
      ' the saved days.
      ACSkiMultiCredit.SDLen1 = GGlobal.NumBits(ACSkiMultiCredit.SDDays1)
      ACSkiMultiCredit.SDPool2 = IIf(GcboPool2.BoundText = "", 0, GcboPool2.BoundText)
      ACSkiMultiCredit.SDDays2 = IIf(mskDay2.Text = "", 0, mskDay2.Text)
      ACSkiMultiCredit.SDInitDays2 = IIf(mskInitDay2.Text = "", -1, mskInitDay2.Text)
      ACSkiMultiCredit.SDLen2 = GGlobal.NumBits(ACSkiMultiCredit.SDDays2)
      ACSkiMultiCredit.SDPool3 = IIf(GcboPool3.BoundText = "", 0, GcboPool3.BoundText)
      ACSkiMultiCredit.SDDays3 = IIf(mskDay3.Text = "", 0, mskDay3.Text)
      ACSkiMultiCredit.SDInitDays3 = IIf(mskInitDay3.Text = "", -1, mskInitDay3.Text)
      ACSkiMultiCredit.SDLen3 = GGlobal.NumBits(ACSkiMultiCredit.SDDays3)
      ACSkiMultiCredit.SDPool4 = IIf(GcboPool4.BoundText = "", 0, GcboPool4.BoundText)
      ACSkiMultiCredit.SDDays4 = IIf(mskDay4.Text = "", 0, mskDay4.Text)
      ACSkiMultiCredit.SDInitDays4 = IIf(mskInitDay4.Text = "", -1, mskInitDay4.Text)
      ACSkiMultiCredit.SDLen4 = GGlobal.NumBits(ACSkiMultiCredit.SDDays4)
      ACSkiMultiCredit.SDPool5 = IIf(GcboPool5.BoundText = "", 0, GcboPool5.BoundText)
      ACSkiMultiCredit.SDDays5 = IIf(mskDay5.Text = "", 0, mskDay5.Text)
      ACSkiMultiCredit.SDInitDays5 = IIf(mskInitDay5.Text = "", -1, mskInitDay5.Text)
      ACSkiMultiCredit.SDLen5 = GGlobal.NumBits(ACSkiMultiCredit.SDDays5)
      ACSkiMultiCredit.SDEndValidity = CShort(GEcboPeriod1.BoundText)
      ACSkiMultiCredit.SDUntilValidity = CShort(GEcboPeriod2.BoundText)
      ' An empty rate is stored as null, and Load turns a null rate back into empty text.
      If mskRate.Text = "" Then
        ACSkiMultiCredit.GDailyInvoicingRate.SetNull()
      Else
        ACSkiMultiCredit.GDailyInvoicingRate.Value = mskRate.Text
      End If

      ' Both stores open a transaction and later receive the same Done flag, so the local save and
      ' the GGSD370 update end with one shared outcome.
      UpgradeSupport.GGSDC.BeginTransaction()
      UpgradeSupport.GGSD370.BeginTransaction()

      If Create Then
        Done = ACSkiMultiCredit.AddNew(False)
      Else
        Done = ACSkiMultiCredit.Update(False)
      End If

      ' UpdateMultiCredit is called only after the local save succeeded. ECEECdnCreate marks a
      ' failed local save and ECEECdnFind a failed GGSD370 update.
      If Done Then
        Done = UpgradeSupport.GGSD370.UpdateMultiCredit(ACSkiMultiCredit, False)
        If Not Done Then err = GSDControl.GDeclaration.EControlError.ECEECdnFind
      Else
        err = GSDControl.GDeclaration.EControlError.ECEECdnCreate
      End If

      UpgradeSupport.GGSDC.EndTransaction(Done)
      UpgradeSupport.GGSD370.EndTransaction(Done)
      
      ' Resets err so that a success is handled as ENoError below.
      If Done Then err = GSDControl.GDeclaration.EControlError.ENoError
      Cursor = System.Windows.Forms.Cursors.Default
    End If
		
		' Both error codes display GGSDC's error, even when the GGSD370 update failed, and then
		' close the form, discarding the entries.
		Select Case err
			Case GSDControl.GDeclaration.EControlError.ENoError
				Close()
      Case GSDControl.GDeclaration.EControlError.ECEECdnCreate, GSDControl.GDeclaration.EControlError.ECEECdnFind
        GUI.GErrorMessage.Display(UpgradeSupport.GGSDC.Error, True, "", "", Nothing)
        Close()
    End Select
	End Sub
	
	''' <summary>
	''' The reference and period combos get their language, database and domain before any BoundText
	''' is assigned. LoadCombo runs before the record is read, so the pool combos have their query
	''' when they receive values.
	''' </summary>
	Private Sub frmACSkiMultiCredit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Dim Found As Boolean
    LoadMessage()
    GEcboRef.Language = UpgradeSupport.GB.Language
    GEcboRef.DatabaseName = GGlobal.UI.MDataBaseName
    GEcboRef.Domain = GDeclaration.EDomainCode.EDCUnit

    GEcboPeriod1.Language = UpgradeSupport.GB.Language
    GEcboPeriod1.DatabaseName = GGlobal.UI.MDataBaseName
    GEcboPeriod1.Domain = GDeclaration.EDomainCode.EDCGeneralValidity

    GEcboPeriod2.Language = UpgradeSupport.GB.Language
    GEcboPeriod2.DatabaseName = GGlobal.UI.MDataBaseName
    GEcboPeriod2.Domain = GDeclaration.EDomainCode.EDCGeneralValidity

    lblSDInternalRef.Text = VSDInternalRef
    lblSDDomain.Text = VSDLabel

    LoadCombo()


    ' LoadMessage has already captioned TabPages(1) before _SSTab1_TabPage1 is detached here.
    SSTab1.TabPages.Remove(_SSTab1_TabPage1)

    ' Found decides between filling the fields from the record and using defaults, and sets Create
    ' to match.
    Found = UpgradeSupport.GGSDC.FindMultiCredit(VSDInternalRef, ACSkiMultiCredit)

    If Found Then
      mskUnit.Text = ACSkiMultiCredit.SDNumberOfUnit
      GEcboRef.BoundText = ACSkiMultiCredit.SDRefUnit
      GcboDomain.BoundText = ACSkiMultiCredit.SDNumZoneExtension

      GcboPool1.BoundText = ACSkiMultiCredit.SDPool1
      mskDay1.Text = ACSkiMultiCredit.SDDays1
      ' The -1 marker for "no initial day" is shown as an empty field.
      mskInitDay1.Text = IIf(ACSkiMultiCredit.SDInitDays1 = -1, "", ACSkiMultiCredit.SDInitDays1)

      GcboPool2.BoundText = ACSkiMultiCredit.SDPool2
      mskDay2.Text = ACSkiMultiCredit.SDDays2
      mskInitDay2.Text = IIf(ACSkiMultiCredit.SDInitDays2 = -1, "", ACSkiMultiCredit.SDInitDays2)

      GcboPool3.BoundText = ACSkiMultiCredit.SDPool3
      mskDay3.Text = ACSkiMultiCredit.SDDays3
      mskInitDay3.Text = IIf(ACSkiMultiCredit.SDInitDays3 = -1, "", ACSkiMultiCredit.SDInitDays3)

      GcboPool4.BoundText = ACSkiMultiCredit.SDPool4
      mskDay4.Text = ACSkiMultiCredit.SDDays4
      mskInitDay4.Text = IIf(ACSkiMultiCredit.SDInitDays4 = -1, "", ACSkiMultiCredit.SDInitDays4)

      GcboPool5.BoundText = ACSkiMultiCredit.SDPool5
      mskDay5.Text = ACSkiMultiCredit.SDDays5
      mskInitDay5.Text = IIf(ACSkiMultiCredit.SDInitDays5 = -1, "", ACSkiMultiCredit.SDInitDays5)

      GEcboPeriod1.BoundText = ACSkiMultiCredit.SDEndValidity
      GEcboPeriod2.BoundText = ACSkiMultiCredit.SDUntilValidity

      If ACSkiMultiCredit.GDailyInvoicingRate.DoubleIsNull Then
        mskRate.Text = ""
      Else
        mskRate.Text = ACSkiMultiCredit.GDailyInvoicingRate.Value
      End If

      Create = False
    Else
      ' The defaults for a new record are 0 units, days as the reference unit, month-based end
      ' validity and no until-validity, with each row's days set to "0" and its initial day left
      ' empty.
      mskUnit.Text = "0"
      GEcboRef.BoundText = GSDControl.GDeclaration.ESDRefUnit.ESDRUDay
      GEcboPeriod1.BoundText = GSDControl.GDeclaration.ESDEndValidity.ESDEVMonth
      GEcboPeriod2.BoundText = GSDControl.GDeclaration.ESDUntilValidity.ESDUVWithout

      mskDay1.Text = "0"
      mskInitDay1.Text = ""

      mskDay2.Text = "0"
      mskInitDay2.Text = ""

      mskDay3.Text = "0"
      mskInitDay3.Text = ""

      mskDay4.Text = "0"
      mskInitDay4.Text = ""

      mskDay5.Text = "0"
      mskInitDay5.Text = ""

      Create = True
    End If


    ' Validates once so the OK button reflects the loaded or default values before any edit.
    UpdateContext()
  End Sub
	
	''' <summary>
	''' Closes the connections of the three GEcbo combos. Errors are ignored so that a failure on
	''' one does not stop the others or surface while closing.
	''' </summary>
	Private Sub frmACSkiMultiCredit_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
    On Error Resume Next

    GEcboRef.GConnectClose()
    GEcboPeriod1.GConnectClose()
    GEcboPeriod2.GConnectClose()

    On Error GoTo 0
	End Sub
	
	''' <summary>
	''' Every combo change marks the form as modified and revalidates, so OK's enabled state follows
	''' the current choices.
	''' </summary>
	Private Sub GcboDomain_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboDomain.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub GcboPool1_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboPool1.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub GcboPool2_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboPool2.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub GcboPool3_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboPool3.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub GcboPool4_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboPool4.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub GcboPool5_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboPool5.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub GEcboPeriod1_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboPeriod1.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub GECboPeriod2_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboPeriod2.Change
		Modify = True
		UpdateContext()
	End Sub
	
	''' <summary>
	''' Day fields follow the same pattern, so each keystroke re-checks the pool rows.
	''' </summary>
	Private Sub mskDay1_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskDay1.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub mskDay2_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskDay2.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub mskDay3_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskDay3.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub mskDay4_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskDay4.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub mskDay5_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskDay5.Change
		Modify = True
		UpdateContext()
	End Sub
	
	''' <summary>
	''' A rate change also revalidates, which applies the 0.1 to 2 clamp in UpdateContext.
	''' </summary>
	Private Sub mskRate_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskRate.Change
		Modify = True
		UpdateContext()
	End Sub
	
	''' <summary>
	''' Initial-day changes revalidate so the check that the initial day does not exceed the days
	''' for its row runs at once.
	''' </summary>
	Private Sub mskInitDay1_Change(ByVal Sender As Object, ByVal e As GXNumeric.GNumeric.ChangeEventArgs) Handles mskInitDay1.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub mskInitDay2_Change(ByVal Sender As Object, ByVal e As GXNumeric.GNumeric.ChangeEventArgs) Handles mskInitDay2.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub mskInitDay3_Change(ByVal Sender As Object, ByVal e As GXNumeric.GNumeric.ChangeEventArgs) Handles mskInitDay3.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub mskInitDay4_Change(ByVal Sender As Object, ByVal e As GXNumeric.GNumeric.ChangeEventArgs) Handles mskInitDay4.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub mskInitDay5_Change(ByVal Sender As Object, ByVal e As GXNumeric.GNumeric.ChangeEventArgs) Handles mskInitDay5.Change
		Modify = True
		UpdateContext()
	End Sub
End Class

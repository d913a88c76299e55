' Dialog that creates or edits the section credit attached to one record, identified by
' VSDInternalRef. On load it sets the captions and points the reference and period combos at the
' database. It gives the seven section combos a shared query, then either fills every field from
' an existing credit or puts in defaults; that choice also decides whether OK will add or update.
' Each edit handler marks the form modified and re-runs UpdateContext, which decides whether OK is
' enabled. OK copies the fields into ACSkiSectionCredit and writes it through two stores inside
' paired transactions, then closes.
Option Strict Off
Option Explicit On
Imports GSDControl.GACSkiSectionCredit
Imports GSDControl.GDeclaration
Imports GUI.GDeclaration
Imports GUI.GForm

Friend Class frmACSkiSectionCredit
	Inherits System.Windows.Forms.Form
	
	'VSDInternalRef : Corresponds to the SDInternalRef property
    'VSDLabel : Corresponds to the SDLabel property
    'VSDDomain : Corresponds to the SDDomain property
	
    Const NBSPACE As Short = 50

	''' <summary>
	''' The caller must set these before the form loads. Load uses VSDInternalRef to look up the
	''' credit and shows it next to VSDLabel, and OK writes VSDInternalRef into the saved credit.
	''' </summary>
	Public VSDInternalRef As Integer
	Public VSDLabel As String
	Public VSDDomain As Short
	
	''' <summary>
	''' Set only by the section, crossing, period, unit count and expiry reference change
	''' handlers.
	''' </summary>
	Private Modify As Boolean
	''' <summary>
	''' Set in Load. True when FindSectionCredit found no credit, so OK calls AddNew. False makes OK
	''' call Update on the loaded credit.
	''' </summary>
	Private Create As Boolean
    ''' <summary>
    ''' Upper bound of the item scan in FindIndex.
    ''' </summary>
    Private nbrSection As Short
    Private MyForm As New GUI.GForm

	''' <summary>
	''' Message numbers looked up in the ACSKISECTION dialog's message table. Mess and Title are the
	''' text and caption of the warning that UpdateContext shows for an out-of-range crossing.
	''' </summary>
	Private Enum ELabel
		ETitle = 0
		ELFraID = 1
		ELlblNum = 2
		ELlblDomain = 3
		ELlblRefUnit = 4
		ELlblSection = 5
		ELlblCrossing = 6
		ELfraValidity = 7
		Mess = 11
		Title = 12
	End Enum
	
    ''' <summary>
    ''' Credit record shared by Load, which fills it through FindSectionCredit, and by OK, which
    ''' copies the screen into it and saves it.
    ''' </summary>
    Dim ACSkiSectionCredit As New GSDControl.GACSkiSectionCredit
	
	''' <summary>
	''' Sets every caption from the message tables. The seven section labels share one message and
	''' differ only in their suffix; the ampersand makes the digit the label's access key, e.g.
	''' section 3 gets " &amp;3 :".
	''' </summary>
	Private Sub LoadMessage()

		
        Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ETitle)
        fraId.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELFraID)
        lblNum.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELlblNum)
        lblDomain.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELlblDomain)
        lblRefUnit.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELlblRefUnit)
        lblCrossing.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELlblCrossing)
        lblSection1.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELlblSection) + " &1 :"
        lblSection2.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELlblSection) + " &2 :"
        lblSection3.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELlblSection) + " &3 :"
        lblSection4.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELlblSection) + " &4 :"
        lblSection5.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELlblSection) + " &5 :"
        lblSection6.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELlblSection) + " &6 :"
        lblSection7.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELlblSection) + " &7 :"
        fraValidity.Text = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.ELfraValidity)
		cmdOK.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.EGGUIDGMorDialogOK)
		cmdCancel.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.EGGUIDGMorDialogCancel)
		cmdHelp.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.EGGUIDGMorButtonHelp)

	End Sub
	
	''' <summary>
	''' Recomputes whether OK can be pressed. The unit count and reference unit must be filled, no
	''' crossing field may exceed 7, and the global UI mode must be EUICMConnect. Empty crossing
	''' fields are skipped, so they count as valid.
	''' </summary>
	Private Sub UpdateContext()
		Dim enableOK As Boolean
		Dim valcheck As Boolean
		
		enableOK = True
		valcheck = True
		
        If Trim(mskUnit.Text) = "" Then
            enableOK = False
        End If
        If Trim(GEcboRef.BoundText) = "" Then
            enableOK = False
        End If
        ' Example: "9" in crossing 1 gives 9 > 7 and clears valcheck, while "7" passes. The same
        ' test repeats for fields 2 to 7.
        If mskCrossing1.Text <> "" Then
            If CShort(mskCrossing1.Text) > 7 Then
                valcheck = False
            End If
        End If
        If mskCrossing2.Text <> "" Then
            If CShort(mskCrossing2.Text) > 7 Then
                valcheck = False
            End If
        End If
        If mskCrossing3.Text <> "" Then
            If CShort(mskCrossing3.Text) > 7 Then
                valcheck = False
            End If
        End If
        If mskCrossing4.Text <> "" Then
            If CShort(mskCrossing4.Text) > 7 Then
                valcheck = False
            End If
        End If
        If mskCrossing5.Text <> "" Then
            If CShort(mskCrossing5.Text) > 7 Then
                valcheck = False
            End If
        End If
        If mskCrossing6.Text <> "" Then
            If CShort(mskCrossing6.Text) > 7 Then
                valcheck = False
            End If
        End If
        If mskCrossing7.Text <> "" Then
            If CShort(mskCrossing7.Text) > 7 Then
                valcheck = False
            End If
        End If

        ' The warning appears on every call while any crossing is above 7. Since each change
        ' handler calls this method, it shows again on each further edit until the value is
        ' corrected.
        If Not valcheck Then
            Dim lstrMessage As String
            lstrMessage = GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.Mess)
            GUI.GMessageBox.Exclamation(lstrMessage, GGlobal.MMessage.FindMessage(EDialog.ACSKISECTION, ELabel.Title))
            enableOK = False
        End If

		cmdOK.Enabled = enableOK And GGlobal.UI.CurrentMode = EUIControlMode.EUICMConnect
	End Sub
	
	''' <summary>
	''' Gives all seven section combos the same data source and query, with Code as the bound value
	''' and Label as the shown text.
	''' </summary>
	Private Sub LoadCombo()

		Dim LCol As New Collection
		Dim SQL As String

        'Standard SQL statement to access the database
        SQL = "SELECT SDCode AS Code,SDLabel AS Label FROM ACSkiSection"
		' The UNION adds a row with Code '0' and an empty label, so each combo offers a blank
		' choice. A stored section number of 0 selects it on load, and a blank choice saves back
		' as 0.
		SQL = SQL & " UNION"
        SQL = SQL & " SELECT '0' AS Code, '' AS Label FROM ACSkiSection"
        'Populate the section combobox
        GcboSection1.DSN = UpgradeSupport.GGSDC.DSN
        GcboSection1.SQL = SQL
        GcboSection1.BoundColumn = "Code"
        GcboSection1.ListField = "Label"
        GcboSection2.DSN = UpgradeSupport.GGSDC.DSN
        GcboSection2.SQL = SQL
        GcboSection2.BoundColumn = "Code"
        GcboSection2.ListField = "Label"
        GcboSection3.DSN = UpgradeSupport.GGSDC.DSN
        GcboSection3.SQL = SQL
        GcboSection3.BoundColumn = "Code"
        GcboSection3.ListField = "Label"
        GcboSection4.DSN = UpgradeSupport.GGSDC.DSN
        GcboSection4.SQL = SQL
        GcboSection4.BoundColumn = "Code"
        GcboSection4.ListField = "Label"
        GcboSection5.DSN = UpgradeSupport.GGSDC.DSN
        GcboSection5.SQL = SQL
        GcboSection5.BoundColumn = "Code"
        GcboSection5.ListField = "Label"
        GcboSection6.DSN = UpgradeSupport.GGSDC.DSN
        GcboSection6.SQL = SQL
        GcboSection6.BoundColumn = "Code"
        GcboSection6.ListField = "Label"
        GcboSection7.DSN = UpgradeSupport.GGSDC.DSN
        GcboSection7.SQL = SQL
        GcboSection7.BoundColumn = "Code"
        GcboSection7.ListField = "Label"
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ' Opens the help topic with this form's window handle as owner.
        GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIControlInterface_LawControl.htm")
    End Sub
    ''' <summary>
    ''' Saves only after a change handler has set Modify. Otherwise no field is copied and no
    ''' transaction opens, and eventuality keeps its initial value for the Select below.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim eventuality As GSDControl.GDeclaration.EControlError
        Dim success As Boolean = True

        If Modify Then

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            'Common information
            ACSkiSectionCredit.SDNumberOfUnit = CInt(mskUnit.Text)
            ' The reference unit and both periods are stored as Short codes taken from the bound
            ' combos' BoundText. OK can only be enabled by UpdateContext once the unit text above
            ' is non-blank.
            ACSkiSectionCredit.SDRefUnit = CShort(GEcboRef.BoundText)
            ACSkiSectionCredit.SDEndValidity = CShort(GEcboPeriod1.BoundText)
            ACSkiSectionCredit.SDUntilValidity = CShort(GEcboPeriod2.BoundText)

            'Enter specific information 
            ACSkiSectionCredit.ACSkiValidity_SDInternalRef = VSDInternalRef
            ' Blank crossing or section fields are stored as 0, the same value Load turns back
            ' into a blank. For example, an empty crossing 2 saves SDSection2 = 0 and reloads as
            ' an empty field.
            ACSkiSectionCredit.SDSection1 = CShort(IIf(mskCrossing1.Text <> "", mskCrossing1.Text, 0))
            ACSkiSectionCredit.SDNumSection1 = CInt(IIf(GcboSection1.BoundText <> "", GcboSection1.BoundText, 0))
            ACSkiSectionCredit.SDSection2 = CShort(IIf(mskCrossing2.Text <> "", mskCrossing2.Text, 0))
            ACSkiSectionCredit.SDNumSection2 = CInt(IIf(GcboSection2.BoundText <> "", GcboSection2.BoundText, 0))
            ACSkiSectionCredit.SDSection3 = CShort(IIf(mskCrossing3.Text <> "", mskCrossing3.Text, 0))
            ACSkiSectionCredit.SDNumSection3 = CInt(IIf(GcboSection3.BoundText <> "", GcboSection3.BoundText, 0))
            ACSkiSectionCredit.SDSection4 = CShort(IIf(mskCrossing4.Text <> "", mskCrossing4.Text, 0))
            ACSkiSectionCredit.SDNumSection4 = CInt(IIf(GcboSection4.BoundText <> "", GcboSection4.BoundText, 0))
            ACSkiSectionCredit.SDSection5 = CShort(IIf(mskCrossing5.Text <> "", mskCrossing5.Text, 0))
            ACSkiSectionCredit.SDNumSection5 = CInt(IIf(GcboSection5.BoundText <> "", GcboSection5.BoundText, 0))
            ACSkiSectionCredit.SDSection6 = CShort(IIf(mskCrossing6.Text <> "", mskCrossing6.Text, 0))
            ACSkiSectionCredit.SDNumSection6 = CInt(IIf(GcboSection6.BoundText <> "", GcboSection6.BoundText, 0))
            ACSkiSectionCredit.SDSection7 = CShort(IIf(mskCrossing7.Text <> "", mskCrossing7.Text, 0))
            ACSkiSectionCredit.SDNumSection7 = CInt(IIf(GcboSection7.BoundText <> "", GcboSection7.BoundText, 0))

            ' Add or update a section credit
            UpgradeSupport.GGSDC.BeginTransaction()
            ' Both stores open a transaction before any write. Both are later ended with the same
            ' success flag, so they receive the same outcome.
            UpgradeSupport.GGSD370.BeginTransaction()
            ' Create, set in Load, picks between inserting a new credit and updating the one
            ' found.
            If Create Then
                success = ACSkiSectionCredit.AddNew(False)
            Else
                success = ACSkiSectionCredit.Update(False)
            End If
            ' The second store is updated only after the first write succeeded. The error code
            ' records which step failed: EGOErrorOnCurrent for the add or update,
            ' EGOErrorOnDatabase for UpdateSectionCredit.
            If success Then
                success = UpgradeSupport.GGSD370.UpdateSectionCredit(ACSkiSectionCredit, False)
                If Not success Then
                    eventuality = EControlError.EGOErrorOnDatabase
                End If
            Else
                eventuality = EControlError.EGOErrorOnCurrent
            End If

            UpgradeSupport.GGSDC.EndTransaction(success)
            UpgradeSupport.GGSD370.EndTransaction(success)
            If success Then
                eventuality = EControlError.EGONoError
            End If

            Me.Cursor = System.Windows.Forms.Cursors.Default


        End If ' bModif

        'Exit
        Select Case eventuality
            ' On success the dialog closes. On either failure the error held by GGSDC is shown and
            ' the dialog still closes, so the typed values are not kept.
            Case EControlError.EGONoError
                Close()
            Case EControlError.EGOErrorOnCurrent, EControlError.EGOErrorOnDatabase
                GUI.GErrorMessage.Display(UpgradeSupport.GGSDC.Error, True)
                Close()
            Case Else
                ' Do nothing - user re-prompt for typing information
        End Select
    End Sub

    ''' <summary>
    ''' Order matters here. Captions come first, and the three coded combos get language, database
    ''' and domain before any value is bound to them. LoadCombo runs before the section BoundText
    ''' values are set, so those combos already have their query. UpdateContext runs last so that OK
    ''' reflects the loaded or default values.
    ''' </summary>
    Private Sub frmACSkiSectionCredit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		LoadMessage()

        'Initialize quantity units combobox
        GEcboRef.Language = UpgradeSupport.GB.Language
        GEcboRef.DatabaseName = GGlobal.UI.MDataBaseName
        GEcboRef.Domain = CStr(EComboDomain.ECDDuration)
        GEcboPeriod1.Language = UpgradeSupport.GB.Language
        GEcboPeriod1.DatabaseName = GGlobal.UI.MDataBaseName
        GEcboPeriod1.Domain = CStr(GDeclaration.EComboDomain.ECDValidityPeriod1)
        GEcboPeriod2.Language = UpgradeSupport.GB.Language
        GEcboPeriod2.DatabaseName = GGlobal.UI.MDataBaseName
        GEcboPeriod2.Domain = CStr(GDeclaration.EComboDomain.ECDValidityPeriod2)

		lblSDInternalRef.Text = CStr(VSDInternalRef)
		lblSDDomain.Text = VSDLabel

        LoadCombo()

        ' A found credit fills ACSkiSectionCredit, so its values are copied to the screen and OK
        ' will later call Update.
        If UpgradeSupport.GGSDC.FindSectionCredit(VSDInternalRef, ACSkiSectionCredit) Then
            'A section credit already exists
            'Fill appropriate information on the screen
            mskUnit.Text = CStr(ACSkiSectionCredit.SDNumberOfUnit)
            GEcboRef.BoundText = CStr(ACSkiSectionCredit.SDRefUnit)
            GEcboPeriod1.BoundText = CStr(ACSkiSectionCredit.SDEndValidity)
            GEcboPeriod2.BoundText = CStr(ACSkiSectionCredit.SDUntilValidity)
            GcboSection1.BoundText = CStr(ACSkiSectionCredit.SDNumSection1)
            ' A stored crossing of 0 shows as a blank field; e.g. SDSection1 = 0 gives "" while 4
            ' gives "4".
            mskCrossing1.Text = CStr(IIf(ACSkiSectionCredit.SDSection1 = 0, "", ACSkiSectionCredit.SDSection1))
            GcboSection2.BoundText = CStr(ACSkiSectionCredit.SDNumSection2)
            mskCrossing2.Text = CStr(IIf(ACSkiSectionCredit.SDSection2 = 0, "", ACSkiSectionCredit.SDSection2))
            GcboSection3.BoundText = CStr(ACSkiSectionCredit.SDNumSection3)
            mskCrossing3.Text = CStr(IIf(ACSkiSectionCredit.SDSection3 = 0, "", ACSkiSectionCredit.SDSection3))
            GcboSection4.BoundText = CStr(ACSkiSectionCredit.SDNumSection4)
            mskCrossing4.Text = CStr(IIf(ACSkiSectionCredit.SDSection4 = 0, "", ACSkiSectionCredit.SDSection4))
            GcboSection5.BoundText = CStr(ACSkiSectionCredit.SDNumSection5)
            mskCrossing5.Text = CStr(IIf(ACSkiSectionCredit.SDSection5 = 0, "", ACSkiSectionCredit.SDSection5))
            GcboSection6.BoundText = CStr(ACSkiSectionCredit.SDNumSection6)
            mskCrossing6.Text = CStr(IIf(ACSkiSectionCredit.SDSection6 = 0, "", ACSkiSectionCredit.SDSection6))
            GcboSection7.BoundText = CStr(ACSkiSectionCredit.SDNumSection7)
            mskCrossing7.Text = CStr(IIf(ACSkiSectionCredit.SDSection7 = 0, "", ACSkiSectionCredit.SDSection7))
            Create = False
        Else
            ' Initialize values
            mskUnit.Text = "1"
            ' Defaults for a new credit are one unit and the no-constraint, no-end-validity and
            ' no-date codes. The section combos and crossing fields are not set here.
            GEcboRef.BoundText = CStr(EGDRefUnit.ERUNoValidityConstraint)
            GEcboPeriod1.BoundText = CStr(EGDEndValidity.EERONoEndValidity)
            GEcboPeriod2.BoundText = CStr(EGDUntilValidity.EGDUNoDate)
            Create = True
        End If

        UpdateContext()
    End Sub

    ''' <summary>
    ''' Releases the connections of the three coded combos. On Error Resume Next lets the remaining
    ''' closes run even if one fails, and On Error GoTo 0 restores normal error handling.
    ''' </summary>
    Private Sub frmACSkiSectionCredit_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        On Error Resume Next
        GEcboRef.GConnectClose()
        GEcboPeriod1.GConnectClose()
        GEcboPeriod2.GConnectClose()
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Every change handler follows the same pattern: it marks the form modified so OK will save,
    ''' then re-evaluates the OK button.
    ''' </summary>
    Private Sub GcboSection1_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboSection1.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub GcboSection2_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboSection2.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub GcboSection3_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboSection3.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub GcboSection4_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboSection4.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub GcboSection5_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboSection5.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub GcboSection6_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboSection6.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub GcboSection7_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GcboSection7.Change
        Modify = True
        UpdateContext()
    End Sub

    ''' <summary>
    ''' Period and reference changes also re-check the required fields, so clearing the reference
    ''' disables OK.
    ''' </summary>
    Private Sub GEcboPeriod1_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboPeriod1.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub GECboPeriod2_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboPeriod2.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub GEcboRef_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboRef.Change
        Modify = True
        UpdateContext()
    End Sub

    ''' <summary>
    ''' Clearing the unit count disables OK through UpdateContext.
    ''' </summary>
    Private Sub mskUnit_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskUnit.Change
        Modify = True
        UpdateContext()
    End Sub
    ''' <summary>
    ''' Scans the first nbrSection items of Combo for one whose item data equals NumSection and
    ''' returns that item's text. Returns an empty string when none matches or when nbrSection is
    ''' zero or less, since the loop then never runs.
    ''' </summary>
    Private Function FindIndex(ByRef Combo As System.Windows.Forms.ComboBox, ByRef NumSection As Integer) As String
        Dim i As Short

        For i = 0 To nbrSection - 1
            If Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(Combo, i) = NumSection Then
                FindIndex = CStr(Combo.Items.Item(i))
                Exit Function
            End If
        Next

        'Not found
        FindIndex = ""

    End Function

    ''' <summary>
    ''' Crossing edits re-run the range check, so an entry above 7 raises the warning at once and
    ''' disables OK.
    ''' </summary>
    Private Sub mskCrossing1_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskCrossing1.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub mskCrossing2_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskCrossing2.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub mskCrossing3_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskCrossing3.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub mskCrossing4_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskCrossing4.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub mskCrossing5_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskCrossing5.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub mskCrossing6_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskCrossing6.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub mskCrossing7_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskCrossing7.Change
        Modify = True
        UpdateContext()
    End Sub
End Class

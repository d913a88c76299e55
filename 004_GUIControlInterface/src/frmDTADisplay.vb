' This form runs one of two jobs picked by Destination: a contractor import or a B2B export of
' contract customers. It writes a text log into txtProcess and shows progress in PrgBar. Load sets
' the captions from the message table. CmdRun_Click initialises the DTA link, then calls
' ImportCatalog or ExportB2B. Importer events add log lines, show errors and move the bar.
' ProcessRuning is set while a job runs, and UpdateContext reads it to decide whether Close is
' enabled.
Imports System.Drawing
Imports System.Windows.Forms
Imports GDeclaration = GUI.GDeclaration


Public Class frmDTADisplay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Domain key that is passed with every ELabel value to FindMessage, so each lookup returns
    ''' this form's text.
    ''' </summary>
    Private Const MyDomain As GDeclaration.EUIControlDomain = GDeclaration.EUIControlDomain.frmDTADisplay

    ''' <summary>
    ''' Each value is a message id inside MyDomain, so a number must not be changed without changing
    ''' the message table too.
    ''' </summary>
    Private Enum ELabel
        LblTitleImport = 1
        LblTitleExport = 2
        LblViewLog = 3
        LblProcessingContr = 4
        LblContactorsOK = 5
        LblImportOK = 6
        LblImportNOK = 7
        LblContractorNOK = 8
        LblProcessingB2B = 9
        LblTransfertB2B = 10
        ErrConnection = 11 'Unable to connect to remote database
        lblRunImport = 12 'Import
        lblRunExport = 13 'Export
        lblNoB2B = 14
        lblB2BEndSuccessful = 15
        lblCheckVersion = 16 'Flag to start the Contractor file even if it has not the same version number
    End Enum

    Public Enum Usage
        None = 0
        ContractorImport = 1
        B2BExport = 2
    End Enum

    ''' <summary>
    ''' The caller sets this before the form loads. None closes the form in Load, and CmdRun_Click
    ''' sends any value other than ContractorImport to ExportB2B.
    ''' </summary>
    Public Destination As Usage

    '[ATTENTION] Call the GDTGlobal class even if the DTA app is not compiled (empty class) 
    Private DTALink As New GDTAImport.GDTGlobal

    ''' <summary>
    ''' Both objects come from DTALink when the form is constructed. WithEvents lets the handlers
    ''' below bind to Importer; no handlers for Exporter appear here.
    ''' </summary>
    Private WithEvents Importer As GDTAImport.GImporter = DTALink.GDTAImp.Importer
    Private WithEvents Exporter As GDTAImport.GB2BExporter = DTALink.GDTAImp.Exporter

    ''' <summary>
    ''' True from a successful Init until the chosen job returns; UpdateContext turns it into the
    ''' enabled state of CmdClose.
    ''' </summary>
    Private ProcessRuning As Boolean

    Private Sub frmDTADisplay_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmDTADisplay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (Destination = Usage.None) Then
            Me.Close()
        End If

        CmdClose.Enabled = False 'Avoid user to quit application during DTA sending
        PrgBar.Visible = False
        LoadMessage()
        ' ProcessRuning is still False at this point, so this call leaves CmdClose enabled.
        UpdateContext()
    End Sub

    Private Sub UpdateContext()
        CmdClose.Enabled = Not ProcessRuning
    End Sub

    Private Sub LoadMessage()
        ' With None neither branch runs, so the title and run caption are left unset.
        If (Destination = Usage.ContractorImport) Then
            Me.Text = GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.LblTitleImport)
            CmdRun.Text = GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.lblRunImport)
        End If
        If (Destination = Usage.B2BExport) Then
            Me.Text = GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.LblTitleExport)
            CmdRun.Text = GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.lblRunExport)
        End If

        ' The Close caption comes from the shared global messages, not from MyDomain.
        Me.CmdClose.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.BtClose)
    End Sub


#Region "Input"
    Private Sub CmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Connects to the inventory, checks the contractors with or without the version test, and
    ''' imports only when the check passes.
    ''' </summary>
    Private Sub ImportCatalog(ByVal WithVersionCheck As Boolean)
        Dim CheckVersionOK As Boolean
        If (DTALink.GDTAImp.ConnectInventory()) Then
            txtProcess.AppendText(GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.LblProcessingContr) & ControlChars.NewLine & ControlChars.NewLine)
            ' The job runs on the UI thread inside the click handler, so without Refresh the new
            ' text would not paint until the job ends.
            Me.Refresh()
            'Start transfert
            If (Importer.CheckContractors(WithVersionCheck, CheckVersionOK)) Then
                txtProcess.AppendText(ControlChars.NewLine & GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.LblContactorsOK) & ControlChars.NewLine & ControlChars.NewLine)
                If (Importer.ImportContractors(WithVersionCheck)) Then
                    txtProcess.AppendText(ControlChars.NewLine & GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.LblImportOK) & ControlChars.NewLine)
                Else
                    txtProcess.AppendText(ControlChars.NewLine & GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.LblImportNOK) & ControlChars.NewLine)
                End If
            Else
                ' When the check fails but CheckVersionOK is True, the success message is shown
                ' even though ImportContractors was not called.
                If (CheckVersionOK) Then
                    txtProcess.AppendText(ControlChars.NewLine & GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.LblImportOK) & ControlChars.NewLine)
                Else
                    txtProcess.AppendText(ControlChars.NewLine & GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.LblContractorNOK) & ControlChars.NewLine)
                End If
            End If
        Else
            txtProcess.AppendText(GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.ErrConnection) & ControlChars.NewLine & ControlChars.NewLine)
        End If
    End Sub

    Private Sub Importer_ErrorEvent(ByVal err As GBasic.GError) Handles Importer.ErrorEvent
        GUI.GErrorMessage.Display(err)
    End Sub

    ''' <summary>
    ''' Each message from the importer becomes one log line and is painted at once, for the same
    ''' UI-thread reason as in ImportCatalog.
    ''' </summary>
    Private Sub Importer_MessageEvent(ByVal message As String) Handles Importer.MessageEvent
        txtProcess.AppendText(message & ControlChars.NewLine)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Makes two passes over the company's contract customers: the first only counts them to size
    ''' the progress bar, and the second transfers each one.
    ''' </summary>
    Private Sub ExportB2B()
        Dim nbContractCustomers As Integer = 0
        Dim Res As Boolean
        Dim TransferFailed As Boolean = False

        If (DTALink.GDTAImp.ConnectContact()) Then
            txtProcess.AppendText(GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.LblProcessingB2B) & ControlChars.NewLine & ControlChars.NewLine)
            Me.Refresh()

            Exporter.InitRemoteServer(DTALink.GDTAImp.RemoteDB, GGlobal.UI.Company.Value)

            Dim objContr As New GData.GContractCustomer
            Res = GData.GContractCustomerCollection.GetInstance().FindFirstContractCustomer(GGlobal.UI.Company, True, objContr)
            Do While (Res)
                nbContractCustomers = nbContractCustomers + 1
                Res = GData.GContractCustomerCollection.GetInstance().FindNextContractCustomer(objContr)
            Loop

            'Init PrgBar
            PrgBar.Value = 0
            PrgBar.Maximum = nbContractCustomers
            PrgBar.Step = 1

            Res = GData.GContractCustomerCollection.GetInstance().FindFirstContractCustomer(GGlobal.UI.Company, True, objContr)
            Do While (Res)
                PrgBar.PerformStep()
                ' FindNext is called only after a successful transfer, so the first failure ends
                ' the loop. Example: with 3 customers where the second fails, the bar steps twice,
                ' two transfer lines are logged, and TransferFailed stays True.
                Res = DTALink.GDTAImp.Exporter.TransfertAndUpdate(objContr)
                TransferFailed = Not Res
                txtProcess.AppendText(GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.LblTransfertB2B) & " " & objContr.Name.Value & ControlChars.NewLine)
                If Res Then
                    Res = GData.GContractCustomerCollection.GetInstance().FindNextContractCustomer(objContr)
                End If
            Loop

            ' With no customers lblNoB2B is logged. After a failed transfer no closing message is
            ' written.
            If (nbContractCustomers = 0) Then
                txtProcess.AppendText(GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.lblNoB2B) & ControlChars.NewLine & ControlChars.NewLine)
            ElseIf Not TransferFailed Then
                txtProcess.AppendText(GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.lblB2BEndSuccessful) & ControlChars.NewLine & ControlChars.NewLine)
            End If
        Else
            txtProcess.AppendText(GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.ErrConnection) & ControlChars.NewLine & ControlChars.NewLine)
        End If
    End Sub

    ''' <summary>
    ''' CmdRun is disabled here and is not enabled again in this method.
    ''' </summary>
    Private Sub CmdRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdRun.Click
        Dim ImportWithVersionCheck As Boolean

        CmdRun.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        ' Company must be set before Init runs.
        DTALink.GDTAImp.Company = GGlobal.UI.Company
        ' If Init fails, no job runs and no message is logged; only the cursor and CmdClose are
        ' reset.
        If (DTALink.GDTAImp.Init()) Then
            ProcessRuning = True
            PrgBar.Visible = True

            If (Destination = Usage.ContractorImport) Then
                If (GGlobal.UI.Cashier.IsAdmin()) Then
                    ' An admin who answers Yes starts the import without the version check. Any
                    ' other answer, and every non-admin, keeps the check.
                    If (MsgBox(GGlobal.MMessage.FindMessage(MyDomain, Me.ELabel.lblCheckVersion), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes) Then
                        ImportWithVersionCheck = False
                    Else
                        ImportWithVersionCheck = True
                    End If
                Else
                    ImportWithVersionCheck = True
                End If

                ImportCatalog(ImportWithVersionCheck)
            Else
                ExportB2B()
            End If

            ProcessRuning = False
        End If

        Me.Cursor = Cursors.Default
        UpdateContext()
    End Sub

    ''' <summary>
    ''' A call with CurrentObject 0 resets the bar to a maximum of TotalObjects, and each later call
    ''' adds one step. Example: with TotalObjects 50, calls 1 to 50 fill the bar.
    ''' </summary>
    Private Sub Importer_ProgressEvent(ByVal TotalObjects As Integer, ByVal CurrentObject As Integer) Handles Importer.ProgressEvent
        If (CurrentObject = 0) Then
            PrgBar.Value = 0
            PrgBar.Maximum = TotalObjects
            PrgBar.Step = 1
        Else
            PrgBar.PerformStep()
        End If

        PrgBar.Refresh()
    End Sub
#End Region

End Class

' Holds the program's shared state and helpers: start-up, message lookups, a store of current rows
' keyed by trimmed strings, bit-count arithmetic, and the layout of grid columns together with the
' filter controls above them. Main creates UI, sets its mode from the command line and calls
' UI.Init. After that it either runs the unattended export/import path and ends, or shows the
' connection dialog and then the main window. The text lookups go through MMessage, each with a
' fixed message group number. FindDefaultDomain and MakeColumnsAndFilters read UI.Company, so they
' depend on that start-up having run.
Imports GUIControlInterface.GDeclaration.EUIControlMode
Imports C1.Win.C1TrueDBGrid
Imports Torvozo.Internationalization
Imports GSDControl
Imports GDTAImport

Module GGlobal

#Region "Fields"

    ''' <summary>
    ''' Created in Main before Init is called; the helpers that read it are only usable after
    ''' start-up.
    ''' </summary>
    Public UI As GGUIControlInterface
    Public MHelp As GBasic.GMHelp
    Public MMessage As GBasic.GMMessage
    Public Config As GBasic.GConfig
    ''' <summary>
    ''' Keyed by the trimmed key, since ChangeCurRows and GetCurRows both trim, so keys that differ
    ''' only by outer spaces share one entry.
    ''' </summary>
    Public CurRows As Collection

    ''' <summary>
    ''' Command-line argument that makes Main choose the no-connect mode.
    ''' </summary>
    Private Const CNCDATABASE As String = "ncdatabase"

    Public Const CGCOMPANY As String = "ADMIN"

    Public bControlSDSkiActivated As Boolean
    Public bControlSDHS2Activated As Boolean

    Public MDIMainWindow As frmControlInterface
    ''' <summary>
    ''' Set in Main when an argument starts with "auto" in any letter case; it makes Main run
    ''' RunAutomatic and end instead of opening any window.
    ''' </summary>
    Friend autorun As Boolean

    ''' <summary>
    ''' Shared colours given as packed signed ARGB integers.
    ''' </summary>
    Public Blue As Color = Color.FromArgb(-2560002)
    Public Blue1 As Color = Color.FromArgb(-10180158)
    Public Blue2 As Color = Color.FromArgb(-10180118)
    Public Blue3 As Color = Color.FromArgb(-10171393)
    Public Blue4 As Color = Color.FromArgb(-10206721)
    Public Orange As Color = Color.FromArgb(-418038)
    Public Orange1 As Color = Color.FromArgb(-408310)
    Public Orange2 As Color = Color.FromArgb(-140538)
    Public Green As Color = Color.FromArgb(-3146033)
    Public Yellow As Color = Color.FromArgb(-64)
    Public Grey As Color = Color.FromArgb(-3026479)
    Public Pink As Color = Color.FromArgb(-200963)
    Public Cyan As Color = Color.FromArgb(-3211265)

    Private Enum ELabel
        ErrorNoAccessControlDefined
    End Enum

    ''' <summary>
    ''' The mode in which the program works with the access-control server (UI.CurrentMode).
    ''' </summary>
    Public Enum EACSO
        ''' <summary>
        ''' Has the same value as EUICMConnect, so it can be compared directly with UI.CurrentMode.
        ''' </summary>
        STATION = EUIControlMode.EUICMConnect
    End Enum

#End Region 'Fields

#Region "Methods"

    ''' <summary>
    ''' Message group 49 holds this module's own labels, indexed by the enum value.
    ''' </summary>
    Private Function FindMsg(ByVal num As ELabel) As String
        Return MMessage.FindMessage(49, CInt(num))
    End Function

    '''<summary>
    ''' Standard Main function for the project
    ''' </summary>
    ''' <remarks></remarks>
    <STAThread>
    Public Sub Main()

        ' activates the handle exception
        GBasicCS.HandleException.ActivateExceptionHandler()

        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        Try

            autorun = False
            Dim param As String = ""

            ' UBound of the process list is its count minus one, so a value above zero means
            ' another process with this name is already running, and this one quits.
            If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then Exit Sub

            UI = New GGUIControlInterface

            ' Every argument sets the mode, so the last argument decides: ncdatabase gives
            ' no-connect, anything else gives connect. With several arguments starting with auto,
            ' the last one is kept for RunAutomatic.
            If My.Application.CommandLineArgs.Count > 0 Then

                For Each str As String In My.Application.CommandLineArgs
                    If str = CNCDATABASE Then ' DATABASE 

                        UI.CurrentMode = EUICMNoConnect

                    Else

                        UI.CurrentMode = EUICMConnect

                        If str.ToLower.StartsWith("auto") Then
                            param = str
                            autorun = True
                        End If

                    End If
                Next
            End If

            ' The automatic run, the access-control check and every form come after Init; on
            ' failure the error is shown and start-up stops.
            If Not UI.Init Then
                GUI.GErrorMessage.Display(GB.Error, True)
                Return
            End If

            ' The automatic run never reaches the dialog or the main window; End stops the process
            ' right after it.
            If autorun Then
                RunAutomatic(param)
                End
            End If

            ' Interactive use needs an access-control setup; without one, the label from group 49
            ' is shown and the program stops.
            If GAccessControl.CurrentAccessControl Is Nothing Then
                MsgBox(FindMsg(ELabel.ErrorNoAccessControlDefined))
                Exit Sub
            End If

            ' Any result other than OK from the connection dialog closes the program without
            ' opening the main window.
            Dim F As New frmConnect

            ' Connection screen
            If F.ShowDialog <> DialogResult.OK Then
                Return
            End If

            MDIMainWindow = New frmControlInterface
            ' Runs the message loop until the main window closes. The Finally below then releases
            ' the resource file manager, also after the early returns inside the Try.
            Application.Run(MDIMainWindow)

        Finally
            ResourceFileManager.MyInstance.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the value by removing the old entry and adding the new one, because a Collection
    ''' item cannot be reassigned in place.
    ''' </summary>
    Public Sub ChangeCurRows(ByVal Key As String, ByVal V As String)
        CurRows.Remove(Trim(Key))
        CurRows.Add(V, Trim(Key))
    End Sub

    ''' <summary>
    ''' The key is trimmed the same way as when it was saved, and the stored value is returned as a
    ''' string.
    ''' </summary>
    Public Function GetCurRows(ByVal Key As String) As String
        Return CStr(CurRows(Trim(Key)))
    End Function

    ''' <summary>
    ''' Stores V only when nbr is positive; a zero or negative count stores an empty string under
    ''' the key instead.
    ''' </summary>
    Public Sub SaveCurRows(ByVal Key As String, ByVal nbr As Integer, ByVal V As String)
        If nbr > 0 Then
            ChangeCurRows(Key, V)
        Else
            ChangeCurRows(Key, "")
        End If
    End Sub

    ''' <summary>
    ''' Counts how many doublings of p, starting from 1, are needed to exceed Days, which is the bit
    ''' length of Days, and then adds one. Example: Days = 5 gives p = 2, 4, 8, so n = 3 and the
    ''' result is 4. Days = 1 gives 2. Zero returns 0, and a negative value skips the loop and
    ''' returns 1.
    ''' </summary>
    Public Function NumBits(ByVal Days As Integer) As Integer
        If Days = 0 Then
            NumBits = 0
        Else
            Dim n As Integer = 0
            Dim p As Integer = 1
            Do While Days >= p
                p = p * 2
                n = n + 1
            Loop
            NumBits = n + 1
        End If
    End Function

    ''' <summary>
    ''' Inverse of NumBits: it raises 2 to the power NumBits - 1, then subtracts 1, giving the
    ''' largest day count whose NumBits is at most this value. Example: 4 gives 8 - 1 = 7, and
    ''' NumBits(7) is 4. Values of 1 or less skip the loop and return 0.
    ''' </summary>
    Public Function CalcDaysWithNumBits(ByVal NumBits As Integer) As Integer
        Dim t As Integer = 1
        For i As Integer = 1 To NumBits - 1
            t = t * 2
        Next i
        Return t - 1
    End Function

    ''' <summary>
    ''' Searches accessible domain.
    ''' If the company's domain is found it is returned, otherwise the first domain is taken.
    ''' Can return 0 if no domain is found
    ''' </summary>
    ''' <returns>domain code or 0 if no domain is found</returns>
    ''' <remarks></remarks>
    Public Function FindDefaultDomain() As Short
        Dim dom As New GACSkiDomain
        Dim comp As New GACSkiCompany
        Dim allDom() As GACSkiDomain = Nothing

        ' The company lookup and the domain lookup must both succeed. If either fails, the first
        ' entry from GetAllDomains is used, and 0 is returned when that list is null or empty.
        If comp.Find(UI.Company.Code) AndAlso dom.Find(comp.SDCompanyCode) Then
            Return dom.SDDomainCode
        Else
            allDom = GACSkiDomain.GetAllDomains
            If allDom IsNot Nothing AndAlso allDom.Length > 0 Then
                Return allDom(0).SDDomainCode
            End If
        End If

        Return 0
    End Function

    ''' <summary>
    ''' The argument selects the work. autob2b runs only the contract-customer export, autoimport
    ''' runs only the contractor import, and auto runs both, export first. Any other value only
    ''' shows the tray icon, which Finally disposes even if a step throws.
    ''' </summary>
    Private Sub RunAutomatic(ByVal cm As String)
        Dim NTask As New NotifyIcon
        Dim ret As Boolean
        Try

        NTask.Icon = GGPL.GetApplicationIcon(GPLApplication.ApplicationEnum.GDTAImport)
        NTask.Text = GGPL.GetApplicationName(GPLApplication.ApplicationEnum.GDTAImport)
        NTask.Visible = True

        Dim autoinit As New GDTAImport.GDTGlobal
        autoinit.GDTAImp.Init()

        If cm.ToLower = "autob2b" Or cm.ToLower = "auto" Then
            If autoinit.GDTAImp.ConnectContact Then
                Dim contcust As New GData.GContractCustomer
                ret = GD.FindFirstContractCustomer(autoinit.GDTAImp.Company, True, contcust)
                ' Walks the company's contract customers and exports only those with an empty
                ' external reference. The loop ends after the last customer or at the first failed
                ' export, since a false result skips FindNext.
                Do While ret
                    If String.IsNullOrEmpty(contcust.ExternalRef.ToString) Then ret = autoinit.GDTAImp.Exporter.TransfertAndUpdate(contcust)
                    If ret Then ret = GD.FindNextContractCustomer(contcust)
                Loop
            End If
        End If

        If cm.ToLower = "autoimport" Or cm.ToLower = "auto" Then
            If autoinit.GDTAImp.ConnectInventory Then
                Dim Recomputed As Boolean = False
                ' Contractors are imported only when the check before it succeeds.
                If autoinit.GDTAImp.Importer.CheckContractors(True, Recomputed) Then ret = autoinit.GDTAImp.Importer.ImportContractors(True)
            End If
        End If

        Finally
            NTask.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Gets the law control message
    ''' </summary>
    ''' <param name="law"></param>
    ''' <returns>the law control message</returns>
    Public Function GetMessageLawControl(ByVal law As GSDControl.GDeclaration.ELawControl) As String
        ' Law control texts sit in message group 8, indexed by the enum value.
        Return MMessage.FindMessage(8, CInt(law))
    End Function

    ''' <summary>
    ''' Returns all valid law control
    ''' </summary>
    ''' <param name="withOcc">if true, with occ still authorized</param>
    ''' <returns>a list of law control</returns>
    Public Function GetAllLawControls(ByVal withOcc As Boolean) As GBasic.GMessage()
        ' Six entries are always returned in this order; withOcc appends None, Tunisia and Canada,
        ' for nine in all.
        Dim list As New List(Of GBasic.GMessage)

        list.Add(MMessage.FindMessageObject(8, GSDControl.GDeclaration.ELawControl.Switzerland))
        list.Add(MMessage.FindMessageObject(8, GSDControl.GDeclaration.ELawControl.NontronicSwitzerland))
        list.Add(MMessage.FindMessageObject(8, GSDControl.GDeclaration.ELawControl.Fribourg))
        list.Add(MMessage.FindMessageObject(8, GSDControl.GDeclaration.ELawControl.NontronicFribourg))
        list.Add(MMessage.FindMessageObject(8, GSDControl.GDeclaration.ELawControl.NontronicGermany))
        list.Add(MMessage.FindMessageObject(8, GSDControl.GDeclaration.ELawControl.Poland))

        If withOcc Then
            list.Add(MMessage.FindMessageObject(8, GSDControl.GDeclaration.ELawControl.None))
            list.Add(MMessage.FindMessageObject(8, GSDControl.GDeclaration.ELawControl.Tunisia))
            list.Add(MMessage.FindMessageObject(8, GSDControl.GDeclaration.ELawControl.Canada))
        End If

        Return list.ToArray
    End Function

    ''' <summary>
    ''' Gets the code type message in the current UI language 
    ''' </summary>
    ''' <returns>the code type message</returns>
    Public Function GetMessageCodeType(ByVal codeType As GSDControl.GDeclaration.EGCodeType) As String
        ' Code type texts sit in message group 35, indexed by the enum value.
        Return MMessage.FindMessage(35, CInt(codeType))
    End Function

    ''' <summary>
    ''' Gets all code types
    ''' </summary>
    ''' <returns></returns>
    Public Function GetAllCodeTypes() As GBasic.GMessage()
        ' Nine entries in a fixed order; the list wrapper only turns the inline array into a new
        ' array.
        Return (New List(Of GBasic.GMessage)(New GBasic.GMessage() {
                    MMessage.FindMessageObject(35, GSDControl.GDeclaration.EGCodeType.EGCodeTypeStandard),
                    MMessage.FindMessageObject(35, GSDControl.GDeclaration.EGCodeType.EGCodeTypeTempoSki),
                    MMessage.FindMessageObject(35, GSDControl.GDeclaration.EGCodeType.EGCodeTypeFreeTime),
                    MMessage.FindMessageObject(35, GSDControl.GDeclaration.EGCodeType.EGCodeTypeCheckRight),
                    MMessage.FindMessageObject(35, GSDControl.GDeclaration.EGCodeType.EGCodeTypeCardControl),
                    MMessage.FindMessageObject(35, GSDControl.GDeclaration.EGCodeType.EGCodeTypeFml5),
                    MMessage.FindMessageObject(35, GSDControl.GDeclaration.EGCodeType.EGCodeTypeCheckRightS5),
                    MMessage.FindMessageObject(35, GSDControl.GDeclaration.EGCodeType.PhoneLive),
                    MMessage.FindMessageObject(35, GSDControl.GDeclaration.EGCodeType.TicketNumber)
                })).ToArray()
    End Function

    ''' <summary>
    ''' Prepares the columns and the filters
    ''' </summary>
    ''' <param name="T">grid</param>
    ''' <param name="arrCol">list of columns parameters</param>
    ''' <param name="arrMaskCode">list of filters code</param>
    ''' <param name="arrMaskComp">list of filters company</param>
    Public Sub MakeColumnsAndFilters(ByVal T As C1TrueDBGrid, ByVal arrCol() As SCol, ByVal arrMaskCode() As Control, ByVal arrMaskComp() As Control)

        ' Filters are laid out left to right, starting at the first code filter. The last code
        ' filter is stretched to the right edge of the last one, measured before anything moves.
        ' Because of this, arrMaskCode needs at least arrCol.Length entries, with the first and
        ' last set.
        Dim curL As Integer = arrMaskCode(0).Left 'start
        Dim finL As Integer = arrMaskCode(arrCol.Length - 1).Left + arrMaskCode(arrCol.Length - 1).Width 'end
        Dim colTGrid As Integer = 0

        ' i indexes the arrays, while colTGrid tracks the grid display column, which advances by
        ' two for a column with a company part and by one otherwise.
        For i As Integer = 0 To arrCol.Length - 1

            Dim col As Color = arrCol(i).color 'color
            Dim coli As Integer = colTGrid + 1
            Dim siz As Integer = arrCol(i).size 'size

            With T.Splits(0).DisplayColumns(colTGrid)
                .Width = siz
                .Style.HorizontalAlignment = arrCol(i).align
                .HeadingStyle.WrapText = True
                .HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                .HeadingStyle.BackColor = col 'Color 
            End With

            If arrMaskCode(i) IsNot Nothing Then
                With arrMaskCode(i)
                    .BackColor = col 'color  
                    .Left = curL 'position
                    If i = arrCol.Length - 1 Then
                        .Width = finL - arrMaskCode(i).Left 'width
                    Else
                        .Width = siz - 1 'width
                    End If
                End With
            End If

            ' The company column is shown only when the company setting allows it and the column
            ' has one. It is 40 wide, and its filter sits one pixel right of the code column with
            ' width 39. Example: curL = 10 and size 100 put the code filter at 10 with width 99,
            ' the company filter at 111, and the next filter at 152.
            If GGlobal.UI.Company.IsOtherConfigSuppliers And arrCol(i).withCompany Then 'display column company

                With T.Splits(0).DisplayColumns(coli)
                    .Width = 40 'size
                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    .HeadingStyle.WrapText = True
                    .HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                    .HeadingStyle.BackColor = col 'Color 
                End With
                T.Columns(coli).Caption = String.Empty

                If arrMaskComp IsNot Nothing AndAlso arrMaskComp(i) IsNot Nothing Then
                    With arrMaskComp(i)
                        .BackColor = col 'color  
                        .Left = curL + siz + 1 'position
                        .Width = 39 'width
                    End With
                End If

                curL += siz + 40 + 2

            Else 'no column company
                ' A hidden company part still keeps its grid slot, so colTGrid still moves by two
                ' below; only the code width plus a one-pixel gap is added to curL.
                If arrCol(i).withCompany Then
                    If arrMaskComp IsNot Nothing AndAlso arrMaskComp(i) IsNot Nothing Then arrMaskComp(i).Visible = False
                    T.Splits(0).DisplayColumns(coli).Visible = False
                End If

                curL += siz + 1
            End If

            If arrCol(i).withCompany Then
                colTGrid += 2
            Else
                colTGrid += 1
            End If

        Next i
    End Sub

#End Region 'Methods

    ''' <summary>
    ''' Describes one logical column for MakeColumnsAndFilters: its width, its heading and filter
    ''' colour, its cell alignment, and whether a company column follows it in the grid.
    ''' </summary>
    Structure SCol
        Dim size As Integer
        Dim color As Color
        Dim align As C1.Win.C1TrueDBGrid.AlignHorzEnum
        Dim withCompany As Boolean
        ''' <summary>
        ''' Uses near alignment when none is given.
        ''' </summary>
        Public Sub New(ByVal withCompany As Boolean, ByVal size As Integer, ByVal color As Color)
            Me.withCompany = withCompany
            Me.size = size
            Me.color = color
            Me.align = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        End Sub
        Public Sub New(ByVal withCompany As Boolean, ByVal size As Integer, ByVal color As Color, ByVal align As C1.Win.C1TrueDBGrid.AlignHorzEnum)
            Me.withCompany = withCompany
            Me.size = size
            Me.color = color
            Me.align = align
        End Sub
    End Structure

End Module

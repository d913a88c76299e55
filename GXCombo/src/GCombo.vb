Imports System.ComponentModel
Imports GBasic

''' <summary>
''' A code box (TextProportion of the width, shown when VisibleText) beside a list. The list is
''' the rows of SQL run on DSN: BoundColumn gives each row's code, ListField its text (after the
''' code when Tabul). Typing a code selects its row; choosing a row shows its code. The query runs
''' when the list is first needed after DSN, SQL, BoundColumn or ListField changed; errors are
''' kept in GB.Error.
''' </summary>
Public Class GCombo
    Inherits UserControl
    Implements ISupportInitialize

    ''' <summary>
    ''' The code box. Its Change event drives the list selection through mtxtCode_Change, and
    ''' mcboList_SelectedIndexChanged writes back into it.
    ''' </summary>
    Private WithEvents mtxtCode As New GXMask.GMask
    Private WithEvents mcboList As New ComboBox
    ''' <summary>
    ''' Kept parallel to mcboList.Items: row i of the list shows mItems(i). BoundText and both
    ''' change handlers rely on this, so only Fill may replace it.
    ''' </summary>
    Private mItems As New GItemList
    Private mDSN As String = ""
    Private mSQL As String = ""
    Private mBoundColumn As String = ""
    Private mListField As String = ""
    Private mMDB As GMDB
    ''' <summary>
    ''' Reset by DSN, SQL, BoundColumn and ListField. EnsureLoaded sets it before querying, so a
    ''' failed query is not rerun on each access.
    ''' </summary>
    Private mLoaded As Boolean
    ''' <summary>
    ''' True while one of the two controls is being updated from code. The other control's handler
    ''' then exits instead of updating back, which would loop and raise Change twice.
    ''' </summary>
    Private mSyncing As Boolean
    Private mTabul As Boolean
    Private mVisibleText As Boolean = True
    ''' <summary>
    ''' The fraction of the control's width given to the code box.
    ''' </summary>
    Private mTextProportion As Double = 0.2

    Public Event Change(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        mcboList.DropDownStyle = ComboBoxStyle.DropDownList
        Controls.Add(mtxtCode)
        Controls.Add(mcboList)
    End Sub

    Public Property DSN As String
        Get
            Return mDSN
        End Get
        Set(ByVal value As String)
            ' The open connection belongs to the old DSN, so it is dropped. The next EnsureLoaded
            ' opens one for the new DSN.
            GConnectClose()
            mDSN = If(value, "")
            mLoaded = False
        End Set
    End Property

    Public Property SQL As String
        Get
            Return mSQL
        End Get
        Set(ByVal value As String)
            mSQL = If(value, "")
            mLoaded = False
        End Set
    End Property

    Public Property BoundColumn As String
        Get
            Return mBoundColumn
        End Get
        Set(ByVal value As String)
            mBoundColumn = If(value, "")
            mLoaded = False
        End Set
    End Property

    Public Property ListField As String
        Get
            Return mListField
        End Get
        Set(ByVal value As String)
            mListField = If(value, "")
            mLoaded = False
        End Set
    End Property

    ''' <summary>
    ''' The code of the selected row, "" when none; setting it selects the row with that code.
    ''' </summary>
    Public Property BoundText As String
        Get
            EnsureLoaded()
            Return If(mcboList.SelectedIndex < 0, "", mItems(mcboList.SelectedIndex).Code)
        End Get
        Set(ByVal value As String)
            EnsureLoaded()
            ' FindIndex gives -1 when no code matches, which clears the selection. The match is
            ' exact and case-sensitive against the trimmed value; loaded codes are trimmed too.
            ' Setting the index updates the code box and raises Change through
            ' mcboList_SelectedIndexChanged.
            mcboList.SelectedIndex = mItems.FindIndex(Function(I) I.Code = Trim(value))
        End Set
    End Property

    Public Property SelectedIndex As Integer
        Get
            EnsureLoaded()
            Return mcboList.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            EnsureLoaded()
            mcboList.SelectedIndex = value
        End Set
    End Property

    ''' <summary>
    ''' The text of the code box.
    ''' </summary>
    Public Overrides Property Text As String
        Get
            Return mtxtCode.Text
        End Get
        Set(ByVal value As String)
            ' The list is loaded first so that the code box's Change, raised by GMask when the
            ' text changes, can find the matching row.
            EnsureLoaded()
            mtxtCode.Text = value
        End Set
    End Property

    Public Function GetItemCount() As Integer
        EnsureLoaded()
        Return mItems.Count
    End Function

    ''' <summary>
    ''' Closes the connection of the list's DSN.
    ''' </summary>
    Public Sub GConnectClose()
        If mMDB IsNot Nothing Then mMDB.Close()
        mMDB = Nothing
    End Sub

    Public Property Mask As String
        Get
            Return mtxtCode.Mask
        End Get
        Set(ByVal value As String)
            mtxtCode.Mask = value
        End Set
    End Property

    Public Property MaxLength As Integer
        Get
            Return mtxtCode.MaxLength
        End Get
        Set(ByVal value As Integer)
            mtxtCode.MaxLength = value
        End Set
    End Property

    Public Property UpperLower As Boolean
        Get
            Return mtxtCode.UpperLower
        End Get
        Set(ByVal value As Boolean)
            mtxtCode.UpperLower = value
        End Set
    End Property

    Public Property Tabul As Boolean
        Get
            Return mTabul
        End Get
        Set(ByVal value As Boolean)
            ' Takes effect only at the next Fill; it does not reset mLoaded.
            mTabul = value
        End Set
    End Property

    Public Property VisibleText As Boolean
        Get
            Return mVisibleText
        End Get
        Set(ByVal value As Boolean)
            mVisibleText = value
            ' Runs OnLayout so the code box and list are resized at once.
            PerformLayout()
        End Set
    End Property

    Public Property TextProportion As Double
        Get
            Return mTextProportion
        End Get
        Set(ByVal value As Double)
            mTextProportion = value
            PerformLayout()
        End Set
    End Property

    Public Property GEnabled As Boolean
        Get
            Return Enabled
        End Get
        Set(ByVal value As Boolean)
            Enabled = value
        End Set
    End Property

    Public Property FontSize As Single
        Get
            Return Font.Size
        End Get
        Set(ByVal value As Single)
            Font = New Font(Font.FontFamily, value, Font.Style)
        End Set
    End Property

    Protected ReadOnly Property Items As GItemList
        Get
            Return mItems
        End Get
    End Property

    ''' <summary>
    ''' Shows List, with nothing selected.
    ''' </summary>
    Protected Sub Fill(ByVal List As GItemList)
        ' Taken before the items are cleared, so Change is raised only when a selection was lost.
        Dim Selected As Boolean = mcboList.SelectedIndex >= 0
        Dim Width As Integer = 0
        ' Width is the longest code, passed to GB.Tabul to line the codes up. For example, codes
        ' "7" and "123" give 3.
        For Each Item As GItem In List
            Width = Math.Max(Width, Item.Code.Length)
        Next
        mItems = List
        ' Clearing the items and the code box would otherwise run both handlers. Change is raised
        ' once at the end instead.
        mSyncing = True
        mcboList.Items.Clear()
        For Each Item As GItem In List
            mcboList.Items.Add(If(mTabul, GBGlobal.GB.Tabul(Item.Code, Width) & " " & Item.Label, Item.Label))
        Next
        mtxtCode.Text = ""
        mSyncing = False
        If Selected Then RaiseEvent Change(Me, EventArgs.Empty)
    End Sub

    Private Sub EnsureLoaded()
        ' Until all four settings are non-empty nothing is loaded, and later calls try again.
        If mLoaded OrElse mDSN = "" OrElse mSQL = "" OrElse mBoundColumn = "" OrElse mListField = "" Then Exit Sub
        mLoaded = True
        Dim List As New GItemList
        Dim Table As DataTable = Nothing
        If mMDB Is Nothing Then
            mMDB = New GMDB
            ' A connection that fails to open is dropped, so the list comes out empty and the next
            ' reload tries again.
            If Not mMDB.Init(mDSN) Then mMDB = Nothing
        End If
        ' On a failed connection or query the empty list is still passed to Fill, which clears the
        ' old rows.
        If mMDB IsNot Nothing AndAlso mMDB.ExecuteQueryWithResultNoNbr(mSQL, Table) Then
            For Each Row As DataRow In Table.Rows
                List.Add(New GItem(Trim(Convert.ToString(Row(mBoundColumn))), "", Convert.ToString(Row(mListField))))
            Next
        End If
        Fill(List)
    End Sub

    Private Sub mtxtCode_Change(ByVal sender As Object, ByVal e As EventArgs) Handles mtxtCode.Change
        If mSyncing Then Exit Sub
        mSyncing = True
        ' Unlike the BoundText setter, this ignores case. With codes "AB" and "CD", typing "ab"
        ' selects row 0, and an unknown code gives -1, clearing the list. mSyncing stops the
        ' list's handler from writing back into the box.
        mcboList.SelectedIndex = mItems.FindIndex(Function(I) String.Equals(I.Code, mtxtCode.Text, StringComparison.CurrentCultureIgnoreCase))
        mSyncing = False
        RaiseEvent Change(Me, EventArgs.Empty)
    End Sub

    Private Sub mcboList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mcboList.SelectedIndexChanged
        If mSyncing Then Exit Sub
        mSyncing = True
        ' A cleared selection empties the code box.
        mtxtCode.Text = If(mcboList.SelectedIndex < 0, "", mItems(mcboList.SelectedIndex).Code)
        mSyncing = False
        RaiseEvent Change(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        ' Loads the rows when the control gets focus, so the list is filled before the user opens
        ' it.
        EnsureLoaded()
        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
        MyBase.OnLayout(e)
        ' With a Width of 300 and a proportion of 0.2, the code box is 60 wide and the list starts
        ' at 60 with 240. A hidden code box leaves the whole width to the list.
        Dim TextWidth As Integer = If(mVisibleText, CInt(Width * mTextProportion), 0)
        mtxtCode.Visible = mVisibleText
        mtxtCode.SetBounds(0, 0, TextWidth, Height)
        mcboList.SetBounds(TextWidth, 0, Width - TextWidth, Height)
    End Sub

    ''' <summary>
    ''' Present only to satisfy ISupportInitialize; nothing is deferred during initialisation.
    ''' </summary>
    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class

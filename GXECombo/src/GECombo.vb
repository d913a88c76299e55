Imports System.ComponentModel
Imports GBasic

''' <summary>
''' A list of the messages of one group (Domain) of a message database (DatabaseName, read by
''' GMMessage), in file order, with an empty entry first when EmptyAllowed. BoundText is the
''' number of the selected message. The list is read when first needed after a change of
''' DatabaseName, Domain or EmptyAllowed.
''' </summary>
Public Class GECombo
    Inherits ComboBox
    Implements ISupportInitialize

    Private mMessages As GMMessage
    Private ReadOnly mCodes As New List(Of String)
    Private mLanguage As String = ""
    Private mDatabaseName As String = ""
    Private mDomain As String = ""
    Private mEmptyAllowed As Boolean
    Private mLoaded As Boolean

    Public Event Change(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    ''' <summary>
    ''' The language of the texts; a site's message files hold one language.
    ''' </summary>
    Public Property Language As String
        Get
            Return mLanguage
        End Get
        Set(ByVal value As String)
            mLanguage = If(value, "")
        End Set
    End Property

    Public Property DatabaseName As String
        Get
            Return mDatabaseName
        End Get
        Set(ByVal value As String)
            GConnectClose()
            mDatabaseName = If(value, "")
            mLoaded = False
        End Set
    End Property

    Public Property Domain As String
        Get
            Return mDomain
        End Get
        Set(ByVal value As String)
            mDomain = If(value, "")
            mLoaded = False
        End Set
    End Property

    Public Property EmptyAllowed As Boolean
        Get
            Return mEmptyAllowed
        End Get
        Set(ByVal value As Boolean)
            mEmptyAllowed = value
            mLoaded = False
        End Set
    End Property

    ''' <summary>
    ''' The number of the selected message, "" when none; setting it selects that message.
    ''' </summary>
    Public Property BoundText As String
        Get
            EnsureLoaded()
            Return If(SelectedIndex < 0, "", mCodes(SelectedIndex))
        End Get
        Set(ByVal value As String)
            EnsureLoaded()
            SelectedIndex = mCodes.IndexOf(Trim(value))
        End Set
    End Property

    ''' <summary>
    ''' The text of the selected message.
    ''' </summary>
    Public ReadOnly Property Label As String
        Get
            EnsureLoaded()
            Return If(SelectedIndex < 0, "", CStr(Items(SelectedIndex)))
        End Get
    End Property

    ''' <summary>
    ''' Releases the message database; the list stays.
    ''' </summary>
    Public Sub GConnectClose()
        mMessages = Nothing
    End Sub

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

    Private Sub EnsureLoaded()
        If mLoaded OrElse mDatabaseName = "" OrElse mDomain = "" Then Exit Sub
        mLoaded = True
        Items.Clear()
        mCodes.Clear()
        If mEmptyAllowed Then
            Items.Add("")
            mCodes.Add("")
        End If
        If mMessages Is Nothing Then
            mMessages = New GMMessage
            If Not mMessages.Init(mDatabaseName) Then
                GBGlobal.GB.Error.InitWithString(GGBasic.MessageForInit(GGBasic.EInitMessages.eimMessage), GDeclaration.EErrorLevel.ELError, "GECombo", "EnsureLoaded", mDatabaseName)
                Exit Sub
            End If
        End If
        Dim Message As GMessage = Nothing
        Dim Found As Boolean = mMessages.FindFirstMessage(CInt(mDomain), Message)
        While Found
            Items.Add(Message.Message)
            mCodes.Add(CStr(Message.Code))
            Found = mMessages.FindNextMessage(Message)
        End While
    End Sub

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        RaiseEvent Change(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        EnsureLoaded()
        MyBase.OnEnter(e)
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class

' Stands in for a SQL Server command (SqlCommand): its T-SQL is translated for SQLite when it runs.

''' <summary>
''' Passes through to a SqliteCommand; CommandText keeps the T-SQL as given.
''' </summary>
Public Class SqlServerCommand
    Inherits DbCommand

    Private ReadOnly mInner As New SqliteCommand
    Private mConnection As SqlServerConnection
    Private mCommandText As String = ""

    Public Overrides Property CommandText As String
        Get
            Return mCommandText
        End Get
        Set(value As String)
            mCommandText = value
        End Set
    End Property

    Public Overrides Property CommandTimeout As Integer
        Get
            Return mInner.CommandTimeout
        End Get
        Set(value As Integer)
            mInner.CommandTimeout = value
        End Set
    End Property

    Public Overrides Property CommandType As CommandType
        Get
            Return mInner.CommandType
        End Get
        Set(value As CommandType)
            mInner.CommandType = value
        End Set
    End Property

    Public Overrides Property DesignTimeVisible As Boolean
        Get
            Return mInner.DesignTimeVisible
        End Get
        Set(value As Boolean)
            mInner.DesignTimeVisible = value
        End Set
    End Property

    Public Overrides Property UpdatedRowSource As UpdateRowSource
        Get
            Return mInner.UpdatedRowSource
        End Get
        Set(value As UpdateRowSource)
            mInner.UpdatedRowSource = value
        End Set
    End Property

    Protected Overrides Property DbConnection As DbConnection
        Get
            Return mConnection
        End Get
        Set(value As DbConnection)
            mConnection = CType(value, SqlServerConnection)
            mInner.Connection = If(mConnection Is Nothing, Nothing, mConnection.Inner)
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return mInner.Parameters
        End Get
    End Property

    Protected Overrides Property DbTransaction As DbTransaction
        Get
            Return mInner.Transaction
        End Get
        Set(value As DbTransaction)
            mInner.Transaction = CType(value, SqliteTransaction)
        End Set
    End Property

    Public Overrides Sub Cancel()
        mInner.Cancel()
    End Sub

    Public Overrides Sub Prepare()
        Translated.Prepare()
    End Sub

    Protected Overrides Function CreateDbParameter() As DbParameter
        Return mInner.CreateParameter()
    End Function

    Public Overrides Function ExecuteNonQuery() As Integer
        Return Translated.ExecuteNonQuery()
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Return Translated.ExecuteScalar()
    End Function

    ''' <summary>
    ''' The rows are read at once: like SqlClient without KeyInfo, the reader's schema then names no
    ''' keys, unique or non-null columns, so DataTable.Load neither merges nor refuses rows of a join.
    ''' </summary>
    Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
        Dim d As New DataSet
        Using a As New SqliteDataAdapter(Translated)
            a.Fill(d)
        End Using
        If d.Tables.Count = 0 Then d.Tables.Add()
        Return d.CreateDataReader()
    End Function

    ''' <summary>
    ''' The inner command holding the SQLite translation of CommandText.
    ''' </summary>
    Private Function Translated() As SqliteCommand
        mInner.CommandText = SqlTranslator.Translate(mCommandText, mInner.Connection)
        Return mInner
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then mInner.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class

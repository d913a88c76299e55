' Stands in for SQL Server's ADO.NET provider factory (SqlClientFactory) and its server browser.

''' <summary>
''' The provider a DSN names as "SqlServer.SqlServerFactory, SqlServer".
''' </summary>
Public Class SqlServerFactory
    Inherits DbProviderFactory

    Public Shared ReadOnly Instance As New SqlServerFactory

    Public Overrides ReadOnly Property CanCreateDataSourceEnumerator As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides Function CreateConnection() As DbConnection
        Return New SqlServerConnection
    End Function

    Public Overrides Function CreateCommand() As DbCommand
        Return New SqlServerCommand
    End Function

    Public Overrides Function CreateParameter() As DbParameter
        Return New SqliteParameter
    End Function

    Public Overrides Function CreateDataAdapter() As DbDataAdapter
        Return New SqlServerDataAdapter
    End Function

    Public Overrides Function CreateDataSourceEnumerator() As DbDataSourceEnumerator
        Return New SqlServerEnumerator
    End Function
End Class

''' <summary>
''' Fills tables through a SqlServerCommand, so its SQL is translated.
''' </summary>
Public Class SqlServerDataAdapter
    Inherits DbDataAdapter
End Class

''' <summary>
''' The only server on the network is this machine, with its default instance.
''' </summary>
Public Class SqlServerEnumerator
    Inherits DbDataSourceEnumerator

    Public Overrides Function GetDataSources() As DataTable
        Dim t As New DataTable("DataSources")
        t.Columns.Add("ServerName")
        t.Columns.Add("InstanceName")
        t.Rows.Add(Environment.MachineName)
        Return t
    End Function
End Class

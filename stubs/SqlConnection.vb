' Stand-in for SQL Server's System.Data.SqlClient.SqlConnection: SQL Server can't run here, so
' every member passes on to a PostgreSQL connection (Npgsql).
Imports Npgsql

Namespace System.Data.SqlClient
Public Class SqlConnection
    Inherits DbConnection

    Private ReadOnly _connection As New NpgsqlConnection

    Public Overrides Property ConnectionString() As String
        Get
            Return _connection.ConnectionString
        End Get
        Set(ByVal value As String)
            _connection.ConnectionString = value
        End Set
    End Property

    Public Overrides ReadOnly Property Database() As String
        Get
            Return _connection.Database
        End Get
    End Property

    Public Overrides ReadOnly Property DataSource() As String
        Get
            Return _connection.DataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion() As String
        Get
            Return _connection.ServerVersion
        End Get
    End Property

    Public Overrides ReadOnly Property State() As ConnectionState
        Get
            Return _connection.State
        End Get
    End Property

    Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
        _connection.ChangeDatabase(databaseName)
    End Sub

    Public Overrides Sub Open()
        _connection.Open()
    End Sub

    Public Overrides Sub Close()
        _connection.Close()
    End Sub

    Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
        ' Returns an NpgsqlTransaction, where SQL Server's SqlConnection returns a SqlTransaction.
        Return _connection.BeginTransaction(isolationLevel)
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        ' Returns an NpgsqlCommand rather than a SqlCommand, so command text runs as PostgreSQL
        ' SQL, not SQL Server's dialect.
        Return _connection.CreateCommand()
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then _connection.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace

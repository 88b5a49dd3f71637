' Stand-in for SQL Server Compact's SqlCeConnection: it hands the storage on to SQLite through
' the provider factory that Mono registers as "Mono.Data.Sqlite". The .sdf file is a SQLite file.
Imports System.IO

Namespace System.Data.SqlServerCe

    Public Class SqlCeConnection
        Inherits DbConnection

        Friend ReadOnly Inner As DbConnection = DbProviderFactories.GetFactory("Mono.Data.Sqlite").CreateConnection()
        Private givenConnectionString As String = ""
        Private fileName As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>
        ''' "Data Source = file.sdf"; the file's Windows path is handed to SQLite with this system's
        ''' separators.
        ''' </summary>
        Public Overrides Property ConnectionString As String
            Get
                Return givenConnectionString
            End Get
            Set(ByVal value As String)
                givenConnectionString = value
                Dim builder As New DbConnectionStringBuilder With {.ConnectionString = value}
                fileName = CStr(builder("Data Source")).Trim
                ' Only the Data Source reaches SQLite. Any other keyword in the connection string,
                ' such as a password, is dropped, where SQL Server Compact would apply it.
                Inner.ConnectionString = "Data Source=" & fileName.Replace("\"c, Path.DirectorySeparatorChar)
            End Set
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return fileName
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return Inner.Database
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub Open()
            Inner.Open()
        End Sub

        Public Overrides Sub Close()
            Inner.Close()
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return New SqlCeTransaction(Me, Inner.BeginTransaction(isolationLevel))
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlCeCommand(Me)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace

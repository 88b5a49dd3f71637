' Stand-in for SQL Server Compact's SqlCeEngine: CreateDatabase makes the empty database file,
' which SQLite does when it opens a file that is not there yet.
Namespace System.Data.SqlServerCe

    Public Class SqlCeEngine

        Private ReadOnly connectionString As String

        Public Sub New(ByVal connectionString As String)
            Me.connectionString = connectionString
        End Sub

        Public Sub CreateDatabase()
            Using connection As New SqlCeConnection(connectionString)
                connection.Open()
            End Using
        End Sub
    End Class
End Namespace

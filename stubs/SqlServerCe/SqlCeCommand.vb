' Stand-in for SQL Server Compact's SqlCeCommand: a SQLite command. The few pieces of SQL Server
' Compact's dialect that LINQ to SQL sends and SQLite reads otherwise are put in SQLite's words.
Namespace System.Data.SqlServerCe

    Public Class SqlCeCommand
        Inherits DbCommand

        Private owner As SqlCeConnection
        Private transactionOfCommand As SqlCeTransaction
        Private ReadOnly Inner As DbCommand

        ''' <summary>
        ''' Unlike SQL Server Compact's class, this has no public constructor, so commands come only
        ''' from the connection.
        ''' </summary>
        Friend Sub New(ByVal owner As SqlCeConnection)
            Me.owner = owner
            Inner = owner.Inner.CreateCommand()
        End Sub

        ''' <summary>
        ''' The getter hands back the text as rewritten for SQLite, not the text as set, unlike SQL
        ''' Server Compact's command, which returns what was assigned.
        ''' </summary>
        Public Overrides Property CommandText As String
            Get
                Return Inner.CommandText
            End Get
            Set(ByVal value As String)
                ' an IDENTITY key becomes SQLite's row id, which numbers the rows by itself
                Inner.CommandText = value.Replace("Int NOT NULL IDENTITY", "INTEGER NOT NULL") _
                    .Replace("CONVERT(Int,@@IDENTITY)", "last_insert_rowid()") _
                    .Replace("LEN(", "LENGTH(")
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer
            Get
                Return Inner.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                Inner.CommandTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType
            Get
                Return Inner.CommandType
            End Get
            Set(ByVal value As CommandType)
                Inner.CommandType = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible As Boolean

        Public Overrides Property UpdatedRowSource As UpdateRowSource
            Get
                Return Inner.UpdatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                Inner.UpdatedRowSource = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return owner
            End Get
            Set(ByVal value As DbConnection)
                owner = CType(value, SqlCeConnection)
                Inner.Connection = If(owner Is Nothing, Nothing, owner.Inner)
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return transactionOfCommand
            End Get
            Set(ByVal value As DbTransaction)
                transactionOfCommand = CType(value, SqlCeTransaction)
                Inner.Transaction = If(transactionOfCommand Is Nothing, Nothing, transactionOfCommand.Inner)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return Inner.CreateParameter()
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return New SqlCeDataReader(Inner.ExecuteReader(behavior))
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Return Inner.ExecuteScalar()
        End Function

        Public Overrides Sub Prepare()
            Inner.Prepare()
        End Sub

        Public Overrides Sub Cancel()
            Inner.Cancel()
        End Sub
    End Class
End Namespace

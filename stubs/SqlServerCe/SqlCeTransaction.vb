' Stand-in for SQL Server Compact's SqlCeTransaction: a SQLite transaction whose Connection is
' the SqlCeConnection that began it.
Namespace System.Data.SqlServerCe

    ''' <summary>
    ''' Disposing this leaves the SQLite transaction as it is, where SQL Server Compact's rolls back
    ''' uncommitted work.
    ''' </summary>
    Public Class SqlCeTransaction
        Inherits DbTransaction

        Private ReadOnly owner As SqlCeConnection
        Friend ReadOnly Inner As DbTransaction

        Friend Sub New(ByVal owner As SqlCeConnection, ByVal inner As DbTransaction)
            Me.owner = owner
            Me.Inner = inner
        End Sub

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return owner
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return Inner.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            Inner.Commit()
        End Sub

        Public Overrides Sub Rollback()
            Inner.Rollback()
        End Sub
    End Class
End Namespace

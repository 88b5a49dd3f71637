' Stand-in for SQL Server Compact 3.5's provider factory, registered in the program's App.config
' under the invariant name System.Data.SqlServerCe.3.5 that LINQ to SQL asks for.
Namespace System.Data.SqlServerCe

    Public NotInheritable Class SqlCeProviderFactory
        Inherits DbProviderFactory

        Public Shared ReadOnly Instance As New SqlCeProviderFactory

        Public Overrides Function CreateConnection() As DbConnection
            Return New SqlCeConnection
        End Function
    End Class
End Namespace

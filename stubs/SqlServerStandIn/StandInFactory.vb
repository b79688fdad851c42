' Stand-in for SQL Server. SQL Server cannot run on these machines, so the program's connection
' string names this provider instead (App.config, <system.data><DbProviderFactories>). It takes the
' program's T-SQL unchanged, rewrites the forms of the language that PostgreSQL lacks (TSql.vb and
' the PostgreSQL objects of StandIn.sql) and runs them on a local PostgreSQL through Npgsql. It
' never names a table or column of the program and returns only what PostgreSQL returns.

''' <summary>The provider factory that DbProviderFactories hands out for this stand-in.</summary>
Public NotInheritable Class StandInFactory
    Inherits DbProviderFactory

    Public Shared ReadOnly Instance As New StandInFactory

    Public Overrides Function CreateConnection() As DbConnection
        Return New StandInConnection
    End Function

    Public Overrides Function CreateCommand() As DbCommand
        Return New StandInCommand
    End Function

    Public Overrides Function CreateDataAdapter() As DbDataAdapter
        Return New StandInDataAdapter
    End Function

End Class

''' <summary>Fills tables through the stand-in's commands and readers.</summary>
Public NotInheritable Class StandInDataAdapter
    Inherits DbDataAdapter

End Class

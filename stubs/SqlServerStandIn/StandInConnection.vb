' Stand-in for SQL Server (see StandInFactory.vb): the connection.
Imports System.IO
Imports Npgsql

''' <summary>
''' A PostgreSQL connection that behaves as the program expects of SQL Server: dates are read
''' month first, and a database that holds no tables yet is given the program's schema script
''' (the "Schema Script" key of the connection string, a T-SQL file) on first use.
''' </summary>
Public NotInheritable Class StandInConnection
    Inherits DbConnection

    Friend ReadOnly Inner As New NpgsqlConnection
    Private _connectionString As String = ""
    Private SchemaScript As String = ""
    Private Shared ReadOnly ReadyDatabases As New HashSet(Of String)

    Public Overrides Property ConnectionString As String
        Get
            Return _connectionString
        End Get
        Set(value As String)
            _connectionString = If(value, "")
            Dim builder As New DbConnectionStringBuilder With {.ConnectionString = _connectionString}
            SchemaScript = ""
            If builder.ContainsKey("Schema Script") Then
                SchemaScript = CStr(builder("Schema Script"))
                builder.Remove("Schema Script")
            End If
            Inner.ConnectionString = builder.ConnectionString
        End Set
    End Property

    Public Overrides ReadOnly Property Database As String
        Get
            Return Inner.Database
        End Get
    End Property

    ''' <summary>The server's host name, as SQL Server gives its server name.</summary>
    Public Overrides ReadOnly Property DataSource As String
        Get
            Return Inner.Host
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

    Public Overrides Sub ChangeDatabase(databaseName As String)
        Inner.ChangeDatabase(databaseName)
    End Sub

    Public Overrides Sub Close()
        Inner.Close()
    End Sub

    Public Overrides Sub Open()
        Inner.Open()
        Execute("SET DateStyle = 'ISO, MDY'")
        If SchemaScript <> "" Then EnsureSchema()
    End Sub

    Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
        Return Inner.BeginTransaction(isolationLevel)
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return New StandInCommand With {.Connection = Me}
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then Inner.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private Sub Execute(sql As String)
        Using cmd As New NpgsqlCommand(sql, Inner)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Loads the schema script into a database that has no tables: first the PostgreSQL objects
    ''' that stand in for SQL Server's own (StandIn.sql), then the script's batches, rewritten.
    ''' An advisory lock keeps two programs from loading it at once.
    ''' </summary>
    Private Sub EnsureSchema()
        SyncLock ReadyDatabases
            If ReadyDatabases.Contains(Inner.ConnectionString) Then Exit Sub
            Execute("SELECT pg_advisory_lock(20231214)")
            Try
                Using cmd As New NpgsqlCommand("SELECT count(*) FROM information_schema.tables WHERE table_schema = 'public'", Inner)
                    If CLng(cmd.ExecuteScalar()) = 0 Then
                        Dim here As String = Path.GetDirectoryName(GetType(StandInConnection).Assembly.Location)
                        Dim script As String = SchemaScript
                        If Not Path.IsPathRooted(script) Then script = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, script)
                        Using load As NpgsqlTransaction = Inner.BeginTransaction()
                            Execute(File.ReadAllText(Path.Combine(here, "StandIn.sql")))
                            For Each batch As String In TSql.SchemaBatches(File.ReadAllText(script), Path.Combine(here, "Equivalents"))
                                Execute(batch)
                            Next
                            load.Commit()
                        End Using
                        ' The schema brings types (citext) that the connection has not met yet.
                        Inner.ReloadTypes()
                    End If
                End Using
            Finally
                Execute("SELECT pg_advisory_unlock(20231214)")
            End Try
            ReadyDatabases.Add(Inner.ConnectionString)
        End SyncLock
    End Sub

End Class

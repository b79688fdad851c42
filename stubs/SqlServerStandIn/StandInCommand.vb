' Stand-in for SQL Server (see StandInFactory.vb): the command.
Imports Npgsql
Imports NpgsqlTypes

''' <summary>
''' Runs a T-SQL text on PostgreSQL: the text is rewritten (TSql.Rewrite) when the command runs.
''' String parameters go untyped, so PostgreSQL reads them as the column they meet, as SQL Server
''' converts them.
''' </summary>
Public NotInheritable Class StandInCommand
    Inherits DbCommand

    Private ReadOnly Inner As New NpgsqlCommand
    Private Owner As StandInConnection
    Private _commandText As String = ""

    Public Overrides Property CommandText As String
        Get
            Return _commandText
        End Get
        Set(value As String)
            _commandText = If(value, "")
        End Set
    End Property

    Public Overrides Property CommandTimeout As Integer
        Get
            Return Inner.CommandTimeout
        End Get
        Set(value As Integer)
            Inner.CommandTimeout = value
        End Set
    End Property

    Public Overrides Property CommandType As CommandType
        Get
            Return Inner.CommandType
        End Get
        Set(value As CommandType)
            Inner.CommandType = value
        End Set
    End Property

    Public Overrides Property DesignTimeVisible As Boolean

    Public Overrides Property UpdatedRowSource As UpdateRowSource
        Get
            Return Inner.UpdatedRowSource
        End Get
        Set(value As UpdateRowSource)
            Inner.UpdatedRowSource = value
        End Set
    End Property

    Protected Overrides Property DbConnection As DbConnection
        Get
            Return Owner
        End Get
        Set(value As DbConnection)
            Owner = DirectCast(value, StandInConnection)
            Inner.Connection = If(Owner Is Nothing, Nothing, Owner.Inner)
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return Inner.Parameters
        End Get
    End Property

    Protected Overrides Property DbTransaction As DbTransaction
        Get
            Return Inner.Transaction
        End Get
        Set(value As DbTransaction)
            Inner.Transaction = DirectCast(value, NpgsqlTransaction)
        End Set
    End Property

    Public Overrides Sub Cancel()
        Inner.Cancel()
    End Sub

    Protected Overrides Function CreateDbParameter() As DbParameter
        ' Gives an NpgsqlParameter, where SqlCommand gives a SqlParameter.
        Return Inner.CreateParameter()
    End Function

    ''' <summary>
    ''' Does nothing in this stub, unlike SqlCommand, whose Prepare makes a prepared version of the
    ''' command on the server; each run here sends its rewritten text afresh.
    ''' </summary>
    Public Overrides Sub Prepare()
    End Sub

    Public Overrides Function ExecuteNonQuery() As Integer
        Translate()
        Return Inner.ExecuteNonQuery()
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Translate()
        Return Inner.ExecuteScalar()
    End Function

    Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
        Translate()
        Return New StandInDataReader(Inner.ExecuteReader(behavior), _commandText)
    End Function

    Private Sub Translate()
        Inner.CommandText = TSql.Rewrite(_commandText)
        For Each p As NpgsqlParameter In Inner.Parameters
            If TypeOf p.Value Is String Then p.NpgsqlDbType = NpgsqlDbType.Unknown
        Next
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then Inner.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class

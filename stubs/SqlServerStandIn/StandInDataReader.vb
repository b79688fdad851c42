' Stand-in for SQL Server (see StandInFactory.vb): the data reader.
Imports System.Collections

''' <summary>
''' PostgreSQL's rows as they come, with one difference: PostgreSQL folds the names of unquoted
''' columns to lower case, where SQL Server gives them as written. A column's name is given back
''' as the query text spells it.
''' </summary>
Public NotInheritable Class StandInDataReader
    Inherits DbDataReader

    Private ReadOnly Inner As DbDataReader
    Private ReadOnly Spellings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(inner As DbDataReader, commandText As String)
        Me.Inner = inner
        For Each word As String In TSql.Identifiers(commandText)
            If Not Spellings.ContainsKey(word) Then Spellings.Add(word, word)
        Next
    End Sub

    Public Overrides Function GetName(ordinal As Integer) As String
        Dim name As String = Inner.GetName(ordinal)
        Dim spelled As String = Nothing
        ' A name the query text spells in any case comes back in the text's first spelling; one it
        ' doesn't spell, such as a column reached through SELECT *, comes back as PostgreSQL gives
        ' it, in lower case for a column created unquoted, unlike SQL Server, which gives the
        ' column's name as the table defines it.
        If Spellings.TryGetValue(name, spelled) Then Return spelled
        Return name
    End Function

    Public Overrides Function GetSchemaTable() As DataTable
        Dim table As DataTable = Inner.GetSchemaTable()
        If table IsNot Nothing Then
            For Each row As DataRow In table.Rows
                row("ColumnName") = GetName(CInt(row("ColumnOrdinal")))
            Next
        End If
        Return table
    End Function

    Public Overrides ReadOnly Property Depth As Integer
        Get
            Return Inner.Depth
        End Get
    End Property

    Public Overrides ReadOnly Property FieldCount As Integer
        Get
            Return Inner.FieldCount
        End Get
    End Property

    Public Overrides ReadOnly Property HasRows As Boolean
        Get
            Return Inner.HasRows
        End Get
    End Property

    Public Overrides ReadOnly Property IsClosed As Boolean
        Get
            Return Inner.IsClosed
        End Get
    End Property

    Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
        Get
            Return Inner(ordinal)
        End Get
    End Property

    Default Public Overrides ReadOnly Property Item(name As String) As Object
        Get
            Return Inner(name)
        End Get
    End Property

    Public Overrides ReadOnly Property RecordsAffected As Integer
        Get
            Return Inner.RecordsAffected
        End Get
    End Property

    Public Overrides Sub Close()
        Inner.Close()
    End Sub

    Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
        Return Inner.GetBoolean(ordinal)
    End Function

    Public Overrides Function GetByte(ordinal As Integer) As Byte
        Return Inner.GetByte(ordinal)
    End Function

    Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
        Return Inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
    End Function

    Public Overrides Function GetChar(ordinal As Integer) As Char
        Return Inner.GetChar(ordinal)
    End Function

    Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
        Return Inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
    End Function

    Public Overrides Function GetDataTypeName(ordinal As Integer) As String
        Return Inner.GetDataTypeName(ordinal)
    End Function

    Public Overrides Function GetDateTime(ordinal As Integer) As Date
        Return Inner.GetDateTime(ordinal)
    End Function

    Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
        Return Inner.GetDecimal(ordinal)
    End Function

    Public Overrides Function GetDouble(ordinal As Integer) As Double
        Return Inner.GetDouble(ordinal)
    End Function

    Public Overrides Function GetEnumerator() As IEnumerator
        Return New DbEnumerator(Me)
    End Function

    Public Overrides Function GetFieldType(ordinal As Integer) As Type
        Return Inner.GetFieldType(ordinal)
    End Function

    Public Overrides Function GetFloat(ordinal As Integer) As Single
        Return Inner.GetFloat(ordinal)
    End Function

    Public Overrides Function GetGuid(ordinal As Integer) As Guid
        Return Inner.GetGuid(ordinal)
    End Function

    Public Overrides Function GetInt16(ordinal As Integer) As Short
        Return Inner.GetInt16(ordinal)
    End Function

    Public Overrides Function GetInt32(ordinal As Integer) As Integer
        Return Inner.GetInt32(ordinal)
    End Function

    Public Overrides Function GetInt64(ordinal As Integer) As Long
        Return Inner.GetInt64(ordinal)
    End Function

    Public Overrides Function GetOrdinal(name As String) As Integer
        Return Inner.GetOrdinal(name)
    End Function

    Public Overrides Function GetString(ordinal As Integer) As String
        Return Inner.GetString(ordinal)
    End Function

    Public Overrides Function GetValue(ordinal As Integer) As Object
        Return Inner.GetValue(ordinal)
    End Function

    Public Overrides Function GetValues(values() As Object) As Integer
        Return Inner.GetValues(values)
    End Function

    Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
        Return Inner.IsDBNull(ordinal)
    End Function

    Public Overrides Function NextResult() As Boolean
        Return Inner.NextResult()
    End Function

    Public Overrides Function Read() As Boolean
        Return Inner.Read()
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then Inner.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class

' Stand-in for SQL Server (see StandInFactory.vb): the rewriting of T-SQL forms into PostgreSQL's.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Rewrites the forms of T-SQL that PostgreSQL does not take. Only forms of the language are
''' touched: N'..' literals, [quoted] names, TOP(n), CONVERT(type, x[, style]), and in a schema
''' script the SQL Server column types and IDENTITY. ISNULL, string +, LIKE on numbers, bit
''' compared with 0/1 and dbo functions are PostgreSQL objects made by StandIn.sql, and text
''' columns become citext there, so they compare without regard to case as SQL Server's do.
''' </summary>
Public NotInheritable Class TSql

    Private Enum Kind
        Space
        Text
        Name
        Number
        Symbol
    End Enum

    Private Class Token
        Public Kind As Kind
        Public Value As String
        Public Sub New(kind As Kind, value As String)
            Me.Kind = kind
            Me.Value = value
        End Sub
    End Class

    Private Sub New()
    End Sub

    Private Shared Function Tokenize(sql As String) As List(Of Token)
        Dim list As New List(Of Token)
        Dim i As Integer = 0
        While i < sql.Length
            Dim c As Char = sql(i)
            Dim start As Integer = i
            If Char.IsWhiteSpace(c) Then
                While i < sql.Length AndAlso Char.IsWhiteSpace(sql(i))
                    i += 1
                End While
                list.Add(New Token(Kind.Space, sql.Substring(start, i - start)))
            ElseIf c = "-"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "-"c Then
                While i < sql.Length AndAlso sql(i) <> vbLf
                    i += 1
                End While
                list.Add(New Token(Kind.Space, " "))
            ElseIf c = "/"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "*"c Then
                Dim close As Integer = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(close < 0, sql.Length, close + 2)
                list.Add(New Token(Kind.Space, " "))
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "'"c) Then
                ' A string literal; N'..' is the same literal for PostgreSQL.
                If c <> "'"c Then i += 1
                Dim body As New StringBuilder("'")
                i += 1
                While i < sql.Length
                    If sql(i) = "'"c Then
                        If i + 1 < sql.Length AndAlso sql(i + 1) = "'"c Then
                            body.Append("''")
                            i += 2
                            Continue While
                        End If
                        Exit While
                    End If
                    body.Append(sql(i))
                    i += 1
                End While
                i += 1
                list.Add(New Token(Kind.Text, body.Append("'"c).ToString()))
            ElseIf c = "["c Then
                Dim close As Integer = sql.IndexOf("]"c, i)
                If close < 0 Then close = sql.Length - 1
                ' The brackets are dropped rather than turned into double quotes, so, unlike SQL
                ' Server, the name is folded to lower case, and a name holding a space or a
                ' PostgreSQL reserved word no longer reads as one name.
                list.Add(New Token(Kind.Name, sql.Substring(i + 1, close - i - 1)))
                i = close + 1
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < sql.Length AndAlso Char.IsDigit(sql(i + 1))) Then
                While i < sql.Length AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c)
                    i += 1
                End While
                If i < sql.Length AndAlso (sql(i) = "E"c OrElse sql(i) = "e"c) AndAlso i + 1 < sql.Length AndAlso (Char.IsDigit(sql(i + 1)) OrElse ((sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) AndAlso i + 2 < sql.Length AndAlso Char.IsDigit(sql(i + 2)))) Then
                    i += 2
                    While i < sql.Length AndAlso Char.IsDigit(sql(i))
                        i += 1
                    End While
                End If
                list.Add(New Token(Kind.Number, sql.Substring(start, i - start)))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c Then
                While i < sql.Length AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "@"c OrElse sql(i) = "#"c OrElse sql(i) = "$"c)
                    i += 1
                End While
                list.Add(New Token(Kind.Name, sql.Substring(start, i - start)))
            Else
                Dim two As String = If(i + 1 < sql.Length, sql.Substring(i, 2), "")
                If two = "<>" OrElse two = "<=" OrElse two = ">=" OrElse two = "!=" OrElse two = "||" OrElse two = "::" Then
                    list.Add(New Token(Kind.Symbol, two))
                    i += 2
                Else
                    list.Add(New Token(Kind.Symbol, c.ToString()))
                    i += 1
                End If
            End If
        End While
        Return list
    End Function

    Private Shared Function Join(tokens As IEnumerable(Of Token)) As String
        Dim sb As New StringBuilder
        For Each t As Token In tokens
            sb.Append(t.Value)
        Next
        Return sb.ToString()
    End Function

    Private Shared Function IsWord(t As Token, word As String) As Boolean
        Return t.Kind = Kind.Name AndAlso String.Equals(t.Value, word, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>The index of the next token that is not white space, or -1.</summary>
    Private Shared Function NextSolid(tokens As List(Of Token), from As Integer) As Integer
        For i As Integer = from To tokens.Count - 1
            If tokens(i).Kind <> Kind.Space Then Return i
        Next
        Return -1
    End Function

    ''' <summary>The index of the parenthesis that closes the one at open, or the last index.</summary>
    Private Shared Function Closing(tokens As List(Of Token), open As Integer) As Integer
        Dim depth As Integer = 0
        For i As Integer = open To tokens.Count - 1
            If tokens(i).Value = "(" Then depth += 1
            If tokens(i).Value = ")" Then
                depth -= 1
                If depth = 0 Then Return i
            End If
        Next
        Return tokens.Count - 1
    End Function

    ''' <summary>The names in a text, each as it is spelled there.</summary>
    Public Shared Function Identifiers(sql As String) As IEnumerable(Of String)
        Return Tokenize(sql).Where(Function(t) t.Kind = Kind.Name).Select(Function(t) t.Value)
    End Function

    ''' <summary>A T-SQL statement as PostgreSQL takes it.</summary>
    Public Shared Function Rewrite(sql As String) As String
        Dim tokens As List(Of Token) = Tokenize(sql)
        MoveTop(tokens)
        Return RewriteConvert(tokens)
    End Function

    ''' <summary>SELECT [DISTINCT] TOP (n) ... becomes SELECT [DISTINCT] ... LIMIT n.</summary>
    Private Shared Sub MoveTop(tokens As List(Of Token))
        For i As Integer = 0 To tokens.Count - 1
            If Not IsWord(tokens(i), "SELECT") Then Continue For
            Dim t As Integer = NextSolid(tokens, i + 1)
            If t >= 0 AndAlso IsWord(tokens(t), "DISTINCT") Then t = NextSolid(tokens, t + 1)
            ' Only a TOP right after SELECT or SELECT DISTINCT moves; unlike SQL Server, TOP in
            ' UPDATE, DELETE or INSERT stays as written, and TOP (n) PERCENT or WITH TIES becomes
            ' LIMIT n with the trailing words left in place.
            If t < 0 OrElse Not IsWord(tokens(t), "TOP") Then Continue For
            Dim a As Integer = NextSolid(tokens, t + 1)
            If a < 0 Then Continue For
            Dim last As Integer = If(tokens(a).Value = "(", Closing(tokens, a), a)
            Dim count As String = Join(tokens.GetRange(a, last - a + 1))
            For k As Integer = t To last
                tokens(k) = New Token(Kind.Space, " ")
            Next
            ' The statement ends at the parenthesis that closes it, at a set operator, or at the end.
            Dim depth As Integer = 0
            Dim stopAt As Integer = tokens.Count
            For k As Integer = last + 1 To tokens.Count - 1
                If tokens(k).Value = "(" Then depth += 1
                If tokens(k).Value = ")" Then
                    depth -= 1
                    If depth < 0 Then stopAt = k : Exit For
                End If
                If depth = 0 AndAlso (IsWord(tokens(k), "UNION") OrElse IsWord(tokens(k), "EXCEPT") OrElse IsWord(tokens(k), "INTERSECT")) Then stopAt = k : Exit For
            Next
            tokens.Insert(stopAt, New Token(Kind.Space, " LIMIT " & count & " "))
        Next
    End Sub

    ''' <summary>CONVERT(type, x[, style]) becomes the PostgreSQL cast of the same meaning.</summary>
    Private Shared Function RewriteConvert(tokens As List(Of Token)) As String
        Dim sb As New StringBuilder
        Dim i As Integer = 0
        While i < tokens.Count
            Dim open As Integer = If(IsWord(tokens(i), "CONVERT"), NextSolid(tokens, i + 1), -1)
            If open < 0 OrElse tokens(open).Value <> "(" Then
                sb.Append(tokens(i).Value)
                i += 1
                Continue While
            End If
            Dim close As Integer = Closing(tokens, open)
            Dim args As New List(Of List(Of Token)) From {New List(Of Token)}
            Dim depth As Integer = 0
            For k As Integer = open + 1 To close - 1
                If tokens(k).Value = "(" Then depth += 1
                If tokens(k).Value = ")" Then depth -= 1
                If depth = 0 AndAlso tokens(k).Value = "," Then
                    args.Add(New List(Of Token))
                Else
                    args(args.Count - 1).Add(tokens(k))
                End If
            Next
            Dim target As String = Join(args(0)).Trim()
            Dim value As String = If(args.Count > 1, RewriteConvert(args(1)), "NULL")
            Dim style As String = If(args.Count > 2, Join(args(2)).Trim(), "")
            sb.Append(CastTo(target, value, style))
            i = close + 1
        End While
        Return sb.ToString()
    End Function

    Private Shared Function CastTo(target As String, value As String, style As String) As String
        Dim name As String = Regex.Match(target, "^\w+").Value.ToLowerInvariant()
        Select Case name
            Case "int", "integer", "bigint", "smallint", "tinyint"
                ' SQL Server reads '' as 0 and cuts the fraction of a number.
                Dim pgType As String = If(name = "bigint", "bigint", If(name = "int" OrElse name = "integer", "integer", "smallint"))
                ' tinyint is cast to smallint, so a value outside 0 to 255 passes where SQL
                ' Server's CONVERT to tinyint fails with an overflow.
                Return "CAST(tsql_int(CAST(" & value & " AS text)) AS " & pgType & ")"
            Case "nvarchar", "varchar", "nchar", "char", "ntext", "text"
                ' Only style 103 is kept, and only for a text target; other styles are ignored,
                ' and so is a length such as varchar(10), so the text is never cut to it nor to
                ' SQL Server's default of 30 characters.
                If style = "103" Then Return "to_char(" & value & ", 'DD/MM/YYYY')"
                Return "CAST(" & value & " AS text)"
            Case "float", "real"
                Return "CAST(" & value & " AS double precision)"
            Case "money"
                Return "CAST(" & value & " AS numeric(19,4))"
            Case "datetime", "smalldatetime", "datetime2"
                ' The style is ignored here as well: SQL Server's style 103 reads the text day
                ' first, while this cast follows PostgreSQL's DateStyle setting.
                Return "CAST(" & value & " AS timestamp)"
            Case "bit"
                Return "CAST(" & value & " AS boolean)"
            Case Else
                Return "CAST(" & value & " AS " & target & ")"
        End Select
    End Function

    ''' <summary>
    ''' The batches of a T-SQL schema script (separated by GO lines) as PostgreSQL takes them.
    ''' A CREATE FUNCTION, PROCEDURE or TRIGGER batch holds T-SQL code, which PostgreSQL can't run:
    ''' it is replaced by its PostgreSQL equivalent, the file &lt;name&gt;.sql in the folder given.
    ''' </summary>
    Public Shared Function SchemaBatches(script As String, equivalents As String) As IEnumerable(Of String)
        Dim result As New List(Of String)
        For Each batch As String In Regex.Split(script, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            Dim statement As String = Regex.Replace(batch, "^\s*--.*$", "", RegexOptions.Multiline).Trim()
            If statement = "" Then Continue For
            Dim routine As Match = Regex.Match(statement, "^CREATE\s+(FUNCTION|PROCEDURE|TRIGGER)\s+([\w\.\[\]]+)", RegexOptions.IgnoreCase)
            If routine.Success Then
                Dim name As String = routine.Groups(2).Value.Replace("[", "").Replace("]", "") & ".sql"
                Dim file As String = Directory.GetFiles(equivalents).First(Function(f) String.Equals(Path.GetFileName(f), name, StringComparison.OrdinalIgnoreCase))
                result.Add(IO.File.ReadAllText(file))
            ElseIf Regex.IsMatch(statement, "^CREATE\s+TABLE\b", RegexOptions.IgnoreCase) Then
                result.Add(Rewrite(ColumnTypes(batch)))
            Else
                result.Add(Rewrite(batch))
            End If
        Next
        Return result
    End Function

    ''' <summary>The SQL Server column types of a CREATE TABLE as PostgreSQL's.</summary>
    Private Shared Function ColumnTypes(batch As String) As String
        Dim tokens As List(Of Token) = Tokenize(batch)
        Dim depth As Integer = 0
        Dim expectName As Boolean = False
        Dim expectType As Boolean = False
        Dim i As Integer = 0
        While i < tokens.Count
            Dim t As Token = tokens(i)
            If t.Value = "(" Then
                depth += 1
                If depth = 1 Then expectName = True
            ElseIf t.Value = ")" Then
                depth -= 1
            ElseIf depth = 1 AndAlso t.Value = "," Then
                expectName = True
            ElseIf t.Kind = Kind.Name AndAlso depth = 1 Then
                If expectName Then
                    expectName = False
                    expectType = Not (IsWord(t, "PRIMARY") OrElse IsWord(t, "CONSTRAINT") OrElse IsWord(t, "UNIQUE"))
                ElseIf expectType Then
                    expectType = False
                    Dim sizeOpen As Integer = NextSolid(tokens, i + 1)
                    Dim hasSize As Boolean = sizeOpen >= 0 AndAlso tokens(sizeOpen).Value = "("
                    Dim pgType As String = Nothing
                    Select Case t.Value.ToLowerInvariant()
                        Case "nvarchar", "varchar", "nchar", "char", "ntext", "text", "sysname"
                            pgType = "citext"
                        Case "datetime", "smalldatetime", "datetime2"
                            pgType = "timestamp"
                        Case "bit"
                            pgType = "boolean"
                        Case "money"
                            pgType = "numeric(19,4)"
                        Case "float", "real"
                            pgType = "double precision"
                        Case "tinyint"
                            pgType = "smallint"
                    End Select
                    If pgType IsNot Nothing Then
                        ' The size goes too, so citext takes text of any length where SQL Server
                        ' refuses one longer than the column with a truncation error.
                        If hasSize AndAlso pgType <> "boolean" Then tokens.RemoveRange(i + 1, Closing(tokens, sizeOpen) - i)
                        tokens(i) = New Token(Kind.Name, pgType)
                    End If
                ElseIf IsWord(t, "IDENTITY") Then
                    Dim open As Integer = NextSolid(tokens, i + 1)
                    If open >= 0 AndAlso tokens(open).Value = "(" Then tokens.RemoveRange(i + 1, Closing(tokens, open) - i)
                    ' The seed and increment are dropped, so numbering starts at 1 and steps by 1
                    ' where SQL Server starts at the seed and steps by the increment.
                    tokens(i) = New Token(Kind.Name, "GENERATED BY DEFAULT AS IDENTITY")
                End If
            End If
            i += 1
        End While
        Return Join(tokens)
    End Function

End Class

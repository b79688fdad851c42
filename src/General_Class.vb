Imports System.Configuration
Imports System.Data.Common

''' <summary>
''' The data functions every screen calls, qualified or not. Each opens the database named by the
''' connection string "cynetra" of App.config through its DbProviderFactory, runs one statement and
''' closes it again. A statement that fails gives the empty answer (nothing, 0, False, an empty
''' table), which the screens read as "no such row".
''' </summary>
Public Module General_Class

    Friend Function Connect() As DbConnection
        Dim setting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("cynetra")
        Dim cn As DbConnection = DbProviderFactories.GetFactory(setting.ProviderName).CreateConnection()
        cn.ConnectionString = setting.ConnectionString
        cn.Open()
        Return cn
    End Function

    ''' <summary>A command on an open connection, with the values of its @name parameters.</summary>
    Private Function Command(ByVal cn As DbConnection, ByVal sql As String, ByVal values As Object()) As DbCommand
        Dim cmd As DbCommand = cn.CreateCommand()
        cmd.CommandText = sql
        For i As Integer = 0 To values.Length - 2 Step 2
            Dim p As DbParameter = cmd.CreateParameter()
            p.ParameterName = CStr(values(i))
            p.Value = If(values(i + 1), DBNull.Value)
            cmd.Parameters.Add(p)
        Next
        Return cmd
    End Function

    Private Sub Report(ByVal ex As Exception, ByVal sql As String)
        Console.Error.WriteLine("SQL failed: " & ex.Message & " :: " & sql)
    End Sub

    ''' <summary>The first value of the first row, or Nothing when there is none or the query fails.</summary>
    Private Function Scalar(ByVal sql As String, ByVal ParamArray values As Object()) As Object
        Try
            Using cn As DbConnection = Connect(), cmd As DbCommand = Command(cn, sql, values)
                Dim value As Object = cmd.ExecuteScalar()
                If IsDBNull(value) Then Return Nothing
                Return value
            End Using
        Catch ex As Exception
            Report(ex, sql)
            Return Nothing
        End Try
    End Function

    Public Function SingleString(ByVal sql As String) As String
        Dim value As Object = Scalar(sql)
        If value Is Nothing Then Return ""
        Return value.ToString()
    End Function

    ''' <summary>
    ''' The first value as a whole number (its fraction cut off), 0 when there is none. Every caller
    ''' passes False as the second argument; nothing here depends on it.
    ''' </summary>
    Public Function SingleInteger(ByVal sql As String, Optional ByVal flag As Boolean = False) As Integer
        Dim value As Object = Scalar(sql)
        If value Is Nothing OrElse Not IsNumeric(value) Then Return 0
        Return CInt(Fix(CDec(value)))
    End Function

    Public Function SingleDecimal(ByVal sql As String) As Decimal
        Dim value As Object = Scalar(sql)
        If value Is Nothing OrElse Not IsNumeric(value) Then Return 0
        Return CDec(value)
    End Function

    Public Function SingleDouble(ByVal sql As String) As Double
        Dim value As Object = Scalar(sql)
        If value Is Nothing OrElse Not IsNumeric(value) Then Return 0
        Return CDbl(value)
    End Function

    ''' <summary>Runs an INSERT, UPDATE or DELETE; True when it ran.</summary>
    Public Function Cmd_Execute(ByVal sql As String) As Boolean
        Try
            Using cn As DbConnection = Connect(), cmd As DbCommand = Command(cn, sql, New Object() {})
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Report(ex, sql)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The rows of a query; an empty table when it fails. Values for @name parameters follow the
    ''' text as name, value pairs.
    ''' </summary>
    Public Function Get_Datatable(ByVal sql As String, ByVal ParamArray values As Object()) As DataTable
        Dim dt As New DataTable
        Try
            Dim setting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("cynetra")
            Using cn As DbConnection = Connect(), cmd As DbCommand = Command(cn, sql, values), adapter As DbDataAdapter = DbProviderFactories.GetFactory(setting.ProviderName).CreateDataAdapter()
                adapter.SelectCommand = cmd
                adapter.Fill(dt)
            End Using
        Catch ex As Exception
            Report(ex, sql)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' The next voucher number of a voucher type: PREFIX-n, where n is one more than the highest
    ''' number under that prefix in the header table. The prefix is the one passed (the screens keep
    ''' the prefix of the number they show), else the series prefix of the voucher type
    ''' (Voucher_Series), else the voucher type itself. The user, account and date arguments are
    ''' passed by the sales screens; the numbering does not depend on them.
    ''' </summary>
    Public Function InvoiceID(ByVal voucherType As String, ByVal headerTable As String, Optional ByVal userId As Object = "", Optional ByVal p4 As String = "", Optional ByVal accountId As Integer = 0, Optional ByVal dateText As String = "", Optional ByVal prefix As Object = "") As String
        Dim series As String = C_String(prefix).Trim()
        If series = "" Then series = C_String(Scalar("SELECT Prefix FROM Voucher_Series WHERE Type = @type", "@type", voucherType)).Trim()
        If series = "" Then series = voucherType
        Dim last As Long = 0
        For Each row As DataRow In Get_Datatable("SELECT VNo FROM " & headerTable & " WHERE VNo LIKE @prefix", "@prefix", series & "-%").Rows
            Dim vno As String = row(0).ToString()
            If Not vno.StartsWith(series & "-", StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim number As String = vno.Substring(series.Length + 1)
            If number <> "" AndAlso number.All(AddressOf Char.IsDigit) Then last = Math.Max(last, CLng(number))
        Next
        Return series & "-" & (last + 1)
    End Function

    ''' <summary>An option or cell value as text; "" for Nothing or DBNull.</summary>
    Public Function C_String(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return value.ToString()
    End Function

    ''' <summary>
    ''' The value of an arithmetic text such as "2*1.5+0.25", as typed in the weight-scale cell;
    ''' 0 when it is empty or not arithmetic.
    ''' </summary>
    Public Function Get_Expression(ByVal value As Object) As Decimal
        Dim text As String = C_String(value).Trim()
        If text = "" Then Return 0
        Try
            Return CDec(New DataTable().Compute(text, ""))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>The factor a weight-scale cell stands for: its arithmetic value.</summary>
    Public Function SingleWeightscale(ByVal value As Object) As Decimal
        Return Get_Expression(value)
    End Function

    ''' <summary>
    ''' The purchase rate in the shop's private letters: the CODE option holds ten letters, for the
    ''' digits 1 to 9 and 0, and each digit of the rate is written as its letter. Without such an
    ''' option (CODE "0") the code is empty.
    ''' </summary>
    Public Function Get_Code(ByVal purchaseRate As Object) As String
        Dim letters As String = C_String(MAINFORM.GENERAL_OPTIONS_1("CODE"))
        If letters.Length <> 10 Then Return ""
        Dim code As String = ""
        For Each c As Char In Format(Val(C_String(purchaseRate)), "0.##")
            If Char.IsDigit(c) Then code &= letters((Val(c) + 9) Mod 10) Else code &= c
        Next
        Return code
    End Function

End Module

Imports System.Configuration
Imports System.Data.Common

''' <summary>
''' The data functions every screen calls, qualified or not. Each opens the database named by the
''' connection string "cynetra" of App.config through its DbProviderFactory, runs one statement and
''' closes it again. A statement that fails gives the empty answer (nothing, 0, False, an empty
''' table), which the screens read as "no such row".
''' </summary>
Public Module General_Class

    ''' <summary>
    ''' The transaction that every statement runs in from Begin_Save to End_Save, on its one open
    ''' connection; else Nothing, and each statement opens and closes its own connection.
    ''' </summary>
    Private Saving As DbTransaction

    Friend Function Connect() As DbConnection
        Dim setting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("cynetra")
        Dim cn As DbConnection = DbProviderFactories.GetFactory(setting.ProviderName).CreateConnection()
        cn.ConnectionString = setting.ConnectionString
        cn.Open()
        Return cn
    End Function

    ''' <summary>
    ''' A command on an open connection (the save's when cn is Nothing), with the values of its
    ''' @name parameters.
    ''' </summary>
    Private Function Command(ByVal cn As DbConnection, ByVal sql As String, ByVal values As Object()) As DbCommand
        Dim cmd As DbCommand = If(cn, Saving.Connection).CreateCommand()
        cmd.CommandText = sql
        cmd.Transaction = Saving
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
            Using cn As DbConnection = If(Saving Is Nothing, Connect(), Nothing), cmd As DbCommand = Command(cn, sql, values)
                Dim value As Object = cmd.ExecuteScalar()
                If IsDBNull(value) Then Return Nothing
                Return value
            End Using
        Catch ex As Exception
            Report(ex, sql)
            Return Nothing
        End Try
    End Function

    Public Function SingleString(ByVal sql As String, ByVal ParamArray values As Object()) As String
        Dim value As Object = Scalar(sql, values)
        If value Is Nothing Then Return ""
        Return value.ToString()
    End Function

    ''' <summary>
    ''' The first value as a whole number (its fraction cut off), 0 when there is none. Every caller
    ''' passes False as the second argument; nothing here depends on it.
    ''' </summary>
    Public Function SingleInteger(ByVal sql As String, Optional ByVal flag As Boolean = False) As Integer
        Return SingleInteger(sql, flag, New Object() {})
    End Function

    ''' <summary>SingleInteger with values for @name parameters, as name, value pairs.</summary>
    Public Function SingleInteger(ByVal sql As String, ByVal flag As Boolean, ByVal ParamArray values As Object()) As Integer
        Dim value As Object = Scalar(sql, values)
        If value Is Nothing OrElse Not IsNumeric(value) Then Return 0
        Return CInt(Fix(CDec(value)))
    End Function

    Public Function SingleDecimal(ByVal sql As String, ByVal ParamArray values As Object()) As Decimal
        Dim value As Object = Scalar(sql, values)
        If value Is Nothing OrElse Not IsNumeric(value) Then Return 0
        Return CDec(value)
    End Function

    Public Function SingleDouble(ByVal sql As String, ByVal ParamArray values As Object()) As Double
        Dim value As Object = Scalar(sql, values)
        If value Is Nothing OrElse Not IsNumeric(value) Then Return 0
        Return CDbl(value)
    End Function

    ''' <summary>
    ''' Runs an INSERT, UPDATE or DELETE; True when it ran. Values for @name parameters follow the
    ''' text as name, value pairs.
    ''' </summary>
    Public Function Cmd_Execute(ByVal sql As String, ByVal ParamArray values As Object()) As Boolean
        Try
            Using cn As DbConnection = If(Saving Is Nothing, Connect(), Nothing), cmd As DbCommand = Command(cn, sql, values)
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
            Using cn As DbConnection = If(Saving Is Nothing, Connect(), Nothing), cmd As DbCommand = Command(cn, sql, values), adapter As DbDataAdapter = DbProviderFactories.GetFactory(setting.ProviderName).CreateDataAdapter()
                adapter.SelectCommand = cmd
                adapter.Fill(dt)
            End Using
        Catch ex As Exception
            Report(ex, sql)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Starts a save that must stand or fall whole: the statements up to End_Save run in one
    ''' transaction, so a voucher replaced by deleting and inserting its rows is not lost when one
    ''' of the inserts fails. A save that an error stopped before its End_Save is undone first, so
    ''' that its open transaction does not hold up this one.
    ''' </summary>
    Public Sub Begin_Save()
        End_Save(False)
        Saving = Connect().BeginTransaction()
    End Sub

    ''' <summary>
    ''' Keeps the save's statements when saved is True, else undoes them; True when kept. Without a
    ''' Begin_Save before it, it gives saved back.
    ''' </summary>
    Public Function End_Save(ByVal saved As Boolean) As Boolean
        If Saving Is Nothing Then Return saved
        Dim cn As DbConnection = Saving.Connection
        Try
            If saved Then Saving.Commit() Else Saving.Rollback()
        Catch ex As Exception
            Report(ex, If(saved, "COMMIT", "ROLLBACK"))
            saved = False
        Finally
            Saving = Nothing
            cn.Dispose()
        End Try
        Return saved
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

    ''' <summary>The fields of a saved grid layout that are marked read-only (Readonlyfield true or 1).</summary>
    Public Function ReadOnly_Fields(ByVal GridName As String) As HashSet(Of String)
        Dim Fields As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each R As DataRow In Get_Datatable("Select Field,Readonlyfield From GridAdjustment Where GridName=@grid", "@grid", GridName).Rows
            If R("Readonlyfield").ToString.ToLower = "true" Or R("Readonlyfield").ToString.ToLower = "1" Then Fields.Add(R("Field").ToString)
        Next
        Return Fields
    End Function

    ''' <summary>
    ''' A tax-inclusive line's rate: the one kept in its Inclrate tooltip, or, when none is kept, the
    ''' SalesRate typed, which is then kept there. The inclusive paths rewrite SalesRate as the
    ''' tax-free rate, so reading it again on the next recalculation would take the tax out twice.
    ''' </summary>
    Public Function Inclusive_Rate(ByVal Row As DataGridViewRow) As Decimal
        Dim Rate As Decimal = Val(Row.Cells("Inclrate").ToolTipText)
        If Rate = 0 Then
            Rate = Val(Row.Cells("SalesRate").Value)
            Row.Cells("Inclrate").ToolTipText = CStr(Rate)
        End If
        Return Rate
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

    ''' <summary>
    ''' Opens the account editor to make the named account of the given type (kind is its root:
    ''' customer, supplier ...) and puts the saved account's name and ID into target.
    ''' </summary>
    Public Sub EDIT_ACCOUNT(ByVal target As Control, ByVal id As Integer, ByVal kind As String, ByVal accountType As Integer, ByVal name As String)
        Using editor As New MASTER_EDITOR
            editor.Text = "ACCOUNT"
            editor.TableName = "Master_Account"
            editor.RecordID = id
            editor.Fields = {"Name", "FullName", "Address1", "City", "Phone1"}
            editor.Fixed.Add("AccountType", accountType)
            editor.Fixed.Add("Root", kind.ToLower)
            editor.Fixed.Add("IsGroup", "False")
            editor.Start("Name", name)
            If editor.ShowDialog() = DialogResult.OK Then
                target.Text = editor.Value("Name")
                target.Tag = editor.RecordID
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Opens the product editor on a product (id 0 makes a new one named name, sold in its base
    ''' unit) and gives the saved product's name, or "" when the editor is cancelled.
    ''' </summary>
    Public Function EDIT_PRODUCT(ByVal id As Integer, ByVal name As String) As String
        Using editor As New MASTER_EDITOR
            editor.Text = "PRODUCT"
            editor.TableName = "Master_Product"
            editor.RecordID = id
            editor.Fields = {"Name", "ShortName", "Barcode", "PurchaseRate", "SalesRate", "MRP"}
            If id = 0 Then
                editor.Fixed.Add("Username", CInt(Val(MAINFORM.Username.Tag)))
                editor.Fixed.Add("IsGroup", "False")
                editor.Fixed.Add("Batch", 0)
                editor.Fixed.Add("DefaultQty", 1)
                editor.Fixed.Add("Tax", SingleInteger("Select MIN(ID) From Master_Account Where AccountType=50 And TaxRate=0"))
            End If
            editor.Start("Name", name)
            ' The rates shown are the base unit's, which the save below writes back to it.
            For Each price As DataRow In Get_Datatable("Select PurchaseRate, SalesRate, MRPRate As MRP From Master_Pricelist Where ID = (Select DefaultUnit From Master_Product Where ID = @product)", "@product", id).Rows
                For Each field As String In {"PurchaseRate", "SalesRate", "MRP"}
                    editor.PFields.Controls("T" & field).Text = C_String(price(field))
                Next
            Next
            If editor.ShowDialog() <> DialogResult.OK Then Return ""
            Dim product As Integer = editor.RecordID
            If id = 0 Then
                Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, Type) Values (@product, (Select MIN(ID) From Master_Unit), 1, 'BASE')", "@product", product)
                Cmd_Execute("Update Master_Product Set DefaultUnit = (Select MIN(ID) From Master_Pricelist Where ProductName = @product) Where ID = @product", "@product", product)
            End If
            ' The base unit sells at the product's rates.
            Cmd_Execute("Update Master_Pricelist Set PurchaseRate = (Select PurchaseRate From Master_Product Where ID = @product), SalesRate = (Select SalesRate From Master_Product Where ID = @product), MRPRate = (Select MRP From Master_Product Where ID = @product) Where ID = (Select DefaultUnit From Master_Product Where ID = @product)", "@product", product)
            Return editor.Value("Name")
        End Using
    End Function

    ''' <summary>
    ''' Opens the editor of the product (what = "EditProduct", value its name) or of the batch
    ''' ("EditBatch", value its batch number) that a grid row shows. The user the screen bills
    ''' for is passed too; the editors do not depend on it.
    ''' </summary>
    Public Sub Goto_Info(ByVal what As String, ByVal value As Object, ByVal userId As Integer)
        Select Case what
            Case "EditProduct"
                Dim id As Integer = CInt(Val(C_String(Scalar("Select ID From Master_Product Where Name = @name", "@name", C_String(value)))))
                If id <> 0 Then EDIT_PRODUCT(id, C_String(value))
            Case "EditBatch"
                Dim id As Integer = CInt(Val(C_String(Scalar("Select MIN(ID) From Master_BatchList Where BatchNo = @batch", "@batch", C_String(value)))))
                If id = 0 Then Exit Sub
                Using editor As New MASTER_EDITOR
                    editor.Text = "BATCH"
                    editor.TableName = "Master_BatchList"
                    editor.RecordID = id
                    editor.Fields = {"BatchNo", "PurchaseRate", "SalesRate", "MRP"}
                    editor.Start("BatchNo", C_String(value))
                    editor.ShowDialog()
                End Using
        End Select
    End Sub

    ''' <summary>
    ''' The keys the screens' KeyDown handlers pass on when they are done with them: Escape closes
    ''' the screen in front (its FormClosing check still applies).
    ''' </summary>
    Public Sub KeyChar(ByVal key As Keys)
        If key = Keys.Escape AndAlso MAINFORM.ActiveMdiChild IsNot Nothing Then MAINFORM.ActiveMdiChild.Close()
    End Sub

    ''' <summary>
    ''' Puts the focus on the named control of the screen in front. The callers pass False; nothing
    ''' here depends on it.
    ''' </summary>
    Public Sub Set_accFOCUS(ByVal controlName As String, ByVal flag As Boolean)
        Dim screen As Form = If(MAINFORM.ActiveMdiChild, Form.ActiveForm)
        If screen Is Nothing Then Exit Sub
        Dim found As Control() = screen.Controls.Find(controlName, True)
        If found.Length > 0 Then found(0).Focus()
    End Sub

End Module

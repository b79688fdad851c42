' Loads an account's outstanding bill balances into PGrid and totals them into the summary labels.
' Clear resets the form for a new entry. For a credit cashier called with "CC" it presets the
' account and calls SetBalanceInfo; otherwise it fills Accountxt with a default account.
' SetBalanceInfo calls Clear("") itself, so it saves TAccount's tag and text first and restores
' them afterwards. Clear("") never reaches SetBalanceInfo, so the two calls do not recurse. Each
' loaded row keeps its stored balance through Rowsummary, and Summary then totals the grid.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Partial Public Class MASTER_BILLCLEAR
    Inherits System.Windows.Forms.Form

    Public WithEvents Label82 As System.Windows.Forms.Label
    Private WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents PGrid As cynetra.MyDataGridView


    Public Sub Clear(Optional ByVal Str As String = "")
        Dim CashierPreset As Integer = 0
        Dim I As Integer
        EditMode = "NEW"
        ' A new voucher number is drawn each time the form is reset.
        TVNo.Text = Global.cynetra.General_Class.InvoiceID("BILLAMOUNT_31", "CASH_HEADER", "", "", 0, "", "")
        If MAINFORM.Usertype.Text = "CREDITCASHIER" Then
            If Str = "CC" Then
                ' The preset is the lowest ID among type 3 accounts named CREDITCASHIER, passed
                ' with False as the second argument.
                TAccount.Tag = Global.cynetra.General_Class.SingleInteger("Select MIN(id) From Master_Account Where AccountType=3 And NAME='CREDITCASHIER'", False)
                TAccount.Text = General_Class.SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")
                CashierPreset = 1
            End If
        End If
        ' Without the preset, the tag 0 and the prompt text mean no account is chosen yet.
        If CashierPreset = 0 Then
            TAccount.Tag = 0
            TAccount.Text = "Search Account"
        End If

        PGrid.Rows.Clear()

        LPaid.Text = 0
        LCash.Text = 0
        LBank.Text = 0
        LBalance.Text = 0
        LDebit.Text = 0
        LCredit.Text = 0
        LNetAmount.Text = 0
        ' Accountxt must be emptied here because set_accounttxt appends to its text rather than
        ' replacing it.
        Accountxt.Text = ""
        TDate.Text = Format(Now.Date, "dd/MM/yyyy")
        DateValue = Now.Date
        If CashierPreset = 1 Then
            SetBalanceInfo()
        Else
            ' SalesType.Tag is pasted into an IN list, so it must hold one account type or a
            ' comma-separated list of them; the lowest matching ID becomes the default account.
            I = Global.cynetra.General_Class.SingleInteger("Select Min(ID) From Master_Account Where  AccountType IN (" & Me.SalesType.Tag & ") ", False)
            Me.set_accounttxt(I)
        End If

    End Sub

    ''' <summary>
    ''' Name, full name, address and city are each fetched by a separate query and joined with no
    ''' separator.
    ''' </summary>
    Sub set_accounttxt(ByVal id As Integer)
        Me.Accountxt.Tag = id
        Me.Accountxt.Text &= Global.cynetra.General_Class.SingleString("Select Name From Master_Account Where  ID= '" & id & "' ")
        Me.Accountxt.Text &= Global.cynetra.General_Class.SingleString("Select Fullname From Master_Account Where  ID= '" & id & "' ")
        Me.Accountxt.Text &= Global.cynetra.General_Class.SingleString("Select Address1 From Master_Account Where  ID= '" & id & "' ")
        Me.Accountxt.Text &= Global.cynetra.General_Class.SingleString("Select City From Master_Account Where  ID= '" & id & "' ")
    End Sub

    ''' <summary>
    ''' Passing "NO" keeps the balance loaded from the database instead of recomputing it.
    ''' </summary>
    Public Sub Rowsummary(ByVal Index As Integer, Optional ByVal VA As String = "")
        If VA <> "NO" Then
            ' Balance is amount minus net amount minus paid, where Val turns empty cells into 0;
            ' for example, 1000 - 200 - 300 = 500.
            PGrid.Rows(Index).Cells("BALANCE").Value = CDec(Val(PGrid.Rows(Index).Cells("AMOUNT").Value) - Val(PGrid.Rows(Index).Cells("Netamount").Value) - Val(PGrid.Rows(Index).Cells("PAID").Value))
        Else
            PGrid.Rows(Index).Cells("BALANCE").Value = PGrid.Rows(Index).Cells("BALANCE").Tag
        End If

    End Sub


    ''' <summary>
    ''' Each row's net amount goes to the credit total when its MODE is "credit" in any letter case,
    ''' and to the debit total otherwise.
    ''' </summary>
    Public Sub Summary()
        Dim TotalBalance, TotalDebit, TotalCredit, TNET, TotalPaid, CASH, BANK As Decimal
        Dim I As Integer
        TotalDebit = 0
        TotalBalance = 0
        TotalCredit = 0
        TNET = 0
        TotalPaid = 0
        For I = 0 To PGrid.Rows.Count - 1
            TNET = TNET + Val(PGrid.Rows(I).Cells("NETAMOUNT").Value)
            TotalBalance = TotalBalance + Val(PGrid.Rows(I).Cells("BALANCE").Value)
            TotalPaid = TotalPaid + Val(PGrid.Rows(I).Cells("PAID").Value)
            ' Every row must have a MODE value, because ToString is called on it directly.
            If PGrid.Rows(I).Cells("MODE").Value.ToString.ToLower = "credit" Then
                TotalCredit = TotalCredit + Val(PGrid.Rows(I).Cells("NETAMOUNT").Value)
            Else
                TotalDebit = TotalDebit + Val(PGrid.Rows(I).Cells("NETAMOUNT").Value)
            End If
        Next
        LNetAmount.Text = TNET
        LCash.Text = CASH
        LBank.Text = BANK
        LCredit.Text = TotalCredit
        LDebit.Text = TotalDebit
        LBalance.Text = TotalBalance

        LPaid.Text = TotalPaid

    End Sub

    ''' <summary>
    ''' The option must read "name,size,style", so "Arial,10,1" gives 10-point Arial in FontStyle 1,
    ''' which is Bold. Any other number of parts, or any exception, leaves the current fonts
    ''' unchanged.
    ''' </summary>
    Public Sub Setfont()
        Dim myFont As Font
        Dim fparams() As String
        Dim fName As String
        Dim fSize As Single
        Dim fStyle As FontStyle
        Try
            Dim strParams As String = MAINFORM.GENERAL_OPTIONS_1.Item("GRIDBODYFONT").ToString()

            fparams = strParams.Split(CChar(","))

            If fparams.Length = 3 Then
                fName = fparams(0)
                fSize = Val(fparams(1))
                fStyle = Val(fparams(2))
                myFont = New Font(fName, fSize, fStyle)
            Else
                myFont = Nothing
            End If
        Catch ex As Exception
            myFont = Nothing
        End Try
        If Not myFont Is Nothing Then
            PGrid.DefaultCellStyle.Font = myFont
            Description.DefaultCellStyle.Font = myFont
            PGrid.RowsDefaultCellStyle.Font = myFont
        End If
    End Sub

    Sub SetBalanceInfo()
        Dim DX As DataTable
        Dim BillDate As String
        Dim TAccountTAG, TAccountText As Object
        TAccountTAG = TAccount.Tag
        TAccountText = TAccount.Text

        ' Clear("") also resets Accountxt to the default account, whose tag fills the other side
        ' of each row below.
        Clear("")

        TAccount.Tag = TAccountTAG
        TAccount.Text = TAccountText

        DX = New DataTable
        Dim I As Integer

        PGrid.Rows.Clear()
        ' Matching accounts are those whose parent or name equals TAccount's text, with quotes
        ' doubled. Vouchers are grouped by mode, account and number, and only groups whose balance
        ' does not sum to zero are kept.
        DX = General_Class.Get_Datatable("Select Mode,VNo,Account,(Select Name from Master_account where id=bv.Account) as Accountname,Sum(InvoiceValue) as Invoicevalue,Sum(Paid) as Paid,Sum(Balance) As Balance FROM Balancevoucher bv where account in (Select Id from master_account where parent='" & TAccount.Text.Replace("'", "''") & "' Or name='" & TAccount.Text.Replace("'", "''") & "' )  Group by Mode,Account,VNo Having Sum(Balance)<>0 Order By Accountname,VNo")
        For I = 0 To DX.Rows.Count - 1
            PGrid.Rows.Add()
            PGrid.Rows(I).Cells("MODE").Value = DX.Rows(I).Item("MODE")
            ' Credit rows put the voucher's account in Contra and the default account in Account;
            ' all other rows swap the two.
            If PGrid.Rows(I).Cells("MODE").Value.ToString.ToLower = "credit" Then
                PGrid.Rows(I).Cells("Contra").Value = Global.cynetra.General_Class.SingleString("Select Name from Master_Account Where ID='" & SqlLiteral(DX.Rows(I).Item("Account")) & "'")
                PGrid.Rows(I).Cells("Contra").Tag = DX.Rows(I).Item("Account")
                PGrid.Rows(I).Cells("Account").Tag = Accountxt.Tag
                PGrid.Rows(I).Cells("Account").Value = Global.cynetra.General_Class.SingleString("Select Name from Master_Account Where ID='" & Accountxt.Tag & "'")
            Else
                PGrid.Rows(I).Cells("Contra").Value = Global.cynetra.General_Class.SingleString("Select Name from Master_Account Where ID='" & Accountxt.Tag & "'")
                PGrid.Rows(I).Cells("Contra").Tag = Accountxt.Tag
                PGrid.Rows(I).Cells("Account").Tag = DX.Rows(I).Item("Account")
                PGrid.Rows(I).Cells("Account").Value = General_Class.SingleString("Select Name from Master_Account Where ID='" & SqlLiteral(DX.Rows(I).Item("Account")) & "'")
            End If
            BillDate = ""
            Try
                ' The bill date is the earliest date among the voucher's process 1 or 6 rows. If
                ' that lookup or its formatting fails, the date stays empty.
                BillDate = Format((General_Class.Get_Datatable("Select Min(Date) from balancevoucher Where Process in (1,6) And VNo='" & SqlLiteral(DX.Rows(I).Item("VNo")) & "'")).Rows(0).Item(0), "d/M/yy")
            Catch ex As Exception
            End Try

            ' For example, voucher 125 dated 3 July 2024 gives "Name(125.3/7/24)".
            PGrid.Rows(I).Cells("Description").Value = General_Class.SingleString("Select Name from Master_Account Where ID='" & SqlLiteral(DX.Rows(I).Item("Account")) & "'") & "(" & DX.Rows(I).Item("VNo") & "." & BillDate & ")"
            PGrid.Rows(I).Cells("VNO").Value = DX.Rows(I).Item("VNo")


            PGrid.Rows(I).Cells("AMOUNT").Value = DX.Rows(I).Item("InvoiceValue")
            PGrid.Rows(I).Cells("PAID").Value = DX.Rows(I).Item("PAID")
            ' The grouped balance is kept in the cell's tag so that Rowsummary with "NO" can copy
            ' it into the cell.
            PGrid.Rows(I).Cells("BALANCE").Tag = DX.Rows(I).Item("BALANCE")
            Rowsummary(I, "NO")
        Next
        Summary()
        Try
            ' With an empty grid, Rows(0) throws, and the exception is ignored so focus is simply
            ' not set.
            PGrid.CurrentCell = PGrid.Rows(0).Cells("Netamount")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Single quotes are doubled so the value can sit inside a quoted SQL literal; Convert.ToString
    ''' returns an empty string for Nothing or DBNull.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function


End Class

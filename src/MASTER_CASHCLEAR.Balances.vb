' Loads an account's outstanding voucher balances into a grid and totals them for clearing.
' SetBalanceInfo keeps the chosen account, resets the form through Clear, and fills one grid row
' for each mode, account and voucher whose balance sum is nonzero. It then calls Rowsummary for
' each row and Summary for the totals labels. Clear("CC"), run by a CREDITCASHIER user, presets
' that account and calls SetBalanceInfo, which calls Clear with no argument, so the calls stop
' there. Rowsummary and Summary look up grid cells by column name, so those names must match the
' grid.
Partial Public Class MASTER_CASHCLEAR
    Inherits System.Windows.Forms.Form

    Public WithEvents Label82 As System.Windows.Forms.Label
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents PGrid As MyDataGridView

    ''' <summary>
    ''' Str only has an effect for CREDITCASHIER users. Any value other than "CC" leaves the account
    ''' set to "Search Account".
    ''' </summary>
    Public Sub Clear(Optional ByVal Str As String = "")
        Dim CashierPreset As Integer = 0
        TVNo.Text = General_Class.InvoiceID("BILLAMOUNT_31", "CASH_HEADER")
        If MAINFORM.Usertype.Text = "CREDITCASHIER" Then
            If Str = "CC" Then
                ' MIN(id) takes the lowest ID when several accounts match.
                TAccount.Tag = General_Class.SingleInteger("Select MIN(id) From Master_Account Where AccountType=3 And NAME='CREDITCASHIER'")
                TAccount.Text = General_Class.SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")
                CashierPreset = 1
            End If
        End If
        If CashierPreset = 0 Then
            TAccount.Tag = 0
            TAccount.Text = "Search Account"
        End If
        PGrid.Rows.Clear()
        LPaid.Text = 0
        LCash.Text = 0
        LBank.Text = 0
        TBatchNo.Text = ""
        LBalance.Text = 0
        LDebit.Text = 0
        LCredit.Text = 0
        LNetAmount.Text = 0
        Accountxt.Text = ""
        TDate.Text = Format(Now.Date, "dd/MM/yyyy")
        Me.DateValue = Now.Date
        If CashierPreset = 1 Then
            SetBalanceInfo()
        Else
            ' SalesType.Tag is pasted into the IN list, so it must hold one ID or a
            ' comma-separated list of IDs.
            Dim Id As Integer = General_Class.SingleInteger("Select Min(ID) From Master_Account Where  AccountType IN (" & SalesType.Tag & ") ")
            Call Me.set_accounttxt(Id)
        End If
    End Sub
    ''' <summary>
    ''' Appends name, full name, address and city with no separators. Clear empties Accountxt first,
    ''' so calling this again without clearing repeats the text.
    ''' </summary>
    Public Sub set_accounttxt(ByVal id As Integer)
        Accountxt.Tag = id
        Accountxt.Text = Accountxt.Text & General_Class.SingleString("Select Name From Master_Account Where  ID= '" & id & "' ")
        Accountxt.Text = Accountxt.Text & General_Class.SingleString("Select Fullname From Master_Account Where  ID= '" & id & "' ")
        Accountxt.Text = Accountxt.Text & General_Class.SingleString("Select Address1 From Master_Account Where  ID= '" & id & "' ")
        Accountxt.Text = Accountxt.Text & General_Class.SingleString("Select City From Master_Account Where  ID= '" & id & "' ")
    End Sub
    ''' <summary>
    ''' With VA "NO", the balance is copied back from the BALANCE cell's Tag. Otherwise it is
    ''' recomputed, for example AMOUNT 1000 - Netamount 300 - PAID 200 = 500. Val turns empty or
    ''' non-numeric cells into 0.
    ''' </summary>
    Public Sub Rowsummary(ByVal Index As Integer, Optional ByVal VA As String = "")
        If VA <> "NO" Then
            Dim Bal As Decimal = Val(PGrid.Rows(Index).Cells("AMOUNT").Value) - Val(PGrid.Rows(Index).Cells("Netamount").Value) - Val(PGrid.Rows(Index).Cells("PAID").Value)
            PGrid.Rows(Index).Cells("BALANCE").Value = Bal
        Else
            PGrid.Rows(Index).Cells("BALANCE").Value = PGrid.Rows(Index).Cells("BALANCE").Tag
        End If
    End Sub
    ''' <summary>
    ''' Rows whose MODE is "credit" in any letter case add their net amount to Credit, and every
    ''' other mode adds to Debit. A row with an empty MODE cell throws at ToString.
    ''' </summary>
    Public Sub Summary()
        Dim Cash As Decimal = 0
        Dim Bank As Decimal = 0
        Dim Credit As Decimal = 0
        Dim Debit As Decimal = 0
        Dim TotalNet As Decimal = 0
        Dim TotalBalance As Decimal = 0
        Dim TotalPaid As Decimal = 0
        For I As Integer = 0 To PGrid.Rows.Count - 1
            TotalNet = TotalNet + Val(PGrid.Rows(I).Cells("NETAMOUNT").Value)
            TotalBalance = TotalBalance + Val(PGrid.Rows(I).Cells("BALANCE").Value)
            TotalPaid = TotalPaid + Val(PGrid.Rows(I).Cells("PAID").Value)
            If PGrid.Rows(I).Cells("MODE").Value.ToString.ToLower = "credit" Then
                Credit = Credit + Val(PGrid.Rows(I).Cells("NETAMOUNT").Value)
            Else
                Debit = Debit + Val(PGrid.Rows(I).Cells("NETAMOUNT").Value)
            End If
        Next
        LNetAmount.Text = TotalNet
        LCash.Text = Cash
        LBank.Text = Bank
        LCredit.Text = Credit
        LDebit.Text = Debit
        LBalance.Text = TotalBalance
        LPaid.Text = TotalPaid
    End Sub
    ''' <summary>
    ''' Expects the setting as "name,size,style", for example "Arial,10,1", which gives a 10 point
    ''' bold Arial font. A different number of parts, or any exception, leaves the existing fonts
    ''' unchanged.
    ''' </summary>
    Public Sub Setfont()
        Dim TFont As Font
        Dim FontParts As String()
        Dim FontName As String
        Dim Size As Single
        Dim Style As FontStyle
        Try
            FontParts = (MAINFORM.GENERAL_OPTIONS_1.Item("GRIDBODYFONT").ToString).Split(",")
            If FontParts.Length = 3 Then
                FontName = FontParts(0)
                Size = Val(FontParts(1))
                Style = CInt(Val(FontParts(2)))
                TFont = New Font(FontName, Size, Style)
            Else
                TFont = Nothing
            End If
        Catch ex As Exception
            TFont = Nothing
        End Try
        If Not TFont Is Nothing Then
            PGrid.DefaultCellStyle.Font = TFont
            Description.DefaultCellStyle.Font = TFont
            PGrid.RowsDefaultCellStyle.Font = TFont
        End If
    End Sub
    Public Sub SetBalanceInfo()
        Dim Rs2 As DataTable
        ' Clear resets TAccount, so the selection is saved here and restored right after.
        Dim SavedTag As Object = TAccount.Tag
        Dim SavedText As Object = TAccount.Text
        Clear()
        TAccount.Tag = SavedTag
        TAccount.Text = SavedText
        Rs2 = New DataTable
        PGrid.Rows.Clear()
        ' Single quotes are doubled so a name containing an apostrophe stays a valid SQL literal.
        Dim AccountName As String = Replace(TAccount.Text, "'", "''")
        ' The filter also matches accounts whose parent is the selected name, so child accounts'
        ' vouchers appear too.
        Rs2 = General_Class.Get_Datatable("Select Mode,VNo,Account,(Select Name from Master_account where id=bv.Account) as Accountname,Sum(InvoiceValue) as Invoicevalue,Sum(Paid) as Paid,Sum(Balance) As Balance FROM Balancevoucher bv where account in (Select Id from master_account where parent='" & AccountName & "' Or name='" & AccountName & "' )  Group by Mode,Account,VNo Having Sum(Balance)<>0 Order By Accountname,VNo")
        For Rowcount As Integer = 0 To Rs2.Rows.Count - 1
            Dim VDate As String = ""
            PGrid.Rows.Add()
            PGrid.Rows(Rowcount).Cells("MODE").Value = Rs2.Rows(Rowcount).Item("MODE")
            ' For credit rows, the voucher's account goes in Contra and the Accountxt account goes
            ' in Account. Other modes swap the two.
            If PGrid.Rows(Rowcount).Cells("MODE").Value.ToString.ToLower = "credit" Then
                PGrid.Rows(Rowcount).Cells("Contra").Value = General_Class.SingleString("Select Name from Master_Account Where ID='" & Rs2.Rows(Rowcount).Item("Account") & "'")
                PGrid.Rows(Rowcount).Cells("Contra").Tag = Rs2.Rows(Rowcount).Item("Account")
                PGrid.Rows(Rowcount).Cells("Account").Tag = Accountxt.Tag
                PGrid.Rows(Rowcount).Cells("Account").Value = General_Class.SingleString("Select Name from Master_Account Where ID='" & Accountxt.Tag & "'")
            Else
                PGrid.Rows(Rowcount).Cells("Contra").Value = General_Class.SingleString("Select Name from Master_Account Where ID='" & Accountxt.Tag & "'")
                PGrid.Rows(Rowcount).Cells("Contra").Tag = Accountxt.Tag
                PGrid.Rows(Rowcount).Cells("Account").Tag = Rs2.Rows(Rowcount).Item("Account")
                PGrid.Rows(Rowcount).Cells("Account").Value = General_Class.SingleString("Select Name from Master_Account Where ID='" & Rs2.Rows(Rowcount).Item("Account") & "'")
            End If
            Try
                Dim VoucherNo As String = Replace(Convert.ToString(Rs2.Rows(Rowcount).Item("VNo")), "'", "''")
                ' Takes the earliest date among process 1 and 6 rows for this voucher. If the
                ' lookup fails, VDate stays empty.
                VDate = Format(General_Class.Get_Datatable("Select Min(Date) from balancevoucher Where Process in (1,6) And VNo='" & VoucherNo & "'").Rows(0).Item(0), "d/M/yy")
            Catch ex As Exception
            End Try
            ' Produces text such as "Name(VNo.d/M/yy)", or "Name(VNo.)" when no date was found.
            PGrid.Rows(Rowcount).Cells("Description").Value = General_Class.SingleString("Select Name from Master_Account Where ID='" & Rs2.Rows(Rowcount).Item("Account") & "'") & "(" & Rs2.Rows(Rowcount).Item("VNo") & "." & VDate & ")"
            PGrid.Rows(Rowcount).Cells("VNO").Value = Rs2.Rows(Rowcount).Item("VNo")
            PGrid.Rows(Rowcount).Cells("AMOUNT").Value = Rs2.Rows(Rowcount).Item("InvoiceValue")
            PGrid.Rows(Rowcount).Cells("PAID").Value = Rs2.Rows(Rowcount).Item("PAID")
            ' The grouped balance is kept in the Tag so that Rowsummary with "NO" can show it
            ' without recomputing.
            PGrid.Rows(Rowcount).Cells("BALANCE").Tag = Rs2.Rows(Rowcount).Item("BALANCE")
            Call Rowsummary(Rowcount, "NO")
        Next
        Call Summary()
        Try
            ' Throws when the grid has no rows, and the empty Catch then leaves the current cell
            ' unchanged.
            PGrid.CurrentCell = PGrid.Rows(0).Cells("Netamount")
        Catch ex As Exception
        End Try
    End Sub
End Class

''' <summary>
''' The agency clearing's loaders and the handlers its designer's controls call, after its sibling
''' MASTER_AGENCYCLEAR: a party's open bills (Balancevoucher) in route order, a saved voucher, the
''' keys, the new/search/delete buttons and the allocation check.
''' </summary>
Partial Public Class MASTER_AGENCYCASHCLEAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the open bills of the account in TAccount and of the accounts under it. Clear() is
    ''' called without "CC", so it does not call back here; it resets TAccount, which is put back.
    ''' </summary>
    Sub SetBalanceInfo()
        Dim TmpID As Object = TAccount.Tag, TmpName As Object = TAccount.Text
        Clear()
        TAccount.Tag = TmpID : TAccount.Text = TmpName
        For Each Bill As DataRow In OpenBills("parent=@name Or name=@name", TAccount.Text).Rows
            AddBill(Bill)
        Next
        Summary()
        Try
            PGrid.CurrentCell = PGrid.Rows(0).Cells("Netamount")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Adds the open bills of the account named data that the grid does not list yet.</summary>
    Sub Set_addBalance_Info(ByVal data As String)
        For Each Bill As DataRow In OpenBills("name=@name", data).Rows
            If Checkvno(Bill("VNo")) = 0 Then AddBill(Bill)
        Next
        Summary()
        Try
            PGrid.CurrentCell = PGrid.Rows(0).Cells("Netamount")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The bills with a balance left of the accounts the condition picks (by @name), one row a bill,
    ''' in route order (the account's LineSNo), then by account, first date and number.
    ''' </summary>
    Private Function OpenBills(ByVal condition As String, ByVal name As String) As DataTable
        Return Get_Datatable("Select Mode,VNo,Account,Sum(InvoiceValue) as Invoicevalue,Sum(Paid) as Paid,Sum(Balance) As Balance FROM Balancevoucher bv where account in (Select Id from master_account where " & condition & ") " & _
                             "Group by Mode,Account,VNo Having Sum(Balance)<>0 Order By (Select isnull(LineSNo,0) from Master_account where id=bv.Account),Account,Min(Date),VNo", "@name", name)
    End Function

    ''' <summary>
    ''' Adds a bill row (Mode, VNo, Account the party, InvoiceValue, Paid, Balance). A Credit bill has
    ''' the party as Contra and the counter account (Accountxt) as Account; other bills the reverse.
    ''' </summary>
    Private Sub AddBill(ByVal Bill As DataRow)
        Dim I As Integer = PGrid.Rows.Add()
        Dim Party As String = If(Bill("Mode").ToString.ToLower = "credit", "Contra", "Account")
        Dim Counter As String = If(Party = "Contra", "Account", "Contra")
        PGrid.Rows(I).Cells("MODE").Value = Bill("Mode")
        PGrid.Rows(I).Cells(Party).Tag = Bill("Account")
        PGrid.Rows(I).Cells(Party).Value = AccountName(Bill("Account"))
        PGrid.Rows(I).Cells(Counter).Tag = Accountxt.Tag
        PGrid.Rows(I).Cells(Counter).Value = AccountName(Accountxt.Tag)
        Dim BillDate As String = ""
        Try
            BillDate = Format(Get_Datatable("Select Min(Date) from balancevoucher Where Process in (1,6) And VNo=@vno", "@vno", Bill("VNo")).Rows(0).Item(0), "d/M/yy")
        Catch ex As Exception
        End Try
        PGrid.Rows(I).Cells("Description").Value = AccountName(Bill("Account")) & "(" & Bill("VNo") & "." & BillDate & ")"
        PGrid.Rows(I).Cells("VNO").Value = Bill("VNo")
        PGrid.Rows(I).Cells("AMOUNT").Value = Bill("InvoiceValue")
        PGrid.Rows(I).Cells("PAID").Value = Bill("Paid")
        PGrid.Rows(I).Cells("BALANCE").Tag = Bill("Balance")
        Rowsummary(I, "NO")
    End Sub

    Private Function AccountName(ByVal id As Object) As String
        Dim DT As DataTable = Get_Datatable("Select Name from Master_Account Where ID=@id", "@id", Val(C_String(id)))
        If DT.Rows.Count = 0 Then Return ""
        Return C_String(DT.Rows(0)(0))
    End Function

    ''' <summary>Returns 1 when a grid row's VNo is vno, compared lowercased, else 0.</summary>
    Function Checkvno(Optional ByVal vno As String = "") As Integer
        For I As Integer = 0 To PGrid.RowCount - 1
            If PGrid.Rows(I).Cells("VNo").Value.ToString.ToLower = vno.ToLower Then Return 1
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Reopens a saved voucher: its header's account, counter account and date, and a row a line
    ''' with the bill's figures, Paid shown without this voucher's own amount.
    ''' </summary>
    Sub Setgetinfo(ByVal vno As String)
        Dim DT As DataTable = Get_Datatable("Select ID,Comment3 as Mode,TowardsVNo as VNo,Case When Comment3='Credit' Then Contra Else Account End as Account,Amount,Comment1,Comment2,Date," & _
                                            "(Select Account From Cash_Header Where VNo=bv.VNo) as HAccount,(Select Contra From Cash_Header Where VNo=bv.VNo) as HContra," & _
                                            "(Select Sum(InvoiceValue) from Balancevoucher where VNo=bv.TowardsVNo) as InvoiceValue,(Select Sum(Paid) from Balancevoucher where VNo=bv.TowardsVNo)-Amount as Paid,(Select Sum(Balance) from Balancevoucher where VNo=bv.TowardsVNo) as Balance " & _
                                            "FROM Cash_Body bv where VNo=@vno Order By (Select isnull(LineSNo,0) from Master_account where id=(Case When bv.Comment3='Credit' Then bv.Contra Else bv.Account End)),ID", "@vno", vno)
        PGrid.Rows.Clear()
        For I As Integer = 0 To DT.Rows.Count - 1
            If I = 0 Then
                TVNo.Text = vno
                TAccount.Tag = DT.Rows(0)("HAccount")
                TAccount.Text = AccountName(TAccount.Tag)
                set_accounttxt(Val(C_String(DT.Rows(0)("HContra"))))
                TDate.Text = Format(CDate(DT.Rows(0)("Date")), "dd/MM/yyyy")
                DateValue = CDate(DT.Rows(0)("Date"))
            End If
            AddBill(DT.Rows(I))
            PGrid.Rows(I).Tag = DT.Rows(I)("ID")
            PGrid.Rows(I).Cells("Netamount").Value = DT.Rows(I)("Amount")
            PGrid.Rows(I).Cells("COMMENT1").Value = DT.Rows(I)("Comment1")
            PGrid.Rows(I).Cells("COMMENT2").Value = DT.Rows(I)("Comment2")
        Next
        Summary()
    End Sub

    ''' <summary>
    ''' Picks the party in the account search, narrowed by the user's option Usercashsearch(user ID)
    ''' to customers or suppliers, and lists its open bills.
    ''' </summary>
    Sub Accountinfo()
        Using DIALOG As New SEARCHDIALOG
            DIALOG.Tag = "ACCOUNT"
            Dim Search As String = C_String(MAINFORM.GENERAL_OPTIONS_1("Usercashsearch" & MAINFORM.Username.Tag.ToString))
            Dim Condition As String = "  (accounttype in(3,4,6) OR LOWER(ROOT) IN ('customer','supplier'))"
            If Search = "Customer" Then Condition = " accounttype in(3)" Else If Search = "Supplier" Then Condition = " accounttype in(4)"
            DIALOG.AccessibleDescription = " And " & Condition
            If DIALOG.ShowDialog = Windows.Forms.DialogResult.OK Then
                TAccount.Tag = DIALOG.SEARCHTXT.Tag
                TAccount.Text = DIALOG.SEARCHTXT.Text
                SetBalanceInfo()
            End If
        End Using
    End Sub

    Private Sub MASTER_AGENCYCASHCLEAR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Non-admin users lose the search button when this option is 1.
        If MAINFORM.Usertype.Text <> "ADMIN" Then If Val(C_String(MAINFORM.GENERAL_OPTIONS_1("DISABLE_SEARCH_EXCEPT_ADMIN"))) = 1 Then BTNSearch.Enabled = False
        Template()
        Clear("CC")
        Setfont()
        If Searchvno <> "" Then Setgetinfo(Searchvno)
    End Sub

    Private Sub MASTER_AGENCYCASHCLEAR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If My.Computer.Keyboard.CtrlKeyDown Then
            If e.KeyCode = Keys.N Then
                BTNNew_Click(sender, e)
            ElseIf e.KeyCode = Keys.H And BTNSearch.Enabled Then
                BTNSearch_Click(sender, e)
            ElseIf e.KeyCode = Keys.S Then
                BTNSave_Click(sender, e, "")
            End If
        End If
        If e.KeyCode = Keys.F5 Then
            Accountinfo()
        ElseIf e.KeyCode = Keys.F7 Then
            Clear("CC")
        ElseIf e.KeyCode = Keys.F9 Then
            ' The last row whose description starts with the text typed becomes current.
            Dim SearchValue As String = InputBox("Enter Searchvalue?", "Search").ToLower
            For I As Integer = 0 To PGrid.RowCount - 1
                If C_String(PGrid.Rows(I).Cells(Description.Name).Value).ToLower.StartsWith(SearchValue) Then PGrid.CurrentCell = PGrid.Rows(I).Cells("netamount")
            Next
        End If
    End Sub

    Private Sub TAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TAccount.KeyDown
        If e.KeyCode = Keys.F5 Then Exit Sub
        If e.KeyCode = Keys.Enter Then PGrid.Focus()
    End Sub

    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        If PGrid.Columns(e.ColumnIndex).Name.ToLower = "netamount" Then
            ' What is paid now and before must lie between 0 and the bill's amount; save refuses a
            ' row that keeps the error text.
            Dim Paid As Decimal = Val(C_String(PGrid.Rows(e.RowIndex).Cells("Netamount").Value)) + Val(C_String(PGrid.Rows(e.RowIndex).Cells("Paid").Value))
            If Paid > Val(C_String(PGrid.Rows(e.RowIndex).Cells("amount").Value)) Or Paid < 0 Then
                PGrid.Rows(e.RowIndex).Cells("netamount").Value = 0
                PGrid.Rows(e.RowIndex).ErrorText = "Amount Exceeded Balance "
            Else
                PGrid.Rows(e.RowIndex).ErrorText = ""
            End If
            Rowsummary(e.RowIndex, "")
            Summary()
        End If
    End Sub

    Private Sub BTNNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNNew.Click
        Clear("CC")
    End Sub

    Private Sub BTNSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSearch.Click
        Using DIALOG As New SEARCHDIALOG
            DIALOG.Tag = "CASH_BILL"
            DIALOG.AccessibleName = SalesType.Text
            If DIALOG.ShowDialog = Windows.Forms.DialogResult.OK Then Setgetinfo(DIALOG.SEARCHTXT.Text)
        End Using
    End Sub

    Private Sub BTNDELETE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        If BTNDELETE.Visible = False Then Exit Sub
        If PASSWORDFORM.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Deleting needs the password of an ADMIN user; a wrong one also resets the screen.
            If Val(C_String(Get_Datatable("select Count(*) from Master_User Where UserType ='ADMIN' And Password=@password", "@password", PASSWORDFORM.TextBox1.Text.ToUpper).Rows(0)(0))) <> 0 Then
                If MsgBox("Confirm To Delete This Voucher?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim Deleted As Boolean = Cmd_Execute("Delete From Cash_Body Where VNo=@vno", "@vno", TVNo.Text)
                    If Deleted Then Deleted = Cmd_Execute("Delete From Cash_Header Where VNo=@vno", "@vno", TVNo.Text)
                    If Not Deleted Then MsgBox("Try Again! Failed") : Exit Sub
                    MsgBox("Deleted Successfully")
                    BTNNew_Click(sender, e)
                End If
            Else
                MsgBox("Wrong Password! Can't Delete It")
                BTNNew_Click(sender, e)
            End If
        End If
    End Sub
End Class

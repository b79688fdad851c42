' Builds and edits a grid of outstanding vouchers being settled between the account in TAccount
' and the account in Accountxt. Rows come either from Balancevoucher, summed per mode, account and
' voucher and kept only when the balance is nonzero, or from a saved Cash_Body entry reopened by
' its voucher number. Each loaded row goes through Rowsummary, and the grid totals then go through
' Summary. A "credit" mode puts the voucher's account in the Contra column and Accountxt's account
' in the Account column; any other mode does the reverse. Editing Netamount re-checks that the net
' amount plus what is already paid stays between zero and the invoice amount.
Partial Public Class MASTER_AGENCYCLEAR
    Inherits System.Windows.Forms.Form

#Region "Agent Balacne Vch Binding"
    ''' <summary>
    ''' Adds the rows for one voucher number, but refuses it if the grid already holds it and
    ''' reports that row counted from 1. New rows are inserted from index 0, so they sit above any
    ''' rows already present, and each one proposes its whole outstanding balance as Netamount.
    ''' </summary>
    Sub SetCASHBalanceInfo(ByVal VNO As String)
        For K As Integer = 0 To PGrid.RowCount - 1
            If PGrid.Rows(K).Cells("VNO").Value.ToString.ToLower = VNO.ToLower Then
                MsgBox("Alreay Exist In (" & K + 1 & " Row)")
                Exit Sub
            End If
        Next
        Dim DT As New DataTable

        ' Only vouchers with a nonzero summed balance are listed. Rows are ordered by the
        ' account's LineSNo, with a missing value treated as 0, and then by account, first date
        ' and voucher.
        DT = Get_Datatable("Select Mode,VNo,Account,(Select Name from Master_account where id=bv.Account) as Accountname,Sum(InvoiceValue) as Invoicevalue,Sum(Paid) as Paid,Sum(Balance) As Balance FROM Balancevoucher bv where VNO='" & Replace(VNO, "'", "''") & "' " & _
        " Group by Mode,Account,VNo Having Sum(Balance)<>0 Order By (Select isnull(LineSNo,0) from Master_account where id=bv.Account),Account,Min(Date),VNo")
        For i As Integer = 0 To DT.Rows.Count - 1
            ' Insert(i) with i running from 0 puts the new rows in query order at the top of the
            ' grid, and pushes the earlier rows down.
            PGrid.Rows.Insert(i)
            PGrid.Rows(i).Cells("MODE").Value = DT.Rows(i)("MODE")
            If PGrid.Rows(i).Cells("MODE").Value.ToString.ToLower = "credit" Then
                PGrid.Rows(i).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(i)("Account")) & "'")
                PGrid.Rows(i).Cells("Contra").Tag = DT.Rows(i)("Account")

                ' For credit rows the header TAccount also takes the voucher's account, so when
                ' several credit rows load, the last one decides the header.
                TAccount.Tag = PGrid.Rows(i).Cells("Contra").Tag
                TAccount.Text = PGrid.Rows(i).Cells("Contra").Value
                PGrid.Rows(i).Cells("Account").Tag = Accountxt.Tag
                PGrid.Rows(i).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(Accountxt.Tag) & "'")

            Else
                PGrid.Rows(i).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(Accountxt.Tag) & "'")
                PGrid.Rows(i).Cells("Contra").Tag = Accountxt.Tag
                PGrid.Rows(i).Cells("Account").Tag = DT.Rows(i)("Account")
                PGrid.Rows(i).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(i)("Account")) & "'")
            End If
            Dim BillDate As String = ""
            Try
                ' The bill date is the earliest date among the voucher's Process 1 or 6 records,
                ' shown as day/month/two-digit year without leading zeros. Any exception leaves it
                ' empty, so the description then ends with "." and nothing after it.
                BillDate = Format(Get_Datatable("Select Min(Date) from balancevoucher Where Process in (1,6) And VNo='" & SqlText(DT.Rows(i)("VNo")) & "'").Rows(0).Item(0), "d/M/yy")
            Catch ex As Exception
            End Try
            PGrid.Rows(i).Cells("Description").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(i)("Account")) & "'") & "(" & DT.Rows(i)("VNo") & "." & BillDate & ")"
            PGrid.Rows(i).Cells("VNO").Value = DT.Rows(i)("VNo")
            PGrid.Rows(i).Cells("AMOUNT").Value = DT.Rows(i)("InvoiceValue")
            PGrid.Rows(i).Cells("PAID").Value = DT.Rows(i)("PAID")
            ' Here the BALANCE tag is 0 and the full balance goes into Netamount.
            ' Set_addBalance_Info does the opposite: it stores the balance in the tag and leaves
            ' Netamount unset.
            PGrid.Rows(i).Cells("BALANCE").Tag = 0
            PGrid.Rows(i).Cells(Netamount.Name).Value = DT.Rows(i)("BALANCE")
            Rowsummary(i, "NO")
        Next

        Summary()
        Try
            ' Moves the cursor to the first row's Netamount; the Try ignores the failure when the
            ' grid has no rows.
            PGrid.CurrentCell = PGrid.Rows(0).Cells("Netamount")
        Catch ex As Exception
        End Try
        TBatchNo.Clear()
    End Sub
    ''' <summary>
    ''' Appends every outstanding voucher of each account whose name equals the text given, so
    ''' accounts that share a name all contribute. Vouchers already in the grid are skipped through
    ''' Checkvno.
    ''' </summary>
    Sub Set_addBalance_Info(ByVal data As String)
        Dim DT As New DataTable
        DT = Get_Datatable("Select Mode,VNo,Account,(Select Name from Master_account where id=bv.Account) as Accountname,Sum(InvoiceValue) as Invoicevalue,Sum(Paid) as Paid,Sum(Balance) As Balance FROM Balancevoucher bv where account in (Select Id from master_account where name='" & Replace(data, "'", "''") & "' )  " & _
        "Group by Mode,Account,VNo Having Sum(Balance)<>0 Order By (Select isnull(LineSNo,0) from Master_account where id=bv.Account),Account,Min(Date),VNo")
        Dim BillIndex As Integer = 0
        ' BillIndex indexes the query result, and i is the position each new row takes after the
        ' existing ones.
        For BillIndex = 0 To DT.Rows.Count - 1
            If Checkvno(DT.Rows(BillIndex)("VNo")) = 1 Then
                ' Jumps to the label just before Next, so a duplicate voucher adds no row and the
                ' loop moves on to the next result.
                GoTo line

            End If
            ' Rows.Add returns the index of the appended row, so i addresses the row created on
            ' this pass.
            Dim i As Integer = PGrid.Rows.Add()
            PGrid.Rows(i).Cells("MODE").Value = DT.Rows(BillIndex)("MODE")
            If PGrid.Rows(i).Cells("MODE").Value.ToString.ToLower = "credit" Then
                PGrid.Rows(i).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(BillIndex)("Account")) & "'")
                PGrid.Rows(i).Cells("Contra").Tag = DT.Rows(BillIndex)("Account")
                ' Unlike the single-voucher loader, credit rows here leave the header TAccount
                ' unchanged.
                PGrid.Rows(i).Cells("Account").Tag = Accountxt.Tag
                PGrid.Rows(i).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(Accountxt.Tag) & "'")
            Else
                PGrid.Rows(i).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(Accountxt.Tag) & "'")
                PGrid.Rows(i).Cells("Contra").Tag = Accountxt.Tag
                PGrid.Rows(i).Cells("Account").Tag = DT.Rows(BillIndex)("Account")
                PGrid.Rows(i).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(BillIndex)("Account")) & "'")
            End If
            Dim BillDate As String = ""
            Try
                BillDate = Format(Get_Datatable("Select Min(Date) from balancevoucher Where Process in (1,6) And  VNo='" & SqlText(DT.Rows(BillIndex)("VNo")) & "'").Rows(0).Item(0), "d/M/yy")
            Catch ex As Exception
            End Try
            PGrid.Rows(i).Cells("Description").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(BillIndex)("Account")) & "'") & "(" & DT.Rows(BillIndex)("VNo") & "." & BillDate & ")"

            PGrid.Rows(i).Cells("VNO").Value = DT.Rows(BillIndex)("VNo")
            PGrid.Rows(i).Cells("AMOUNT").Value = DT.Rows(BillIndex)("InvoiceValue")
            PGrid.Rows(i).Cells("PAID").Value = DT.Rows(BillIndex)("PAID")

            PGrid.Rows(i).Cells("BALANCE").Tag = DT.Rows(BillIndex)("BALANCE")

            Rowsummary(i, "NO")
line:

        Next

        Summary()
        Try
            PGrid.CurrentCell = PGrid.Rows(0).Cells("Netamount")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns 1 as soon as any grid row's VNo matches the given value ignoring case, and 0
    ''' otherwise.
    ''' </summary>
    Function Checkvno(Optional ByVal vno As String = "") As Integer
        For i As Integer = 0 To PGrid.RowCount - 1
            If PGrid.Rows(i).Cells("VNo").Value.ToString.ToLower = vno.ToLower Then Return 1
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted SQL literal; Convert.ToString
    ''' turns Nothing or DBNull into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function
#End Region
    ''' <summary>
    ''' Reopens a saved entry: clears the grid, reads its Cash_Body lines, and fills each row with
    ''' that line's own amount plus the invoice, paid and balance sums of the voucher it settles
    ''' (TowardsVNo).
    ''' </summary>
    Sub Setgetinfo(ByVal vno As String)
        Dim DT As New DataTable
        PGrid.Rows.Clear()
        ' Rows are ordered by the LineSNo of the contra account for DEBIT lines and of the account
        ' otherwise, with a missing value treated as 0.
        DT = Get_Datatable("Select ID,COMMENT3 AS Mode,TowardsVNo,Contra,Account,(Select Account From Cash_Header Where VNo=bv.VNo) as HAccount,(Select Contra From Cash_Header Where VNo=bv.VNo) as HContra,(Select Name From Master_Account Where ID=bv.account) as AccountName,(Select Name From Master_Account Where ID=bv.contra) as ContraName,(Select Sum(Invoicevalue) from balancevoucher where vno=bv.towardsvno) as invoicevalue,(Select Sum(balance) from balancevoucher where vno=bv.towardsvno) as balance,(Select Sum(paid) from balancevoucher where vno=bv.towardsvno) as paid,VNo,Date,amount as Netamount,comment1,comment2 FROM Cash_Body bv where vno='" & Replace(vno, "'", "''") & "' Order By (Select isnull(LineSNo,0) from Master_account where id=(case when bv.COMMENT3='DEBIT' THEN bv.CONTRA ELSE bv.ACCOUNT END)),Account,Date,VNo")
        For i As Integer = 0 To DT.Rows.Count - 1
            If i = 0 Then
                ' Header accounts come from the first line's Cash_Header lookup only; Accountxt's
                ' text is cleared before set_accounttxt fills it from the tag.
                TAccount.Tag = DT.Rows(0)("HAccount")
                Accountxt.Tag = DT.Rows(0)("HContra")
                TAccount.Text = SingleString("Select Name From Master_Account Where  ID= '" & SqlText(TAccount.Tag) & "' ")
                Accountxt.Text = ""
                set_accounttxt(Accountxt.Tag)
            End If
            PGrid.Rows.Add()
            TVNo.Text = DT.Rows(i)("VNo")
            ' The form date is taken from the first line on every pass, so all lines share it.
            TDate.Text = Format(CDate(DT.Rows(0)("Date")), "dd/MM/yyyy")
            DateValue = CDate(DT.Rows(0)("Date"))
            PGrid.Rows(i).Tag = DT.Rows(i)("ID")
            PGrid.Rows(i).Cells("MODE").Value = DT.Rows(i)("MODE")
            PGrid.Rows(i).Cells("VNO").Value = DT.Rows(i)("TowardsVNo")
            PGrid.Rows(i).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(i)("Contra")) & "'")
            PGrid.Rows(i).Cells("Contra").Tag = DT.Rows(i)("Contra")
            PGrid.Rows(i).Cells("Account").Tag = DT.Rows(i)("Account")
            PGrid.Rows(i).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(i)("Account")) & "'")
            Dim VchDate As String = ""
            Try
                VchDate = Format(Get_Datatable("Select Min(Date) from balancevoucher Where Process in (1,6) And  VNo='" & SqlText(DT.Rows(i)("TowardsVNo")) & "'").Rows(0).Item(0), "d/M/yy")
            Catch ex As Exception

            End Try
            If PGrid.Rows(i).Cells("MODE").Value.ToString.ToLower = "credit" Then
                PGrid.Rows(i).Cells("Description").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(i)("contra")) & "'") & "(" & DT.Rows(i)("TowardsVNo") & "-" & VchDate & ")"
            Else
                PGrid.Rows(i).Cells("Description").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(i)("Account")) & "'") & "(" & DT.Rows(i)("VNo") & "-" & VchDate & ")"
            End If
            PGrid.Rows(i).Cells("Netamount").Value = DT.Rows(i)("Netamount")
            PGrid.Rows(i).Cells("AMOUNT").Value = DT.Rows(i)("InvoiceValue")
            ' PAID leaves out this line's own amount. For example, a summed paid of 500 and a
            ' Netamount of 200 show PAID 300, so CellEndEdit later checks 200 + 300 against the
            ' invoice amount.
            PGrid.Rows(i).Cells("PAID").Value = DT.Rows(i)("PAID") - Val(DT.Rows(i)("Netamount"))
            PGrid.Rows(i).Cells("BALANCE").Tag = Val(DT.Rows(i)("BALANCE"))
            ' If any of these columns is missing from the grid or the result, the remaining
            ' assignments are skipped without error.
            Try
                PGrid.Rows(i).Cells("COMMENT1").Value = DT.Rows(i)("COMMENT1")
                PGrid.Rows(i).Cells("COMMENT2").Value = DT.Rows(i)("COMMENT2")
                PGrid.Rows(i).Cells("COMMENT3").Value = DT.Rows(i)("COMMENT3")
            Catch ex As Exception
            End Try
            Rowsummary(i, "NO")
        Next
        Summary()
    End Sub
    ''' <summary>
    ''' Opens the account search limited by the current user's cash-search option; on OK it copies
    ''' the chosen account into TAccount and calls SetBalanceInfo.
    ''' </summary>
    Sub Accountinfo()
        Dim f2 As New SEARCHDIALOG
        Try
            f2.Tag = "ACCOUNT"
            ' The option key is "Usercashsearch" followed by the user's tag. "Customer" limits the
            ' search to account type 3 and "Supplier" to type 4. Any other value keeps types 3, 4
            ' and 6 plus accounts whose root is customer or supplier.
            Dim ACTYPE As String = MAINFORM.GENERAL_OPTIONS_1("Usercashsearch" & MAINFORM.Username.Tag.ToString)
            Dim Searchstr As String = "  (accounttype in(3,4,6) OR LOWER(ROOT) IN ('customer','supplier'))"
            If ACTYPE = "Customer" Then
                Searchstr = " accounttype in(3)"
            ElseIf ACTYPE = "Supplier" Then
                Searchstr = " accounttype in(4)"
            End If
            ' The filter reaches the dialog through AccessibleDescription, prefixed with " And ".
            f2.AccessibleDescription = " And " & Searchstr
            If f2.ShowDialog = Windows.Forms.DialogResult.OK Then
                TAccount.Tag = f2.SEARCHTXT.Tag
                TAccount.Text = f2.SEARCHTXT.Text
                SetBalanceInfo()
            End If
        Finally
            ' Finally disposes the dialog even when showing it or reloading throws.
            If Not f2 Is Nothing Then f2.Dispose()
        End Try
    End Sub
    Private Sub TAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TAccount.KeyDown
        ' F5 does nothing in this box, and Enter moves focus to TBatchNo.
        If e.KeyCode = Keys.F5 Then Exit Sub
        If e.KeyCode = Keys.Enter Then TBatchNo.Focus()
    End Sub
    ''' <summary>
    ''' Reacts only to edits of Netamount. Values pass through Val, so text that is not a number
    ''' counts as 0. Example: amount 1000, paid 300 and net 800 give a total of 1100, which is above
    ''' 1000, so net is reset to 0 and the row shows an error.
    ''' </summary>
    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        Dim value As Object = PGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        If PGrid.Columns(e.ColumnIndex).Name.ToLower = "netamount" Then
            Dim InvoiceAmount, PaidTotal As Decimal
            PaidTotal = Val(PGrid.Rows(e.RowIndex).Cells("Netamount").Value) + Val(PGrid.Rows(e.RowIndex).Cells("Paid").Value)
            InvoiceAmount = Val(PGrid.Rows(e.RowIndex).Cells("amount").Value)
            If PaidTotal > InvoiceAmount Or PaidTotal < 0 Then
                PGrid.Rows(e.RowIndex).Cells("netamount").Value = 0
                PGrid.Rows(e.RowIndex).ErrorText = "Amount Exceeded Balance "
            Else
                PGrid.Rows(e.RowIndex).ErrorText = ""
            End If
            ' Totals are recomputed after both an accepted and a rejected value, so a reset to 0
            ' is reflected at once.
            Rowsummary(e.RowIndex, "")
            Summary()
        End If

    End Sub
    ''' <summary>
    ''' Ctrl+N starts a new entry, Ctrl+H searches only while the button is enabled, and Ctrl+S
    ''' saves. F5 picks an account, F7 clears the form, and F9 jumps to a row by the start of its
    ''' description.
    ''' </summary>
    Private Sub MASTER_AGENCYCLEAR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
            Try
                Dim SearchValue As String
                SearchValue = InputBox("Enter Searchvalue?", "Search", , -1, -1)
                For i As Integer = 0 To PGrid.RowCount - 1
                    ' Matches a case-insensitive prefix of the description, and the loop keeps
                    ' going, so the last matching row gets the cursor. A description shorter than
                    ' the search text throws, and the Try then ends the search.
                    If PGrid.Rows(i).Cells(Description.Name).Value.ToString.Substring(0, SearchValue.Length).ToLower = SearchValue.ToLower Then
                        PGrid.CurrentCell = PGrid.Rows(i).Cells("netamount")

                    End If

                Next


            Catch ex As Exception

            End Try
        End If

    End Sub
    Private Sub MASTER_AGENCYCLEAR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Non-admin users lose the search button when the DISABLE_SEARCH_EXCEPT_ADMIN option
        ' equals 1.
        If MAINFORM.Usertype.Text <> "ADMIN" Then If MAINFORM.GENERAL_OPTIONS_1("DISABLE_SEARCH_EXCEPT_ADMIN") = 1 Then BTNSearch.Enabled = False
        ' The grid layout, a cleared form and fonts are set up before any saved entry named by
        ' Searchvno is loaded into them.
        Template()
        Clear("CC")
        Setfont()
        If Searchvno <> "" Then Setgetinfo(Searchvno)
    End Sub
    Private Sub BTNNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNNew.Click
        Clear("CC")
    End Sub
    ''' <summary>
    ''' Opens the cash-bill search filtered by SalesType.Text; on OK it reopens the chosen voucher
    ''' through Setgetinfo and blanks the form's AccessibleName.
    ''' </summary>
    Private Sub BTNSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSearch.Click
        Dim F2 As New SEARCHDIALOG
        Try
            F2.Tag = "CASH_BILL"
            F2.AccessibleName = SalesType.Text
            If F2.ShowDialog = Windows.Forms.DialogResult.OK Then Setgetinfo(F2.SEARCHTXT.Text) : Me.AccessibleName = ""
        Finally
            If Not F2 Is Nothing Then F2.Dispose()
        End Try
    End Sub

End Class

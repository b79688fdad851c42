Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class MASTER_BILLCLEAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends the outstanding vouchers of one account, matched by exact name, to the rows already
    ''' in the grid, so several accounts can be cleared in one voucher. Vouchers are grouped by
    ''' Mode, Account and VNo, and groups whose balance sums to zero are left out.
    ''' </summary>
    Public Sub Set_addBalance_Info(ByVal data As String)
        Dim Str As String
        Str = "Select Mode,VNo,Account,(Select Name from Master_account where id=bv.Account) as Accountname,Sum(InvoiceValue) as Invoicevalue,Sum(Paid) as Paid,Sum(Balance) As Balance " & _
                "FROM Balancevoucher bv where account in (Select Id from master_account where name='" + Replace(data, "'", "''") + "' ) " & _
                " Group by Mode,Account,VNo Having Sum(Balance)<>0 Order By Accountname,VNo"
        Dim dtable As New DataTable
        dtable = Get_Datatable(Str)
        Dim cnt As Integer = 0
        Dim inc As Integer = PGrid.RowCount
        For cnt = 0 To dtable.Rows.Count - 1
            ' A voucher number already in the grid is skipped, so picking the same account twice
            ' adds no duplicate rows.
            If Checkvno(dtable.Rows(cnt).Item("VNo")) = 1 Then
                Continue For
            End If
            ' Rows.Add returns the new row's index, which is needed because the grid may already
            ' hold rows.
            Dim x As Integer = PGrid.Rows.Add()
            PGrid.Rows(x).Cells("MODE").Value = dtable.Rows(cnt).Item("MODE")
            ' For credit vouchers, the voucher's account becomes the contra and Accountxt's
            ' account becomes the account. Other modes swap the two.
            If PGrid.Rows(x).Cells("MODE").Value.ToString.ToLower = "credit" Then
                PGrid.Rows(x).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & dtable.Rows(cnt).Item("Account") & "'")
                PGrid.Rows(x).Cells("Contra").Tag = dtable.Rows(cnt).Item("Account")
                PGrid.Rows(x).Cells("Account").Tag = Accountxt.Tag
                PGrid.Rows(x).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & Accountxt.Tag & "'")
            Else
                PGrid.Rows(x).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & Accountxt.Tag & "'")
                PGrid.Rows(x).Cells("Contra").Tag = Accountxt.Tag
                PGrid.Rows(x).Cells("Account").Tag = dtable.Rows(cnt).Item("Account")
                PGrid.Rows(x).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & dtable.Rows(cnt).Item("Account") & "'")
            End If
            Dim vdate As String = ""
            ' The earliest date among the voucher's rows with Process 1 or 6 is used. If the
            ' lookup throws, vdate stays empty and the description ends in "(VNo.)".
            Try
                vdate = Format(Get_Datatable("Select Min(Date) from balancevoucher Where Process in (1,6) And  VNo='" & dtable.Rows(cnt).Item("VNo") & "'").Rows(0).Item(0), "d/M/yy")
            Catch ex As Exception
            End Try
            PGrid.Rows(x).Cells("Description").Value = SingleString("Select Name from Master_Account Where ID='" & dtable.Rows(cnt).Item("Account") & "'") + "(" & dtable.Rows(cnt).Item("VNo") & "." & vdate & ")"

            PGrid.Rows(x).Cells("VNO").Value = dtable.Rows(cnt).Item("VNo")

            PGrid.Rows(x).Cells("AMOUNT").Value = dtable.Rows(cnt).Item("InvoiceValue")
            PGrid.Rows(x).Cells("PAID").Value = dtable.Rows(cnt).Item("PAID")
            ' The stored balance is kept in the BALANCE cell's Tag, which BTN_Bulkamount_Click
            ' later reads as the most this row can take.
            PGrid.Rows(x).Cells("BALANCE").Tag = dtable.Rows(cnt).Item("BALANCE")
            Rowsummary(x, "NO")
        Next
        Summary()
        ' With no rows in the grid, row 0 does not exist and the exception is ignored.
        Try
            PGrid.CurrentCell = PGrid.Rows(0).Cells("Netamount")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns 1 when any row's VNo cell equals voucherNo, ignoring case, and 0 otherwise.
    ''' </summary>
    Public Function Checkvno(Optional ByVal voucherNo As String = "") As Integer
        For x As Integer = 0 To PGrid.RowCount - 1
            If PGrid.Rows(x).Cells("VNo").Value.ToString.ToLower = voucherNo.ToLower Then
                Return 1
            End If
        Next
        Return 0
    End Function
    Public Sub Setgetinfo(ByVal voucherNo As String)
        Dim Str As String
        ' Invoice value, balance and paid are summed over all balancevoucher rows of the voucher
        ' each line points to (TowardsVNo). Header account and contra come from Cash_Header by
        ' this voucher's number.
        Str = "Select ID,COMMENT3 AS Mode,TowardsVNo,Contra,Account,(Select Account From Cash_Header Where VNo=bv.VNo) as HAccount,(Select Contra From Cash_Header Where VNo=bv.VNo) as HContra,(Select Name From Master_Account Where ID=bv.account) as AccountName,(Select Name From Master_Account Where ID=bv.contra) as ContraName,(Select Sum(Invoicevalue) from balancevoucher where vno=bv.towardsvno) as invoicevalue,(Select Sum(balance) from balancevoucher where vno=bv.towardsvno) as balance,(Select Sum(paid) from balancevoucher where vno=bv.towardsvno) as paid,VNo,Date,amount as Netamount,comment1,comment2 FROM Cash_Body bv where vno='" & Replace(voucherNo, "'", "''") & "'"
        Dim datatable As New DataTable
        ' The grid is emptied first, so row index a below always matches the row just added.
        PGrid.Rows.Clear()
        datatable = Get_Datatable(Str)
        For a As Integer = 0 To datatable.Rows.Count - 1
            ' Only the first row sets the header accounts, since every line of one voucher shares
            ' a header.
            If a = 0 Then
                TAccount.Tag = datatable.Rows(0).Item("HAccount")
                Accountxt.Tag = datatable.Rows(0).Item("HContra")


                TAccount.Text = SingleString("Select Name From Master_Account Where  ID= '" & TAccount.Tag & "' ")
                ' Emptied here because set_accounttxt appends to the existing text.
                Accountxt.Text = ""
                set_accounttxt(Accountxt.Tag)
            End If

            PGrid.Rows.Add()

            TVNo.Text = datatable.Rows(a).Item("VNo")
            ' Date and DateValue are always taken from the first row, so every line shows the
            ' header date.
            TDate.Text = Format(CDate(datatable.Rows(0).Item("Date")), "dd/MM/yyyy")

            DateValue = CDate(datatable.Rows(0).Item("Date"))
            ' The Cash_Body ID is kept in the row's Tag.
            PGrid.Rows(a).Tag = datatable.Rows(a).Item("ID")
            PGrid.Rows(a).Cells("MODE").Value = datatable.Rows(a).Item("MODE")
            PGrid.Rows(a).Cells("VNO").Value = datatable.Rows(a).Item("TowardsVNo")
            PGrid.Rows(a).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & datatable.Rows(a).Item("Contra") & "'")
            PGrid.Rows(a).Cells("Contra").Tag = datatable.Rows(a).Item("Contra")
            PGrid.Rows(a).Cells("Account").Tag = datatable.Rows(a).Item("Account")

            PGrid.Rows(a).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & datatable.Rows(a).Item("Account") & "'")
            Dim vdate As String = ""
            Try
                vdate = Format(Get_Datatable("Select Min(Date) from balancevoucher Where Process in (1,6) And  VNo='" & datatable.Rows(a).Item("TowardsVNo") & "'").Rows(0).Item(0), "d/M/yy")
            Catch ex As Exception
            End Try
            If PGrid.Rows(a).Cells("MODE").Value.ToString.ToLower = "credit" Then
                PGrid.Rows(a).Cells("Description").Value = SingleString("Select Name from Master_Account Where ID='" & datatable.Rows(a).Item("contra") & "'") + "(" & datatable.Rows(a).Item("TowardsVNo") & "-" & vdate & ")"
            Else
                PGrid.Rows(a).Cells("Description").Value = SingleString("Select Name from Master_Account Where ID='" & datatable.Rows(a).Item("Account") & "'") + "(" & datatable.Rows(a).Item("VNo") & "-" & vdate & ")"
            End If

            PGrid.Rows(a).Cells("Netamount").Value = datatable.Rows(a).Item("Netamount")
            PGrid.Rows(a).Cells("AMOUNT").Value = datatable.Rows(a).Item("InvoiceValue")
            ' This line's own amount is taken out of Paid so it is not counted twice during
            ' editing. For example, paid 700 including this line's 200 gives 500, and CellEndEdit
            ' then accepts 200 against an invoice of 700 (200 + 500 = 700).
            PGrid.Rows(a).Cells("PAID").Value = datatable.Rows(a).Item("PAID") - Val(datatable.Rows(a).Item("Netamount"))

            PGrid.Rows(a).Cells("BALANCE").Tag = Val(datatable.Rows(a).Item("BALANCE"))
            ' A failure while setting the comment cells is ignored, and the row still gets its
            ' summary.
            Try

                PGrid.Rows(a).Cells("COMMENT1").Value = datatable.Rows(a).Item("COMMENT1")
                PGrid.Rows(a).Cells("COMMENT2").Value = datatable.Rows(a).Item("COMMENT2")
                PGrid.Rows(a).Cells("COMMENT3").Value = datatable.Rows(a).Item("COMMENT3")
            Catch ex As Exception

            End Try
            Rowsummary(a, "NO")
            ' EditMode becomes EDIT only when at least one line loaded, so BTNSave_Click keeps
            ' this voucher number instead of taking a new one. An unknown number leaves the grid
            ' empty and EditMode as it was.
            EditMode = "EDIT"
        Next
        Summary()
    End Sub
    Public Sub Accountinfo()
        Using vform As New SEARCHDIALOG
            vform.Tag = "ACCOUNT"
            Dim Str As String
            ' A per-user option narrows the default filter to account type 3 (Customer) or 4
            ' (Supplier). Any other value keeps the wider filter.
            Dim str1 As String = MAINFORM.GENERAL_OPTIONS_1("Usercashsearch" + MAINFORM.Username.Tag.ToString())
            Str = "  (accounttype in(3,4,6) OR LOWER(ROOT) IN ('customer','supplier'))"
            If str1 = "Customer" Then
                Str = " accounttype in(3)"
            End If
            If str1 = "Supplier" Then
                Str = " accounttype in(4)"
            End If
            vform.AccessibleDescription = " And " + Str
            If vform.ShowDialog = Windows.Forms.DialogResult.OK Then
                TAccount.Tag = vform.SEARCHTXT.Tag
                TAccount.Text = vform.SEARCHTXT.Text
                ' The grid is reloaded only after an account is picked. Cancelling the dialog
                ' leaves TAccount and the grid as they were.
                SetBalanceInfo()
            End If
        End Using
    End Sub

    Private Sub TAccount_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TAccount.KeyDown
        ' F5 does nothing here. Enter moves focus to the grid.
        If e.KeyCode = Keys.F5 Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            PGrid.Focus()
        End If
    End Sub

    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        Dim cellValue As Object = PGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        ' Only edits to the amount column are checked, and the column name is matched ignoring
        ' case.
        If PGrid.Columns(e.ColumnIndex).Name.ToLower = "netamount" Then
            Dim N As Decimal = Val(PGrid.Rows(e.RowIndex).Cells("Netamount").Value) + Val(PGrid.Rows(e.RowIndex).Cells("Paid").Value)
            Dim amountValue As Decimal = Val(PGrid.Rows(e.RowIndex).Cells("amount").Value)
            ' The allocated amount plus what is already paid must stay within the invoice amount
            ' and must not be negative. For example, amount 1000 with paid 600 rejects 500, since
            ' 1100 > 1000.
            If N > amountValue Or N < 0 Then
                PGrid.Rows(e.RowIndex).Cells("netamount").Value = 0
                ' This error text makes BTNSave_Click refuse to save until a valid amount is
                ' entered in the same row and clears it.
                PGrid.Rows(e.RowIndex).ErrorText = "Amount Exceeded Balance "
            Else
                PGrid.Rows(e.RowIndex).ErrorText = ""
            End If
            Rowsummary(e.RowIndex, "")
            Summary()
        End If
    End Sub

    Private Sub MASTER_BILLCLEAR_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+N starts a new voucher and Ctrl+S saves without printing. Ctrl+H opens the search
        ' only while that button is enabled, so the admin-only setting also covers the shortcut.
        If My.Computer.Keyboard.CtrlKeyDown Then
            If e.KeyCode = Keys.N Then
                BTNNew_Click(sender, e)

            ElseIf e.KeyCode = Keys.H And BTNSearch.Enabled Then
                BTNSearch_Click(sender, e)

            ElseIf e.KeyCode = Keys.S Then
                BTNSave_Click(sender, e, "")
            End If
        End If
        ' F5 opens the account search and F7 clears the form.
        If e.KeyCode = Keys.F5 Then
            Accountinfo()
        ElseIf e.KeyCode = Keys.F7 Then
            Clear("CC")

        ElseIf e.KeyCode = Keys.F9 Then
            Try
                Dim searchstring As String
                searchstring = InputBox("Enter Searchvalue?", "Search")
                ' Each description is compared with the typed text by its start, ignoring case.
                ' The loop does not stop at a match, so the last matching row gets the cursor. An
                ' exception from any row ends the search with the cursor where it was last set.
                For a As Integer = 0 To PGrid.RowCount - 1
                    If PGrid.Rows(a).Cells(Description.Name).Value.ToString.Substring(0, searchstring.Length).ToLower = searchstring.ToLower Then
                        PGrid.CurrentCell = PGrid.Rows(a).Cells("netamount")
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub MASTER_BILLCLEAR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Users other than ADMIN lose the search button when the DISABLE_SEARCH_EXCEPT_ADMIN
        ' option is 1.
        If MAINFORM.Usertype.Text <> "ADMIN" Then
            If MAINFORM.GENERAL_OPTIONS_1("DISABLE_SEARCH_EXCEPT_ADMIN") = 1 Then
                BTNSearch.Enabled = False
            End If
        End If

        ' The column layout is applied before the form is cleared and the font is set.
        Template()
        Clear("CC")
        Setfont()
        ' A voucher number given before loading is opened straight away in edit mode.
        If Searchvno <> "" Then
            Setgetinfo(Searchvno)
        End If
    End Sub


    Private Sub BTNNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNNew.Click
        Clear("CC")


    End Sub

    Private Sub BTNSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSearch.Click
        Using vform As New SEARCHDIALOG
            ' The search is told to list cash bills of the current SalesType. The chosen text is
            ' used as the voucher number to load.
            vform.Tag = "CASH_BILL"
            vform.AccessibleName = SalesType.Text
            If vform.ShowDialog = Windows.Forms.DialogResult.OK Then
                Setgetinfo(vform.SEARCHTXT.Text)
                Me.AccessibleName = ""
            End If
        End Using
    End Sub

    Private Sub BTNDELETE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        ' When the button is hidden, calls from elsewhere do nothing.
        If BTNDELETE.Visible = False Then Exit Sub
        Dim Ched As Boolean = False
        If PASSWORDFORM.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The typed password is upper-cased and must match the password of some ADMIN user.
            If SingleInteger("select Count(*) from Master_User Where UserType ='ADMIN' And Password='" + Replace(PASSWORDFORM.TextBox1.Text.ToUpper, "'", "''") + "'", False) <> 0 Then
                If MsgBox("Confirm To Delete This Voucher?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Ched = Cmd_Execute("Delete  From Cash_Body Where VNO='" + Replace(TVNo.Text, "'", "''") + "'")
                    ' The header is deleted only if the body delete succeeded. A failure at either
                    ' step shows a message and leaves the form as it is.
                    If Ched Then Ched = Cmd_Execute("Delete  From Cash_Header Where VNO='" + Replace(TVNo.Text, "'", "''") + "'")
                    If Not Ched Then MsgBox("Try Again! Failed") : Exit Sub
                    MsgBox("Deleted Successfully")
                    BTNNew_Click(sender, e)
                End If
            Else
                MsgBox("Wrong Password! Can't Delete It")
                ' A wrong password also clears the form to a new voucher.
                BTNNew_Click(sender, e)
            End If
        End If
    End Sub
End Class

' Fills a cash clearing grid, PGrid, in which each row settles one outstanding voucher against a
' pair of accounts. Outstanding balances come from Balancevoucher, loaded in one of two ways:
' SetCASHBalanceInfo loads a single voucher number and inserts its rows at the top, while
' Set_addBalance_Info loads every voucher with a nonzero balance for a named account and appends
' them, skipping numbers already present via Checkvno. Setgetinfo reloads a saved entry from
' Cash_Body and Cash_Header. Each loader resolves account names row by row with SingleString,
' calls Rowsummary per row and calls Summary once at the end. Edits to the net amount are checked
' in PGrid_CellEndEdit, and shortcuts and search dialogs lead into these loaders.
Partial Public Class MASTER_CASHCLEAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refuses a voucher number already in the grid, comparing case-insensitively and reporting the
    ''' 1-based row. Otherwise it loads only the Mode/Account groups whose summed Balance is not
    ''' zero, so a fully settled voucher adds no rows.
    ''' </summary>
    Public Sub SetCASHBalanceInfo(ByVal VNO As String)
        For I As Integer = 0 To PGrid.RowCount - 1
            If PGrid.Rows(I).Cells("VNO").Value.ToString.ToLower = VNO.ToLower Then
                MsgBox("Alreay Exist In (" & I + 1 & " Row)")
                Exit Sub
            End If
        Next
        Dim DT As New DataTable

        DT = Get_Datatable("Select Mode,VNo,Account,(Select Name from Master_account where id=bv.Account) as Accountname,Sum(InvoiceValue) as Invoicevalue,Sum(Paid) as Paid,Sum(Balance) As Balance FROM Balancevoucher bv where VNO='" & Replace(VNO, "'", "''") & "'  Group by Mode,Account,VNo Having Sum(Balance)<>0 Order By Accountname,VNo")
        For I As Integer = 0 To DT.Rows.Count - 1
            ' Insert(I), not Add, places the loaded rows at indexes 0 to n-1 and pushes existing
            ' rows down. Every later Rows(I) refers to the new row.
            PGrid.Rows.Insert(I)
            PGrid.Rows(I).Cells("MODE").Value = DT.Rows(I).Item("MODE")
            ' For a credit row the voucher's account becomes the contra and Accountxt's account
            ' becomes the account; other modes swap the two. A credit row also copies its contra
            ' into TAccount.
            If PGrid.Rows(I).Cells("MODE").Value.ToString.ToLower = "credit" Then
                'Contra
                PGrid.Rows(I).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(I).Item("Account")) & "'")
                PGrid.Rows(I).Cells("Contra").Tag = DT.Rows(I).Item("Account")

                TAccount.Tag = PGrid.Rows(I).Cells("Contra").Tag
                TAccount.Text = PGrid.Rows(I).Cells("Contra").Value
                'Account
                PGrid.Rows(I).Cells("Account").Tag = Accountxt.Tag
                PGrid.Rows(I).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(Accountxt.Tag) & "'")

            Else
                'Contra
                PGrid.Rows(I).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(Accountxt.Tag) & "'")
                PGrid.Rows(I).Cells("Contra").Tag = Accountxt.Tag
                'Account
                PGrid.Rows(I).Cells("Account").Tag = DT.Rows(I).Item("Account")
                PGrid.Rows(I).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(I).Item("Account")) & "'")
            End If

            Dim BillDate As String = ""
            Try
                ' Takes the earliest date among Process 1 or 6 entries of the voucher. If the
                ' lookup or formatting throws, BillDate stays empty and the description ends as
                ' "(VNo.)".
                BillDate = Format(Get_Datatable("Select Min(Date) from balancevoucher Where Process in (1,6) And VNo='" & SqlText(DT.Rows(I).Item("VNo")) & "'").Rows(0).Item(0), "d/M/yy")
            Catch ex As Exception
            End Try
            PGrid.Rows(I).Cells("Description").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(I).Item("Account")) & "'") & "(" & DT.Rows(I).Item("VNo") & "." & BillDate & ")"

            PGrid.Rows(I).Cells("VNO").Value = DT.Rows(I).Item("VNo")
            PGrid.Rows(I).Cells("AMOUNT").Value = DT.Rows(I).Item("InvoiceValue")
            PGrid.Rows(I).Cells("PAID").Value = DT.Rows(I).Item("PAID")
            PGrid.Rows(I).Cells("BALANCE").Tag = 0
            ' The whole outstanding balance is prefilled as the net amount and the BALANCE tag is
            ' 0. Set_addBalance_Info does the reverse, keeping the balance in the tag and leaving
            ' Netamount blank.
            PGrid.Rows(I).Cells(Netamount.Name).Value = DT.Rows(I).Item("BALANCE")
            Rowsummary(I, "NO")
        Next
        Summary()
        Try
            ' Focuses the first row's net amount; with no rows the index fails and the empty catch
            ' ignores it.
            PGrid.CurrentCell = PGrid.Rows(0).Cells("Netamount")
        Catch ex As Exception
        End Try
        TBatchNo.Clear()
    End Sub
    ''' <summary>
    ''' Matches the account by name, so every account sharing that name contributes vouchers. Rows
    ''' are appended after the existing ones.
    ''' </summary>
    Public Sub Set_addBalance_Info(ByVal data As String)
        Dim DT As New DataTable

        DT = Get_Datatable("Select Mode,VNo,Account,(Select Name from Master_account where id=bv.Account) as Accountname,Sum(InvoiceValue) as Invoicevalue,Sum(Paid) as Paid,Sum(Balance) As Balance FROM Balancevoucher bv where account in (Select Id from master_account where name='" & Replace(data, "'", "''") & "' )  Group by Mode,Account,VNo Having Sum(Balance)<>0 Order By Accountname,VNo")
        Dim N As Integer = 0

        For N = 0 To DT.Rows.Count - 1

            'Add Single Cell Value in Grid
            If Checkvno(DT.Rows(N).Item("VNo")) = 1 Then
            Else

            ' Rows.Add returns the new row's index, which differs from N whenever the grid already
            ' had rows or an earlier voucher was skipped. DT is therefore read with N and the grid
            ' with I.
            Dim I As Integer = PGrid.Rows.Add()
            PGrid.Rows(I).Cells("MODE").Value = DT.Rows(N).Item("MODE")
            If PGrid.Rows(I).Cells("MODE").Value.ToString.ToLower = "credit" Then
                'Contra
                PGrid.Rows(I).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(N).Item("Account")) & "'")
                PGrid.Rows(I).Cells("Contra").Tag = DT.Rows(N).Item("Account")

                'Account
                PGrid.Rows(I).Cells("Account").Tag = Accountxt.Tag
                PGrid.Rows(I).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(Accountxt.Tag) & "'")
            Else
                'Contra
                PGrid.Rows(I).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(Accountxt.Tag) & "'")
                PGrid.Rows(I).Cells("Contra").Tag = Accountxt.Tag
                'Account
                PGrid.Rows(I).Cells("Account").Tag = DT.Rows(N).Item("Account")
                PGrid.Rows(I).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(N).Item("Account")) & "'")

            End If

            Dim BillDate As String = ""
            Try
                BillDate = Format(Get_Datatable("Select Min(Date) from balancevoucher Where Process in (1,6) And  VNo='" & SqlText(DT.Rows(N).Item("VNo")) & "'").Rows(0).Item(0), "d/M/yy")
            Catch ex As Exception
            End Try
            PGrid.Rows(I).Cells("Description").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(N).Item("Account")) & "'") & "(" & DT.Rows(N).Item("VNo") & "." & BillDate & ")"

            PGrid.Rows(I).Cells("VNO").Value = DT.Rows(N).Item("VNo")
            PGrid.Rows(I).Cells("AMOUNT").Value = DT.Rows(N).Item("InvoiceValue")
            PGrid.Rows(I).Cells("PAID").Value = DT.Rows(N).Item("PAID")
            ' The balance goes into the cell's Tag, not its Value, and Netamount is left empty for
            ' the user to fill in.
            PGrid.Rows(I).Cells("BALANCE").Tag = DT.Rows(N).Item("BALANCE")

            Rowsummary(I, "NO")
            End If

        Next
        Summary()
        Try
            PGrid.CurrentCell = PGrid.Rows(0).Cells("Netamount")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns 1 when any grid row's VNo equals vno, compared lowercased, and 0 otherwise,
    ''' including when the grid is empty.
    ''' </summary>
    Public Function Checkvno(Optional ByVal vno As String = "") As Integer
        For I As Integer = 0 To PGrid.RowCount - 1
            If PGrid.Rows(I).Cells("VNo").Value.ToString.ToLower = vno.ToLower Then Return 1
        Next
        Return 0
    End Function
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function
    ''' <summary>
    ''' Clears the grid and rebuilds it from the saved Cash_Body lines of one cash voucher. Invoice,
    ''' paid and balance totals are summed from Balancevoucher for each line's TowardsVNo.
    ''' </summary>
    Public Sub Setgetinfo(ByVal vno As String)
        Dim DT As New DataTable
        PGrid.Rows.Clear()

        DT = Get_Datatable("Select ID,COMMENT3 AS Mode,TowardsVNo,Contra,Account,(Select Account From Cash_Header Where VNo=bv.VNo) as HAccount,(Select Contra From Cash_Header Where VNo=bv.VNo) as HContra,(Select Name From Master_Account Where ID=bv.account) as AccountName,(Select Name From Master_Account Where ID=bv.contra) as ContraName,(Select Sum(Invoicevalue) from balancevoucher where vno=bv.towardsvno) as invoicevalue,(Select Sum(balance) from balancevoucher where vno=bv.towardsvno) as balance,(Select Sum(paid) from balancevoucher where vno=bv.towardsvno) as paid,VNo,Date,amount as Netamount,comment1,comment2 FROM Cash_Body bv where vno='" & Replace(vno, "'", "''") & "'")
        For I As Integer = 0 To DT.Rows.Count - 1
            ' The header account and contra are the same for every line of the voucher, so they
            ' are set only from the first row. With no rows, the grid is left empty and the header
            ' fields are unchanged.
            If I = 0 Then
                TAccount.Tag = DT.Rows(0).Item("HAccount")
                Accountxt.Tag = DT.Rows(0).Item("HContra")
                TAccount.Text = SingleString("Select Name From Master_Account Where  ID= '" & SqlText(TAccount.Tag) & "' ")
                Accountxt.Text = ""
                set_accounttxt(CInt(Accountxt.Tag))
            End If
            PGrid.Rows.Add()
            TVNo.Text = DT.Rows(I).Item("VNo")
            ' Date is always read from row 0, which gives every line the header's date.
            TDate.Text = Format(CDate(DT.Rows(0).Item("Date")), "dd/MM/yyyy")
            DateValue = CDate(DT.Rows(0).Item("Date"))
            PGrid.Rows(I).Tag = DT.Rows(I).Item("ID")
            PGrid.Rows(I).Cells("MODE").Value = DT.Rows(I).Item("MODE")
            PGrid.Rows(I).Cells("VNO").Value = DT.Rows(I).Item("TowardsVNo")
            'Contra
            PGrid.Rows(I).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(I).Item("Contra")) & "'")
            PGrid.Rows(I).Cells("Contra").Tag = DT.Rows(I).Item("Contra")

            'Account
            PGrid.Rows(I).Cells("Account").Tag = DT.Rows(I).Item("Account")
            PGrid.Rows(I).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(I).Item("Account")) & "'")

            Dim BillDate As String = ""
            Try
                BillDate = Format(Get_Datatable("Select Min(Date) from balancevoucher Where Process in (1,6) And  VNo='" & SqlText(DT.Rows(I).Item("TowardsVNo")) & "'").Rows(0).Item(0), "d/M/yy")
            Catch ex As Exception
            End Try

            ' Credit lines describe the contra with TowardsVNo, and other lines the account with
            ' the cash voucher's own VNo. Both use "-" before the date, where the balance loaders
            ' use ".".
            If PGrid.Rows(I).Cells("MODE").Value.ToString.ToLower = "credit" Then
                PGrid.Rows(I).Cells("Description").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(I).Item("contra")) & "'") & "(" & DT.Rows(I).Item("TowardsVNo") & "-" & BillDate & ")"
            Else
                PGrid.Rows(I).Cells("Description").Value = SingleString("Select Name from Master_Account Where ID='" & SqlText(DT.Rows(I).Item("Account")) & "'") & "(" & DT.Rows(I).Item("VNo") & "-" & BillDate & ")"
            End If

            PGrid.Rows(I).Cells("Netamount").Value = DT.Rows(I).Item("Netamount")
            PGrid.Rows(I).Cells("AMOUNT").Value = DT.Rows(I).Item("InvoiceValue")
            ' This line's own saved amount is taken out of the paid total so that
            ' PGrid_CellEndEdit does not count it twice. For example, with invoice 1000 and paid
            ' 600 including this line's 200, PAID shows 400 and the 200 net amount gives 600,
            ' which is within 1000.
            PGrid.Rows(I).Cells("PAID").Value = DT.Rows(I).Item("PAID") - Val(DT.Rows(I).Item("Netamount"))
            PGrid.Rows(I).Cells("BALANCE").Tag = Val(DT.Rows(I).Item("BALANCE"))

            ' If a lookup here throws, the comment cells after it stay unset while those already
            ' assigned keep their values.
            Try

                PGrid.Rows(I).Cells("COMMENT1").Value = DT.Rows(I).Item("COMMENT1")
                PGrid.Rows(I).Cells("COMMENT2").Value = DT.Rows(I).Item("COMMENT2")
                PGrid.Rows(I).Cells("COMMENT3").Value = DT.Rows(I).Item("COMMENT3")
            Catch ex As Exception
            End Try
            Rowsummary(I, "NO")
        Next
        Summary()
    End Sub
    ''' <summary>
    ''' The account search is narrowed by a per-user option: "Customer" allows only type 3,
    ''' "Supplier" only type 4, and anything else allows types 3, 4 and 6 or a customer or supplier
    ''' root. The filter is passed to the dialog through AccessibleDescription with a leading " And
    ''' ".
    ''' </summary>
    Public Sub Accountinfo()
        Using DIALOG As New SEARCHDIALOG
            DIALOG.Tag = "ACCOUNT"
            Dim RGSTRING As String = MAINFORM.GENERAL_OPTIONS_1.Item("Usercashsearch" & MAINFORM.Username.Tag.ToString)
            Dim Condition As String = "  (accounttype in(3,4,6) OR LOWER(ROOT) IN ('customer','supplier'))"
            If RGSTRING = "Customer" Then Condition = " accounttype in(3)" Else If RGSTRING = "Supplier" Then Condition = " accounttype in(4)"
            DIALOG.AccessibleDescription = " And " & Condition
            If DIALOG.ShowDialog = Windows.Forms.DialogResult.OK Then
                TAccount.Tag = DIALOG.SEARCHTXT.Tag
                TAccount.Text = DIALOG.SEARCHTXT.Text
                ' Only an OK result changes TAccount and triggers SetBalanceInfo; a cancelled
                ' dialog leaves the form as it was.
                SetBalanceInfo()
            End If
        End Using
    End Sub

    Private Sub TAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TAccount.KeyDown
        ' F5 does nothing here and is handled by the form-level KeyDown.
        If e.KeyCode = Keys.F5 Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            TBatchNo.Focus()
        End If
    End Sub
    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        Dim Value = PGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        ' Only the net amount column is validated. The entered amount plus PAID must stay between
        ' 0 and the invoice amount. For example, with amount 1000 and paid 400, an entry of 700
        ' gives 1100, so the cell is reset to 0 and flagged.
        If PGrid.Columns(e.ColumnIndex).Name.ToLower = "netamount" Then
            Dim CNet As Decimal = Val(PGrid.Rows(e.RowIndex).Cells("Netamount").Value) + Val(PGrid.Rows(e.RowIndex).Cells("Paid").Value)
            Dim InvoiceAmount As Decimal = Val(PGrid.Rows(e.RowIndex).Cells("amount").Value)
            If CNet > InvoiceAmount Or CNet < 0 Then
                PGrid.Rows(e.RowIndex).Cells("netamount").Value = 0
                PGrid.Rows(e.RowIndex).ErrorText = "Amount Exceeded Balance "
            Else
                PGrid.Rows(e.RowIndex).ErrorText = ""
            End If
            ' Recalculates the row and then the totals on both the accepted path and the reset
            ' path, so a zeroed amount is reflected in the totals too.
            Rowsummary(e.RowIndex, "")
            Summary()
        End If
    End Sub

    Private Sub MASTER_CASHCLEAR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If My.Computer.Keyboard.CtrlKeyDown Then
            If e.KeyCode = Keys.N Then
                BTNNew_Click(sender, e)
            ElseIf e.KeyCode = Keys.H And BTNSearch.Enabled Then
                BTNSearch_Click(sender, e)
            ElseIf e.KeyCode = Keys.S Then
                ' Ctrl+H works only while BTNSearch is enabled, so the load-time restriction also
                ' applies to the shortcut.
                BTNSave_Click(sender, e, "")
            End If
        End If
        If e.KeyCode = Keys.F5 Then
            Accountinfo()

        ElseIf e.KeyCode = Keys.F7 Then
            Clear("CC")

        ElseIf e.KeyCode = Keys.F9 Then
            Try
                Dim Searchcriteria As String
                Searchcriteria = InputBox("Enter Searchvalue?", "Search")
                For I As Integer = 0 To PGrid.RowCount - 1
                    ' Compares the start of each description with the entered text, ignoring case.
                    ' Every match moves the current cell, so the last matching row ends up
                    ' selected. A description shorter than the text throws, and the empty catch
                    ' ends the search at that row.
                    If PGrid.Rows(I).Cells(Description.Name).Value.ToString.Substring(0, Searchcriteria.Length).ToLower = Searchcriteria.ToLower Then
                        PGrid.CurrentCell = PGrid.Rows(I).Cells("netamount")
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub


    Private Sub MASTER_CASHCLEAR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Non-admin users lose the search button when the DISABLE_SEARCH_EXCEPT_ADMIN option is 1.
        If MAINFORM.Usertype.Text <> "ADMIN" Then
            If MAINFORM.GENERAL_OPTIONS_1.Item("DISABLE_SEARCH_EXCEPT_ADMIN") = 1 Then
                BTNSearch.Enabled = False
            End If
        End If
        Template()
        ' Clear runs before Setgetinfo, so a voucher passed in Searchvno is loaded into an already
        ' cleared form and is not wiped afterwards.
        Clear("CC")
        Setfont()
        If Searchvno <> "" Then
            Setgetinfo(Searchvno)
        End If

    End Sub

    Private Sub BTNNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNNew.Click
        Clear("CC")
    End Sub
    Private Sub BTNSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSearch.Click
        Using DIALOG As New SEARCHDIALOG
            ' The dialog is told to search cash bills, with SalesType's text passed in
            ' AccessibleName. Only an OK result reloads the grid from the chosen voucher number.
            DIALOG.Tag = "CASH_BILL"
            DIALOG.AccessibleName = SalesType.Text
            If DIALOG.ShowDialog = Windows.Forms.DialogResult.OK Then
                Setgetinfo(DIALOG.SEARCHTXT.Text)
                Me.AccessibleName = ""
            End If
        End Using
    End Sub
End Class

Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' BTN_Refresh_Click calls this handler directly, so a refresh sets the user, date, template
    ''' and grid row height again.
    ''' </summary>
    Private Sub Master_Sales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The blank entry row this enables is the one row a bill with no lines has.
        ' BTNSearch_Click relies on that when it treats a RowCount of 1 as an empty bill.
        PGrid.AllowUserToAddRows = True : FRMCLOSED = False
        ' The user the bills are made by; Check_Update compares it with MAINFORM's before each save.
        BTN_Username.Text = MAINFORM.Username.Text : BTN_Username.Tag = Val(MAINFORM.Username.Tag)
        BTN_Username.AccessibleName = MAINFORM.Username.Text : BTN_Username.AccessibleDescription = MAINFORM.Usertype.Text
        ' DateValue holds the bill date that the search filter and the incentives query use; TDate
        ' only displays it with long weekday and month names.
        DateValue = Now : TDate.Text = Format(DateValue, "dddd,  dd , MMMM,  yyyy")
        Call Template() : Clear() : Holdinformation()
        ' The row height is applied after Template, Clear and Holdinformation have run.
        PGrid.RowTemplate.Height = MAINFORM.GENERAL_OPTIONS_1("GRID_ROW_HEIGHT")
    End Sub

    Private Sub Master_Sales_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        PGrid.Focus()
    End Sub

    Private Sub BTNNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNNew.Click
        ' A new bill always goes back to the current date, so a date picked through TDate_Click
        ' lasts only until the next new bill.
        DateValue = Now : TDate.Text = Format(DateValue, "dddd,  dd , MMMM,  yyyy")
        ' A saved bill shown read-only (Allow_Edit_Sales) leaves the grid locked; a new one is typed.
        PGrid.ReadOnly = False : LStatus.Text = "" : TCashreceipt.Tag = ""
        Call Clear()
    End Sub

    ''' <summary>
    ''' Saves the bill (SaveHeader), texts its party, prints it when PRINT is "PRINT" (unless the
    ''' billing details dialog of the save stopped it) and starts a new bill.
    ''' </summary>
    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal PRINT As String = "") Handles BTNSave.Click
        ' A failed relationship check stops here, before Print_Str is set or anything is saved.
        If Check_Relationship() = False Then Exit Sub
        ' The print request is kept in a field rather than passed on, because the print step below
        ' reads it only after SaveHeader has run.
        Print_Str = PRINT
        If SaveHeader() = False Then Exit Sub
        ' Action is passed as the field stands after SaveHeader; the delete path sets it to
        ' "delete" before its own call.
        Send_sms(Salestype.Text, Action, TInvoice.Text)
        If Print_Str = "PRINT" Then Set_PrintInfo(Salestype.Text, TInvoice.Text, False)
        ' Every successful save ends by starting a new bill, which also unlocks the grid and
        ' clears the cash receipt tag.
        BTNNew_Click(sender, e)
    End Sub

    Private Sub BTNPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNPrint.Click
        ' Printing always goes through a save; there is no path that prints an unsaved bill.
        BTNSave_Click(sender, e, "PRINT")
    End Sub

    Private Sub BTNSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal Search As String = "") Handles BTNSearch.Click
        ' Ctrl+H comes here too; Template disables the search for users it is not allowed.
        If BTNSearch.Enabled = False Then Exit Sub
        ' A RowCount of 1 means only the blank entry row is present, so searching is refused while
        ' any line is on the screen.
        If PGrid.RowCount <> 1 Then LStatus.Text = "Cancel/Save Current Records!, Can't Search" : Exit Sub
        Using invoiceSearch As New SEARCHDIALOG
            invoiceSearch.Table_Name = TABLE & "_HEADER"
            invoiceSearch.Tag = "INVOICE"
            ' With DATESEARCH at 1, the search is narrowed to bills on the screen's date, written
            ' in MM/dd/yyyy form into the dialog's filter.
            If MAINFORM.GENERAL_OPTIONS_1("DATESEARCH") = 1 Then invoiceSearch.AccessibleDescription = " AND DATE='" & Format(DateValue, "MM/dd/yyyy") & "'"
            If invoiceSearch.ShowDialog = DialogResult.OK Then
                ' Mode is set to VIEW before ViewDataInfo runs, so the bill is loaded as a view of
                ' a saved invoice.
                Mode = "VIEW"
                TInvoice.Text = invoiceSearch.SEARCHTXT.Text
                ViewDataInfo()
                ' If ViewDataInfo leaves ViewData True, the screen drops the loaded bill and
                ' starts a new one without showing reprint or delete.
                If ViewData = True Then BTNNew_Click(sender, e) : Exit Sub
                ' These two buttons become visible only here. Their handlers check Visible, so
                ' they do nothing until a bill has been loaded through the search.
                BTNReprint.Visible = True : BTNDELETE.Visible = True
            End If
        End Using
    End Sub

    Private Sub BTNDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        ' This is the same guard as BTNReprint_Click: it only proceeds for a bill loaded through
        ' the search.
        If BTNDELETE.Visible = False Then Exit Sub
        Using dlg As New PASSWORDFORM
            If dlg.ShowDialog <> DialogResult.OK Then Exit Sub
            ' Any user of type ADMIN or MANAGER whose password matches approves the delete; the
            ' password goes in as a query parameter.
            If Get_Datatable("Select ID From Master_User Where UserType IN ('ADMIN','MANAGER') And Password=@password", "@password", dlg.TextBox1.Text).Rows.Count = 0 Then
                ' A wrong password also abandons the loaded bill and starts a new one.
                MsgBox("Wrong Password! Can't Delete It") : BTNNew_Click(sender, e) : Exit Sub
            End If
        End Using
        If MsgBox("Confirm To Delete This " & TInvoice.Text & " Voucher?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Each table is deleted in its own call, and a failure stops the loop there, leaving
            ' the tables after it untouched. The header comes last, so the bill can still be found
            ' by search until its header is gone.
            For Each Table_Name As String In {"Netcharges_Body", TABLE & "_Body", TABLE & "_Header"}
                If Not Cmd_Execute("Delete From " & Table_Name & " Where VNo=@vno", "@vno", TInvoice.Text) Then MsgBox("Try Again! Failed") : Exit Sub
            Next
            MsgBox("Deleted Successfully")
            ' Setting Action before Send_sms makes the message describe a deletion.
            Action = "delete"
            Send_sms(Salestype.Text, Action, TInvoice.Text)
            BTNNew_Click(sender, e)
        End If
    End Sub

    Private Sub BTNReprint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTNReprint.Click
        If BTNReprint.Visible = False Then Exit Sub
        ' This confirms that the header still exists before printing, since the bill could have
        ' been deleted after it was loaded. True marks a reprint, where the save path passes
        ' False.
        If SingleString("Select VNo From " & TABLE & "_Header Where VNo=@vno", "@vno", TInvoice.Text) = "" Then MsgBox("Bill No Not Available For Reprint?") : Exit Sub
        Set_PrintInfo(Salestype.Text, TInvoice.Text, True)
    End Sub

    Private Sub BTNCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNCancel.Click
        BTNNew_Click(sender, e)
    End Sub

    Private Sub BTN_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Refresh.Click
        Master_Sales_Load(sender, e)
    End Sub

    Private Sub TDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDate.Click
        ' Admins may always change the date. Other users are blocked only when the option is 1.
        If MAINFORM.Usertype.Text <> "ADMIN" Then If MAINFORM.GENERAL_OPTIONS_1("SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER") = 1 Then Exit Sub
        Using dlg As New DATESEARCH
            If dlg.ShowDialog = DialogResult.OK Then
                ' Taking .Date drops the time part of the calendar selection.
                DateValue = dlg.MCalender.SelectionStart.Date
                TDate.Text = Format(DateValue, "dddd,  dd , MMMM,  yyyy")
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The invoice discount (Disc_II): a percentage ("5%") or an amount, up to the SUPERDISCOUNT
    ''' percentage; Summations keeps the percentage in LDiscount_II.Tag.
    ''' </summary>
    Private Sub LDiscount_II_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LDiscount_II.Click, Label4.Click
        Try
            ' The same admin-or-option rule as the date change applies to the discount.
            If MAINFORM.Usertype.Text <> "ADMIN" Then If CStr(MAINFORM.GENERAL_OPTIONS_1("SET_DISABLE_USERDISCOUNT_ONLY_CASHIER")) = "1" Then Exit Sub
            ' A label with no mode set yet is treated as percentage mode.
            If LDiscount_II.AccessibleName Is Nothing Then LDiscount_II.AccessibleName = "%"
            ' In percentage mode, the prompt starts from the stored percentage in Tag; in amount
            ' mode, it starts from the amount shown in Text.
            Dim discount As Decimal = Val(If(LDiscount_II.AccessibleName.Contains("%"), LDiscount_II.Tag, LDiscount_II.Text) & "")
            Dim Response As String = InputBox("ENTER DISCOUNT:", "DISCOUNT", Math.Round(discount, 2) & LDiscount_II.AccessibleName)
            If Response = "" Then Exit Sub
            ' Val reads only the leading number, so "5%" gives 5. Cancelling the prompt returns an
            ' empty string, which exits above.
            Dim dis As Decimal = Val(Response)
            Dim Superdiscount As Decimal = Val(MAINFORM.GENERAL_OPTIONS_1("SUPERDISCOUNT") & "")
            If Response.Contains("%") Then
                LDiscount_II.AccessibleName = "%"
            Else
                ' An amount is kept as the percentage of the net amount it comes to.
                If Val(LNetAmount.Text) = 0 Then Exit Sub
                ' For example, an amount of 50 on a net of 1000 gives 5 percent. With
                ' SUPERDISCOUNT at 10 it is accepted, while 150 (15 percent) is rejected without a
                ' message.
                Dim percent As Decimal = dis / Val(LNetAmount.Text) * 100
                If percent < 0 Or percent > Superdiscount Then Exit Sub
                ' Text keeps the typed amount, and dis becomes its percentage, so the check below
                ' always works on a percentage.
                LDiscount_II.AccessibleName = "" : LDiscount_II.Text = dis : dis = percent
            End If
            ' A value outside 0 to SUPERDISCOUNT changes nothing. Any exception in this handler is
            ' swallowed with no message.
            If dis >= 0 And dis <= Superdiscount Then LDiscount_II.Tag = dis : Summations("")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The salesman of the bill (F11): an account of type 6.</summary>
    Private Sub Salesman_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using salesmanSearch As New SEARCHDIALOG
            salesmanSearch.Tag = "ACCOUNT"
            salesmanSearch.TITLELabel.Text = "SALESMAN"
            ' This filter is appended to the dialog's account query so that only type-6 accounts
            ' are offered.
            salesmanSearch.AccessibleDescription = " AND accounttype IN (6)"
            ' A selection whose tag reads as 0 is treated as no choice, and the current salesman
            ' is kept.
            If salesmanSearch.ShowDialog() = DialogResult.OK AndAlso Val(salesmanSearch.SEARCHTXT.Tag) <> 0 Then
                LSalesman.Tag = Val(salesmanSearch.SEARCHTXT.Tag)
                ' The label shows the code returned by the dialog followed by the account's full
                ' name.
                LSalesman.Text = salesmanSearch.SEARCHTXT.Text & " " & SingleString("Select FullName From Master_Account Where ID=@id", "@id", CInt(LSalesman.Tag))
            End If
        End Using
    End Sub

    Private Sub Message_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Cancelling the InputBox returns an empty string, which clears the message.
        TMessage.Text = InputBox("Enter Message:", "Message", TMessage.Text)
    End Sub

    ''' <summary>The loyalty customer the bill's points go to (F4).</summary>
    Private Sub Pointscustomer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Pointscustomer.Click
        Using Frm As New SEARCHDIALOG
            Frm.Tag = "POINTSCUSTOMER"
            ' As with the salesman, a tag of 0 leaves the current points customer unchanged.
            If Frm.ShowDialog = DialogResult.OK AndAlso Val(Frm.SEARCHTXT.Tag) <> 0 Then
                Pointscustomer.Tag = Val(Frm.SEARCHTXT.Tag)
                Pointscustomer.Text = Frm.SEARCHTXT.Text
            End If
        End Using
    End Sub

    ''' <summary>The sales of each salesman on the bill's date, which their incentives go by.</summary>
    Private Sub btnincentives_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnincentives.Click
        Dim Info As String = ""
        ' The query returns one row per salesman with bills on the screen's date. Bills with no
        ' salesman are left out, and missing invoice values count as 0.
        For Each R As DataRow In Get_Datatable("Select (Select Name From Master_Account Where ID=SH.Salesman) As Name,Sum(IsNull(SH.InvoiceValue,0)) As Amount From " & TABLE & "_Header SH Where SH.Salesman Is Not Null And SH.Date=@date Group By SH.Salesman", "@date", DateValue.Date).Rows
            Info &= R("Name") & ": " & Format(R("Amount"), "0.00") & vbCrLf
        Next
        ' When no salesman has bills that day, the box shows an empty message.
        MsgBox(Info, MsgBoxStyle.Information, "Incentives")
    End Sub

    ''' <summary>What is still to pay of the bill, or to give back, for the cash tendered.</summary>
    Private Sub TCashreceipt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TCashreceipt.TextChanged
        ' For example, an invoice of 450 with 500 tendered gives Bal = -50, so the balance shows
        ' 0.00 and the refund 50.00. With 400 tendered, the balance is 50.00 and the refund 0.00.
        ' Non-numeric text counts as 0.
        Dim Bal As Decimal = Val(LInvoicevalue.Text) - Val(TCashreceipt.Text)
        LBalances.Text = Format(Math.Max(Bal, 0), "0.00") : LRefund.Text = Format(Math.Max(-Bal, 0), "0.00")
    End Sub

    ''' <summary>The balance a party owes (its ledger's debits less credits); none for cash.</summary>
    Public Sub Balanceinfo()
        Try
            ' The balance is reset first, so a cash account, a missing account or a failed query
            ' all leave 0.00 on screen.
            LBalance.Text = "0.00"
            If Val(SingleString("Select AccountType From Master_Account Where ID=@id", "@id", CInt(Val(TAccount.Tag & "")))) = 1 Then Exit Sub
            ' A positive result means the party owes that much; a negative one means it is in
            ' credit.
            LBalance.Text = Format(Val(SingleString("Select Sum(IsNull(Debit,0)-IsNull(Credit,0)) From S_B_AccountLedger Where Account=@id", "@id", CInt(Val(TAccount.Tag & "")))), "0.00")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BTNBarcodePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNBarcodePrint.Click
        Using barcodePrint As New BARCODE_PRINT
            ' The dialog is handed this form's grid, so it reads the bill's current lines.
            barcodePrint.DGV = PGrid
            barcodePrint.TITLELabel.Text = Salestype.Text
            barcodePrint.ShowDialog()
        End Using
    End Sub

    Private Sub CMSDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMSDelete.Click
        Try
            ' Removing a row raises RowsRemoved, which recalculates totals and renumbers the
            ' headers. Having no current row, or picking the uncommitted entry row, throws, and
            ' the catch ignores it.
            PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub EditProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditProduct.Click, EditBatch.Click
        Try
            ' The blank entry row has no product to edit. The catch covers the case where there is
            ' no current row at all.
            If PGrid.NewRowIndex = PGrid.CurrentRow.Index Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
        ' One handler serves both menu items; the sender's name picks the editor.
        If sender.Name = "EditProduct" Then
            ' The editor is opened under MAINFORM's current user, not the user captured on
            ' BTN_Username at load.
            Goto_Info("EditProduct", PGrid.CurrentRow.Cells("Product").Value, Val(MAINFORM.Username.Tag))
        ElseIf sender.Name = "EditBatch" Then
            Goto_Info("EditBatch", PGrid.CurrentRow.Cells("BatchNo").Value, Val(MAINFORM.Username.Tag))
        End If
    End Sub

    Private Sub PGrid_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PGrid.MouseEnter
        ' MAINFORM is told that this sales screen's grid is the active one, and this instance is
        ' identified by its Tag.
        HeaderIn = False
        MAINFORM.Current_Grid_Form = "SALES"
        MAINFORM.SalesFNO = Me.Tag
    End Sub

    Private Sub PGrid_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles PGrid.UserDeletingRow
        ' Yes lets the deletion go ahead; any other answer cancels it.
        If MsgBox("Confirm To Delete This Row?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Exit Sub
        e.Cancel = True
    End Sub

End Class

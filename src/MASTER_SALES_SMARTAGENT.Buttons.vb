Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ' The bill saved last, which F12 prints again.
    Private LastBill As String = ""

    Private Sub Master_Sales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The search button is disabled for non-admin users when DISABLE_SEARCH_EXCEPT_ADMIN is 1.
        If MAINFORM.Usertype.Text <> "ADMIN" And Val(MAINFORM.GENERAL_OPTIONS_1("DISABLE_SEARCH_EXCEPT_ADMIN")) = 1 Then BTNSearch.Enabled = False
        PGrid.AllowUserToAddRows = True : FRMCLOSED = False
        ' The user the bills are made by; Check_Update compares it with MAINFORM's before each save.
        BTN_Username.Text = MAINFORM.Username.Text : BTN_Username.Tag = Val(MAINFORM.Username.Tag)
        BTN_Username.AccessibleName = MAINFORM.Username.Text : BTN_Username.AccessibleDescription = MAINFORM.Usertype.Text
        ' Each opening starts on the current date and time.
        DateValue = Now : TDate.Text = Format(DateValue, "dddd, dd,MMMM,yyyy")
        Call Template() : Clear()
        ' The row height comes from the GRID_ROW_HEIGHT option.
        PGrid.RowTemplate.Height = MAINFORM.GENERAL_OPTIONS_1("GRID_ROW_HEIGHT")
        Goto_Edit(sender, e)
    End Sub

    Private Sub Master_Sales_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        PGrid.Focus()
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the whole form: End saves and prints, and Ctrl with S, P, N, D, R, L,
    ''' H or U saves, prints, starts a new bill, deletes, reprints, cancels, searches or switches
    ''' user. The F keys open the message, date, points customer, customer, discount and salesman
    ''' pickers.
    ''' </summary>
    Private Sub Master_Product_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then PGrid.Focus()
        If e.KeyCode = Keys.End Then BTNSave_Click(sender, e, "PRINT")
        If My.Computer.Keyboard.CtrlKeyDown Then
            If e.KeyCode = Keys.S Then BTNSave_Click(sender, e, "")
            If e.KeyCode = Keys.P Then BTNSave_Click(sender, e, "PRINT")
            If e.KeyCode = Keys.N Then BTNNew_Click(sender, e)
            If e.KeyCode = Keys.D Then BTNDELETE_Click(sender, e)
            If e.KeyCode = Keys.R Then BTNReprint_Click(sender, e)
            If e.KeyCode = Keys.L Then BTNCancel_Click(sender, e)
            ' Ctrl+H searches only while the search button is enabled.
            If e.KeyCode = Keys.H And BTNSearch.Enabled Then BTNSearch_Click(sender, e)
            If e.KeyCode = Keys.U Then Loadinfo()
        End If
        If My.Computer.Keyboard.AltKeyDown Then If e.KeyCode = Keys.R Then BTN_Refresh_Click(sender, e)
        If e.KeyCode = Keys.F1 Then Message_Click(sender, e)
        If e.KeyCode = Keys.F2 Then TDate_Click(sender, e)
        If e.KeyCode = Keys.F4 Then Pointscustomer_Click(sender, e)
        If e.KeyCode = Keys.F7 Then Creditaccount_Click(sender, e)
        If e.KeyCode = Keys.F9 Then LDiscount_II_Click(sender, e)
        If e.KeyCode = Keys.F11 Then Salesman_Click(sender, e)
        ' F12 prints LastBill again, so it does nothing until a bill has been saved in this form.
        If e.KeyCode = Keys.F12 And LastBill <> "" Then Set_PrintInfo(Salestype.Text, LastBill, False)
        ' The additional % is set before the first line, which takes it on its rate.
        If e.KeyCode = Keys.F5 And PGrid.RowCount = 1 Then
            ' Cancel returns an empty string, which leaves the percentage unchanged.
            Dim S As String = InputBox("Additional Sales % ", "Additional?", Val(LAdditional.Text))
            ' Val stops at the first character that is not part of a number. The Integer
            ' conversion rounds halves to even, so "12.5" becomes 12.
            Dim P As Integer = Val(S)
            If S <> "" And P >= 0 Then LAdditional.Text = P
        End If
        ' F6 turns the price list through STANDARD and the PRICELIST_COUNT lists after it; once the
        ' bill has lines only when NEWBILL_PRICELIST_CHANGE is 0.
        If e.KeyCode = Keys.F6 And (PGrid.RowCount = 1 Or NEWBILL_PRICELIST_CHANGE = 0) Then
            ' With PRICELIST_COUNT 2 the cycle is STANDARD, PRICE1, PRICE2. The Min call caps the
            ' lists at four after STANDARD.
            Dim Lists As New List(Of String)({"STANDARD", "PRICE1", "PRICE2", "PRICE3", "PRICE4"})
            Lists = Lists.GetRange(0, Math.Min(PRICELIST_COUNT, 4) + 1)
            ' A text not in the list gives IndexOf -1, which moves the price list to STANDARD.
            TPricelist.Text = Lists((Lists.IndexOf(TPricelist.Text) + 1) Mod Lists.Count)
        End If
        ' Every key press registers this form as MAINFORM's current sales grid.
        MAINFORM.Current_Grid_Form = "SALES"
        MAINFORM.SalesFNO = Me.Tag
        TAB_Enter_By = False
    End Sub

    Private Sub BTNNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNNew.Click
        DateValue = Now : TDate.Text = Format(DateValue, "dddd, dd,MMMM,yyyy")
        ' The invoice discount of the last bill is not the new one's.
        LStatus.Text = "" : LDiscount_II.Tag = 0 : LDiscount_II.AccessibleName = ""
        ' Clear runs after the date and discount reset, so the new bill starts with the current
        ' date and no discount.
        Call Clear()
    End Sub

    ''' <summary>Saves the bill (SaveHeader), texts its party, prints it when PRINT is "PRINT" and starts a new bill.</summary>
    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal PRINT As String = "") Handles BTNSave.Click
        ' Saving stops when either the relationship check or SaveHeader returns False. In that
        ' case LastBill, the SMS, the print and the reset are skipped.
        If Check_Relationship() = False Then Exit Sub
        If SaveHeader() = False Then Exit Sub
        LastBill = TInvoice.Text
        ' Action is sent as it stands; the delete button sets it to "delete" before its own SMS.
        Send_sms(Salestype.Text, Action, TInvoice.Text)
        If PRINT = "PRINT" Then Set_PrintInfo(Salestype.Text, TInvoice.Text, False)
        ' After a successful save the form always moves to a new bill.
        BTNNew_Click(sender, e)
    End Sub

    Private Sub BTNPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNPrint.Click
        BTNSave_Click(sender, e, "PRINT")
    End Sub

    Private Sub BTNSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSearch.Click
        If BTNSearch.Enabled = False Then Exit Sub
        ' The grid holds only its new row when RowCount is 1, so search is refused while lines are
        ' entered.
        If PGrid.RowCount <> 1 Then LStatus.Text = "Cancel/Save Current Records!, Can't Search" : Exit Sub
        Using invoiceSearch As New SEARCHDIALOG
            invoiceSearch.Table_Name = TABLE & "_HEADER"
            invoiceSearch.Tag = "INVOICE"
            ' With DATESEARCH on, the search lists only vouchers dated on the bill's current date.
            If MAINFORM.GENERAL_OPTIONS_1("DATESEARCH") = 1 Then invoiceSearch.AccessibleDescription = " AND DATE='" & Format(DateValue, "MM/dd/yyyy") & "'"
            If invoiceSearch.ShowDialog = DialogResult.OK Then
                Mode = "VIEW"
                TInvoice.Text = invoiceSearch.SEARCHTXT.Text
                ViewDataInfo()
                ' ViewData set means nothing was loaded, so the form returns to a new bill.
                If ViewData = True Then BTNNew_Click(sender, e) : Exit Sub
                BTNReprint.Visible = True : BTNDELETE.Visible = True
            End If
        End Using
    End Sub

    Private Sub BTNDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        If BTNDELETE.Visible = False Then Exit Sub
        Using dlg As New PASSWORDFORM
            If dlg.ShowDialog <> DialogResult.OK Then Exit Sub
            ' The password must belong to an ADMIN or MANAGER user. A wrong one also clears the
            ' bill on screen.
            If Get_Datatable("Select ID From Master_User Where UserType IN ('ADMIN','MANAGER') And Password=@password", "@password", dlg.TextBox1.Text).Rows.Count = 0 Then
                MsgBox("Wrong Password! Can't Delete It") : BTNNew_Click(sender, e) : Exit Sub
            End If
        End Using
        If MsgBox("Confirm To Delete This " & TInvoice.Text & " Voucher?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Net charges go first, then body lines, then the header. Deleting stops at the first
            ' failure, leaving the later tables untouched.
            For Each Table_Name As String In {"Netcharges_Body", TABLE & "_Body", TABLE & "_Header"}
                If Not Cmd_Execute("Delete From " & Table_Name & " Where VNo=@vno", "@vno", TInvoice.Text) Then MsgBox("Try Again! Failed") : Exit Sub
            Next
            MsgBox("Deleted Successfully")
            Action = "delete"
            Send_sms(Salestype.Text, Action, TInvoice.Text)
            BTNNew_Click(sender, e)
        End If
    End Sub

    Private Sub BTNReprint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTNReprint.Click
        If BTNReprint.Visible = False Then Exit Sub
        ' Reprint works only for a bill whose header is saved; the True flag marks the print as a
        ' reprint.
        If Get_List("Select VNo From " & TABLE & "_Header Where VNo=@vno", "@vno", TInvoice.Text).Count = 0 Then MsgBox("Bill No Not Available For Reprint?") : Exit Sub
        Set_PrintInfo(Salestype.Text, TInvoice.Text, True)
    End Sub

    Private Sub BTNCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNCancel.Click
        BTNNew_Click(sender, e)
    End Sub

    Private Sub BTN_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Refresh.Click
        ' Refresh runs the whole load sequence again, resetting the user, date and bill.
        Master_Sales_Load(sender, e)
    End Sub

    Private Sub TDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDate.Click
        ' Non-admin users cannot change the date when SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER is
        ' 1.
        If MAINFORM.Usertype.Text <> "ADMIN" Then If MAINFORM.GENERAL_OPTIONS_1("SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER") = 1 Then Exit Sub
        Using dlg As New DATESEARCH
            If dlg.ShowDialog = DialogResult.OK Then
                DateValue = dlg.MCalender.SelectionStart.Date
                TDate.Text = Format(DateValue, "dddd, dd,MMMM,yyyy")
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The invoice discount (Disc_II): a percentage ("5%") or an amount, up to the SUPERDISCOUNT
    ''' percentage; Summations keeps the percentage in LDiscount_II.Tag.
    ''' </summary>
    Private Sub LDiscount_II_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LDiscount_II.Click, Label4.Click
        Try
            If MAINFORM.Usertype.Text <> "ADMIN" Then If CStr(MAINFORM.GENERAL_OPTIONS_1("SET_DISABLE_USERDISCOUNT_ONLY_CASHIER")) = "1" Then Exit Sub
            If LDiscount_II.AccessibleName = "" Then LDiscount_II.AccessibleName = "%"
            ' In percentage mode the prompt shows the Tag, and in amount mode the label text. Both
            ' are rounded to 2 places with the mode's suffix.
            Dim discount As Decimal = Val(If(LDiscount_II.AccessibleName.Contains("%"), LDiscount_II.Tag, LDiscount_II.Text) & "")
            Dim Response As String = InputBox("ENTER DISCOUNT:", "DISCOUNT", Math.Round(discount, 2) & LDiscount_II.AccessibleName)
            If Response = "" Then Exit Sub
            ' Val reads "5%" as 5, so the suffix only selects the mode.
            Dim dis As Decimal = Val(Response)
            Dim Superdiscount As Decimal = Val(MAINFORM.GENERAL_OPTIONS_1("SUPERDISCOUNT") & "")
            If Response.Contains("%") Then
                LDiscount_II.AccessibleName = "%"
            Else
                ' An amount is kept as the percentage of the net amount it comes to.
                If Val(LNetAmount.Text) = 0 Then Exit Sub
                ' With a net amount of 2000, an entry of 100 becomes 5 percent. It is refused when
                ' above SUPERDISCOUNT, for example 10.
                Dim percent As Decimal = dis / Val(LNetAmount.Text) * 100
                If percent < 0 Or percent > Superdiscount Then Exit Sub
                LDiscount_II.AccessibleName = "" : LDiscount_II.Text = dis : dis = percent
            End If
            ' Percentages outside 0 to SUPERDISCOUNT are ignored without a message.
            If dis >= 0 And dis <= Superdiscount Then LDiscount_II.Tag = dis : Summations("")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The salesman of the bill (F11): an account of type 6.</summary>
    Private Sub Salesman_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using salesmanSearch As New SEARCHDIALOG
            salesmanSearch.Tag = "ACCOUNT"
            salesmanSearch.TITLELabel.Text = "SALESMAN"
            ' Only accounts of type 6 are offered.
            salesmanSearch.AccessibleDescription = " AND accounttype IN (6)"
            If salesmanSearch.ShowDialog() = DialogResult.OK AndAlso Val(salesmanSearch.SEARCHTXT.Tag) <> 0 Then
                LSalesman.Tag = Val(salesmanSearch.SEARCHTXT.Tag)
                LSalesman.Text = salesmanSearch.SEARCHTXT.Text
            End If
        End Using
    End Sub

    Private Sub Message_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' InputBox returns an empty string on Cancel, and that becomes the message.
        TMessage.Text = InputBox("Enter Message:", "Message", TMessage.Text)
    End Sub

    ''' <summary>The loyalty customer the bill's points go to (F4).</summary>
    Private Sub Pointscustomer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Pointscustomer.Click
        Using Frm As New SEARCHDIALOG
            Frm.Tag = "POINTSCUSTOMER"
            ' A pick with no account ID leaves the points customer unchanged.
            If Frm.ShowDialog = DialogResult.OK AndAlso Val(Frm.SEARCHTXT.Tag) <> 0 Then
                Pointscustomer.Tag = Val(Frm.SEARCHTXT.Tag)
                Pointscustomer.Text = Frm.SEARCHTXT.Text
            End If
        End Using
    End Sub

    ''' <summary>The customer of the bill (F7): a credit customer, cash or bank; a new name makes a customer.</summary>
    Private Sub Creditaccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LAccount.Click
        Using accountSearch As New SEARCHDIALOG
            accountSearch.Tag = "ACCOUNT"
            accountSearch.TITLELabel.Text = "CREDIT CUSTOMER"
            accountSearch.AccessibleDescription = " AND accounttype IN (3,1,5)"
            If accountSearch.ShowDialog() = DialogResult.OK Then
                ' The chosen name is matched exactly against account names to find its ID.
                Dim ID As Integer = Found_ID("Select ID From Master_Account Where Name=@code", accountSearch.SEARCHTXT.Text)
                If ID = 0 Then
                    ' An unknown name opens EDIT_ACCOUNT to create a type-3 customer with that
                    ' name.
                    EDIT_ACCOUNT(TAccount, 0, "customer", 3, accountSearch.SEARCHTXT.Text)
                Else
                    TAccount.Text = accountSearch.SEARCHTXT.Text : TAccount.Tag = ID
                End If
                Accountinfo()
                PGrid.Focus()
            End If
        End Using
    End Sub

    ''' <summary>The customer's name, full name, address and city, price list (STANDARD when it names none) and balance.</summary>
    Public Sub Accountinfo()
        Dim A As DataTable = Get_Datatable("Select Name,FullName,Address1,City,PRICELIST From Master_Account Where ID=@id", "@id", CInt(Val(TAccount.Tag & "")))
        LAcccountinformation.Text = "" : TPricelist.Text = ""
        If A.Rows.Count = 0 Then Exit Sub
        ' Only the first four columns, name, full name, Address1 and City, are joined line by
        ' line.
        LAcccountinformation.Text = String.Join(vbCrLf, A.Rows(0).ItemArray.Take(4).Select(AddressOf C_String))
        TPricelist.Text = C_String(A.Rows(0)("PRICELIST"))
        If TPricelist.Text = "" Then TPricelist.Text = "STANDARD"
        Balanceinfo()
    End Sub

    ''' <summary>The balance a party owes (its ledger's debits less credits); none for cash.</summary>
    Public Sub Balanceinfo()
        Dim ID As Integer = CInt(Val(TAccount.Tag & ""))
        LBalance.Text = "0.00"
        ' Account type 1 is cash, which keeps the balance at 0.00.
        If Get_List("Select AccountType From Master_Account Where ID=@id", "@id", ID).Contains("1") Then Exit Sub
        LBalance.Text = Format(Val(Get_List("Select Sum(IsNull(Debit,0)-IsNull(Credit,0)) From S_B_AccountLedger Where Account=@id", "@id", ID).FirstOrDefault & ""), "0.00")
    End Sub

    Public Sub Check_Update()
        If MULTIUSER_BILLING = 1 And MAINFORM.Usertype.Text <> "ADMIN" Then
            ' The form keeps its own user in BTN_Username. When MAINFORM's user has changed, the
            ' form's user is restored there and the bill number is taken again for it.
            If Val(BTN_Username.Tag) <> Val(MAINFORM.Username.Tag) Then
                MAINFORM.Username.Tag = Val(BTN_Username.Tag)
                MAINFORM.Usertype.Text = BTN_Username.AccessibleDescription
                MAINFORM.Username.Text = BTN_Username.AccessibleName
                TInvoice.Text = InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+U: with multi-user billing a cashier bills as the next user of MAINFORM.UList in turn,
    ''' from the user's next bill number on.
    ''' </summary>
    Public Sub Loadinfo()
        If MULTIUSER_BILLING <> 1 Or MAINFORM.Usertype.Text = "ADMIN" Then Exit Sub
        ' The index wraps to the first user once the list is exhausted.
        If NextUserIndex >= MAINFORM.UList.Count Then NextUserIndex = 0
        ' Each UList entry holds ID, name and type separated by "~".
        Dim U() As String = MAINFORM.UList(NextUserIndex).ToString.Split("~"c)
        NextUserIndex = NextUserIndex + 1
        MAINFORM.Username.Tag = U(0) : MAINFORM.Username.Text = U(1) : MAINFORM.Usertype.Text = U(2)
        BTN_Username.Text = String.Join("~", U) : BTN_Username.Tag = U(0)
        BTN_Username.AccessibleName = U(1) : BTN_Username.AccessibleDescription = U(2)
        ' The bill number is taken afresh for the newly selected user.
        TInvoice.Text = InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
    End Sub

    Private Sub BTNBarcodePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNBarcodePrint.Click
        Using barcodePrint As New BARCODE_PRINT
            ' The dialog gets the grid itself to print labels for its lines.
            barcodePrint.DGV = PGrid
            barcodePrint.TITLELabel.Text = Salestype.Text
            barcodePrint.ShowDialog()
        End Using
    End Sub

    Private Sub CMSDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMSDelete.Click
        Try
            ' Errors from removal, such as when there is no current row, are ignored.
            PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub EditProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditProduct.Click, EditBatch.Click
        Try
            ' No current row, or the new row, leaves nothing to edit.
            If PGrid.NewRowIndex = PGrid.CurrentRow.Index Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
        ' One handler serves both menu items; the sender's name picks the editor.
        If sender.Name = "EditProduct" Then
            Goto_Info("EditProduct", PGrid.CurrentRow.Cells("Product").Value, Val(MAINFORM.Username.Tag))
        ElseIf sender.Name = "EditBatch" Then
            Goto_Info("EditBatch", PGrid.CurrentRow.Cells("BatchNo").Value, Val(MAINFORM.Username.Tag))
        End If
    End Sub

    Private Sub PGrid_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PGrid.MouseEnter
        ' Entering the grid clears HeaderIn and registers this form as MAINFORM's current sales
        ' grid.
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

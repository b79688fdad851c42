Partial Public Class MASTER_SALES_SUPERMART
    Inherits System.Windows.Forms.Form

    Private Sub MASTER_SALES_SUPERMART_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If MAINFORM.Usertype.Text <> "ADMIN" Then
                If MAINFORM.GENERAL_OPTIONS_1("DISABLE_SEARCH_EXCEPT_ADMIN") = 1 Then BTNSearch.Enabled = False
            End If
        Catch ex As Exception
        End Try
        LCompanyname.Text = MAINFORM.CompanyName.Text
        ' Template runs before BTNNew_Click so the voucher type's saved column layout is in place
        ' before the grid is cleared and a new invoice number is drawn through Clear.
        Template()
        ' The form always opens on a fresh, empty bill in NEW mode, exactly as if New were
        ' pressed.
        BTNNew_Click(sender, e)
        ' RowTemplate only shapes rows added from now on, which is every line here because the
        ' grid was just cleared.
        PGrid.RowTemplate.Height = MAINFORM.GENERAL_OPTIONS_1("GRID_ROW_HEIGHT")
        Holdinformation()
    End Sub

    Private Sub MASTER_SALES_SUPERMART_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Focus is set in Shown rather than Load because a control cannot take the focus before
        ' the form is visible.
        TBatchNo.Focus()
    End Sub

    Private Sub MASTER_SALES_SUPERMART_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The grid has no new-row placeholder, so any row is an unsaved line.
        If PGrid.RowCount <> 0 Then
            ' Cancelling the close keeps the form open until the lines are saved or cleared, so
            ' unsaved lines cannot be lost by closing the form.
            e.Cancel = True
            MsgBox("Please data not cleared in " & Me.Text)
            TBatchNo.Focus()
        End If
    End Sub

    Private Sub BTNNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNNew.Click
        ' Clear runs before MODE is set, so MODE ends as NEW even when Clear leaves a hold table
        ' and resets MODE itself.
        Clear()
        MODE = "NEW"
        TBatchNo.Focus()
    End Sub

    ''' <summary>
    ''' No Handles clause is present; in the code here it runs from Ctrl+S, from Ctrl+P (with PRINT
    ''' = "PRINT") and from Enter in the cash receipt box. SaveHeader sets TInvoice and Action
    ''' ("insert" or "update"), and the print and SMS steps read both, so it must run first.
    ''' BTNNew_Click then clears the screen for the next bill.
    ''' </summary>
    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal PRINT As String = "")
        ' A failed save keeps the bill on screen; SaveHeader has already put the reason in LStatus
        ' or a message box.
        If SaveHeader() = False Then Exit Sub
        If PRINT = "PRINT" Then Set_PrintInfo(Salestype.Text, TInvoice.Text, False)
        Send_sms(Salestype.Text, Action, TInvoice.Text)
        BTNNew_Click(sender, e)
    End Sub

    Private Sub BTNSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSearch.Click
        ' Loading a stored bill into a grid that already holds lines would mix the two bills, so a
        ' search is refused until the grid is empty.
        If PGrid.RowCount <> 0 Then
            LStatus.Text = "Cancel/Save Current Records!, Can't Search"
            Exit Sub
        End If
        Using SEARCH As New SEARCHDIALOG
            SEARCH.Table_Name = TABLE & "_HEADER"
            SEARCH.Tag = "INVOICE"
            ' With the DATESEARCH option at 1, the dialog is limited to bills of the current bill
            ' date, written in month/day/year form to match the SQL text.
            If MAINFORM.GENERAL_OPTIONS_1("DATESEARCH") = 1 Then SEARCH.AccessibleDescription = " AND DATE='" & Format(DateValue, "MM/dd/yyyy") & "'"
            If SEARCH.ShowDialog = Windows.Forms.DialogResult.OK Then
                TInvoice.Text = SEARCH.SEARCHTXT.Text
                VIEWRowAdd(TABLE, TInvoice.Text)
                ' A number that is no saved bill leaves a new bill.
                If PGrid.RowCount = 0 Then BTNNew_Click(sender, e) : Exit Sub
                ' EDIT mode makes SaveHeader keep the loaded invoice number instead of drawing a
                ' new one, so the save updates the stored header.
                MODE = "EDIT"
                BTNDELETE.Visible = True
                BTNReprint.Visible = True
            End If
        End Using
    End Sub

    Private Sub MASTER_SALES_SUPERMART_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            If e.KeyCode = Keys.N Then BTNNew_Click(sender, e)
            If e.KeyCode = Keys.S Then BTNSave_Click(sender, e, "")
            If e.KeyCode = Keys.P Then BTNSave_Click(sender, e, "PRINT")
            If e.KeyCode = Keys.D Then DELETEStripButton1_Click(sender, e)
            If e.KeyCode = Keys.R Then BTNReprint_Click(sender, e)
            If e.KeyCode = Keys.L Then BTNCancel_Click(sender, e)
            ' Ctrl+H also checks BTNSearch.Enabled, so the admin-only search limit set in Load
            ' applies to the shortcut as well.
            If e.KeyCode = Keys.H And BTNSearch.Enabled Then BTNSearch_Click(sender, e)
        End If
        If e.KeyCode = Keys.F1 Then LPoint1_Click(sender, e)
        If e.KeyCode = Keys.F2 Then TDate_Click(sender, e)
        If e.KeyCode = Keys.F3 Then
            ' F3 toggles the bill between the credit card account and the cash account.
            If TAccount.Text.ToLower = "creditcard" Then Accountinfor("") Else Accountinfor("Creditcard")
        End If
        If e.KeyCode = Keys.F6 Then
            ' The price lists STANDARD, PRICE1 ... up to the PRICELIST_COUNT option, in turn.
            Dim Pricelist As Integer = Val(TPricelist.Text.Replace("PRICE", "")) + 1
            If Pricelist > Val(MAINFORM.GENERAL_OPTIONS_1("PRICELIST_COUNT")) Then TPricelist.Text = "STANDARD" Else TPricelist.Text = "PRICE" & Pricelist
        End If
        If e.KeyCode = Keys.F7 Then Customer_Click(sender, e)
        If e.KeyCode = Keys.F9 Then LDiscount_II_Click(sender, e)
        If e.KeyCode = Keys.F12 Then LastBill()
        ' This runs after every key, shortcut or not, so MAINFORM always knows that this sales
        ' form and its Tag were the last to take a key.
        MAINFORM.Current_Grid_Form = "SALES"
        MAINFORM.SalesFNO = Me.Tag
    End Sub

    Private Sub Customer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label78.Click, TAccount.Click
        Using SEARCH As New SEARCHDIALOG
            SEARCH.Tag = "ACCOUNT"
            SEARCH.TITLELabel.Text = "CREDIT CUSTOMER"
            ' The same account type 3 is passed to EDIT_ACCOUNT below when a new customer is
            ' created.
            SEARCH.AccessibleDescription = " AND accounttype IN (3)"
            If SEARCH.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' A name that is no account yet opens the account editor to make it a customer.
                If Val(SEARCH.SEARCHTXT.Tag) = 0 Then
                    EDIT_ACCOUNT(TAccount, 0, "customer", 3, SEARCH.SEARCHTXT.Text)
                Else
                    TAccount.Text = SEARCH.SEARCHTXT.Text
                    TAccount.Tag = SEARCH.SEARCHTXT.Tag
                End If
                ' The details are read back by the ID now in TAccount.Tag, whether it came from
                ' the dialog or from EDIT_ACCOUNT. An empty or 0 Tag finds no row and leaves the
                ' label as it was.
                Dim Account As DataTable = Get_Datatable("Select FullName, Address1, City From Master_Account Where ID=@id", "@id", CInt(Val(TAccount.Tag)))
                If Account.Rows.Count > 0 Then LAcccountinformation.Text = C_String(Account.Rows(0)("FullName")) & vbCrLf & C_String(Account.Rows(0)("Address1")) & vbCrLf & C_String(Account.Rows(0)("City"))
                TBatchNo.Focus()
            End If
        End Using
    End Sub

    Private Sub LPoint1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LPoint1.Click, LPointsCustomer.Click
        Using SEARCH As New SEARCHDIALOG
            SEARCH.Tag = "POINTSCUSTOMER"
            If SEARCH.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The Tag holds the ID as a number, which Clear resets to 0 and SaveHeader writes
                ' as the bill's PointsCustomer.
                LPointsCustomer.Tag = Val(SEARCH.SEARCHTXT.Tag)
                ADDPOINTS(Val(LPointsCustomer.Tag))
                ' Totals are summed again once ADDPOINTS has filled the points labels.
                Summations("")
                TBatchNo.Focus()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Shows the points customer pc and, with the POINTS option on, the bill's points: every
    ''' GENERAL_OPTIONS_2("POINTS") of invoice value earn GENERAL_OPTIONS_3("POINTS") points. With
    ''' SPOTPOINTDISCOUNT the points are issued on the bill itself; with CREDITPOINTDISCOUNT they add
    ''' to the points of the customer's other bills, less those used (PointsIssue). Edit points are
    ''' what the bill earned when it was saved. LBalancepoint is what the save credits the customer.
    ''' </summary>
    Sub ADDPOINTS(ByVal pc As Integer)
        ' An ID of 0 means no points customer, the state Clear leaves.
        If pc = 0 Then Exit Sub
        Dim Customer As DataTable = Get_Datatable("Select Name+'-'+IsNull(FullName,'') As Name, IsNull(Phone1,'')+'-'+IsNull(City,'') As Details From Master_Account Where ID=@id", "@id", pc)
        If Customer.Rows.Count = 0 Then Exit Sub
        LPointsCustomer.Text = Customer.Rows(0)("Name")
        LPointscustomerdetails.Text = Customer.Rows(0)("Details")
        ' With the POINTS option off, only the name and details change, and the points labels keep
        ' what Clear set.
        If MAINFORM.GENERAL_OPTIONS_1("POINTS") <> 1 Then Exit Sub
        Dim InvToSaleRate As Double = Val(MAINFORM.GENERAL_OPTIONS_2("POINTS"))
        Dim PointToSaleRate As Double = Val(MAINFORM.GENERAL_OPTIONS_3("POINTS"))
        ' A single query returns three sums for customer pc. Edited is the invoice value stored
        ' under this bill's number, which is 0 for a number not saved yet. Others is the invoice
        ' value of the customer's other bills. Used is the PointsIssue debit less credit for those
        ' other bills.
        Dim Bills As DataTable = Get_Datatable("Select IsNull(Sum(Case When VNo=@vno Then InvoiceValue Else 0 End),0) As Edited, IsNull(Sum(Case When VNo<>@vno Then InvoiceValue Else 0 End),0) As Others, (Select IsNull(Sum(Debit),0)-IsNull(Sum(Credit),0) From PointsIssue Where VNo<>@vno And PointsCustomer=@pc) As Used From Sales_Header Where PointsCustomer=@pc", "@vno", TInvoice.Text, "@pc", pc)
        ' Worked example: an invoice value of 1250 at 100 per step and 2 points per step gives
        ' 1250 / 100 = 12.5. Math.Round rounds half to even, so this becomes 12, and 12 × 2 = 24
        ' points.
        LCurrentpoints.Text = Math.Round(Val(LInvoicevalue.Text) / InvToSaleRate, 0) * PointToSaleRate
        LEditpoints.Text = Math.Round(Val(Bills.Rows(0)("Edited")) / InvToSaleRate, 0) * PointToSaleRate
        ' Values other than these two option settings leave the old, issued and balance labels
        ' unchanged.
        If MAINFORM.GENERAL_OPTIONS_4("POINTS") = "SPOTPOINTDISCOUNT" Then
            LOldpoints.Text = 0
            LIssuedpoints.Text = Val(LCurrentpoints.Text)
            LBalancepoint.Text = Val(LCurrentpoints.Text)
        ElseIf MAINFORM.GENERAL_OPTIONS_4("POINTS") = "CREDITPOINTDISCOUNT" Then
            ' Unlike the current and edit points, the other bills' value is converted without
            ' rounding, and Used is taken as a positive size whatever its sign.
            LOldpoints.Text = Val(Bills.Rows(0)("Others")) / InvToSaleRate * PointToSaleRate - Math.Abs(Val(Bills.Rows(0)("Used"))) * InvToSaleRate / PointToSaleRate
            LIssuedpoints.Text = 0
            LBalancepoint.Text = Val(LCurrentpoints.Text) + Val(LOldpoints.Text)
        End If
    End Sub

End Class

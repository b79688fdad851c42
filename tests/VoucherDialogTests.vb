Imports System.Windows.Forms
Imports cynetra

''' <summary>
''' The dialogs the voucher screens open, each set up and read back as its screen does it (the
''' screens themselves are not in the build yet).
''' </summary>
Public Class VoucherDialogTests

    ''' <summary>
    ''' Each test product has batches on (Batch = 1), MRP 20 and sales rate 18. The NEW-mode test
    ''' expects a batch the dialog creates to carry these two figures, not the batch row's own MRP
    ''' of 10. The ID is read back by name, so each test gives a name of its own.
    ''' </summary>
    Private Shared Function NewProduct(ByVal name As String) As Integer
        Assert.True(Cmd_Execute("Insert Into Master_Product (Name, MRP, SalesRate, PurchaseRate, Batch) Values ('" & name & "', 20, 18, 15, 1)"))
        Return SingleInteger("Select ID From Master_Product Where Name='" & name & "'")
    End Function

    ''' <summary>
    ''' Max(ID) gives the newest row of that number, because a batch number can be on file twice
    ''' once a duplicate is allowed. A stopSales of 1 makes a batch that a sale must leave out.
    ''' </summary>
    Private Shared Function NewBatch(ByVal product As Integer, ByVal number As String, Optional ByVal stopSales As Integer = 0) As Integer
        Assert.True(Cmd_Execute("Insert Into Master_BatchList (Product, BatchNo, MRP, StopSales) Values (" & product & ", '" & number & "', 10, " & stopSales & ")"))
        Return SingleInteger("Select Max(ID) From Master_BatchList Where BatchNo='" & number & "'")
    End Function

    <Fact>
    Public Sub MASTER_BATCH_returns_the_picked_batch_with_its_quantity_or_the_picked_list()
        ' Desk.Run runs the body on the Desk thread, where the forms and LogIn must be called.
        Desk.Run(Sub()
                     LogIn()
                     Dim product As Integer = NewProduct("BATCH PICK ITEM")
                     Dim first As Integer = NewBatch(product, "BP-1")
                     Dim second As Integer = NewBatch(product, "BP-2")
                     ' Rows go in as BP-1, BP-2, BP-STOP. The purchase case below picks grid rows
                     ' 0 and 2 and expects the first and the stopped batch, which shows the grid
                     ' lists them in that order.
                     Dim stopped As Integer = NewBatch(product, "BP-STOP", 1)
                     ' As MASTER_SALES_RETAIL_SMARTAGENT.BATCHSEARCH opens it: a sale leaves out stopped batches.
                     Dim BATCH As New MASTER_BATCH
                     ' GridFrom "SALES" makes this a sale's lookup. Only the two open batches are
                     ' listed (listed = 2), because the stopped one is left out.
                     BATCH.VNo = "S-1" : BATCH.GridName = "MASTERBATCH_SALES" : BATCH.GridFrom = "SALES"
                     BATCH.AccessibleDescription = "SELECT" : BATCH.Tag = product : BATCH.AccessibleName = "BATCH PICK ITEM"
                     Dim listed As Integer
                     ' The answer is queued before ShowDialog, because ShowDialog blocks until the
                     ' dialog closes. Typing "bp-2" in lower case still finds BP-2. The quantity
                     ' typed in the current row comes back in the grid's first row, as read after
                     ' the dialog closes.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      listed = f.DGV.Rows.Count
                                                      f.BATCHTXT.Text = "bp-2"
                                                      Desk.Key(f.BATCHTXT, Keys.Enter)
                                                      f.DGV.CurrentRow.Cells("BQty").Value = "3"
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Assert.Equal(DialogResult.OK, BATCH.ShowDialog())
                     Assert.Equal(2, listed)
                     ' A single pick leaves the batch ID in BATCHTXT.Tag, and AccessibleName holds
                     ' no comma-joined list.
                     Assert.Equal(second, CInt(BATCH.BATCHTXT.Tag))
                     Assert.False(BATCH.BATCHTXT.AccessibleName.Contains(","))
                     Assert.Equal(3.0, Val(BATCH.DGV.Rows(0).Cells("BQty").Value))

                     ' As Master_Physicalstock.BATCHSEARCH opens it: several picked batches come as a list.
                     Dim MB As New MASTER_BATCH
                     ' No GridFrom is set, so the stopped batch is listed as well. Rows 0 and 2
                     ' are then BP-1 and BP-STOP.
                     MB.GridName = "MASTERBATCH_PURCHASE" : MB.AccessibleDescription = "SELECT" : MB.Tag = product
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      ' ClearSelection comes first so that only the two
                                                      ' rows chosen here are picked. Otherwise the row
                                                      ' current on opening would be picked too.
                                                      f.DGV.ClearSelection()
                                                      f.DGV.Rows(0).Selected = True
                                                      f.DGV.Rows(2).Selected = True
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Assert.Equal(DialogResult.OK, MB.ShowDialog())
                     ' Several picks come back as their IDs joined by commas in pick order, and
                     ' Tag holds the first of them.
                     Assert.Equal(first & "," & stopped, MB.BATCHTXT.AccessibleName)
                     Assert.Equal(first, CInt(MB.BATCHTXT.Tag))
                 End Sub)
    End Sub

    <Fact>
    Public Sub MASTER_BATCH_in_NEW_mode_creates_the_scanned_batch_and_repeats_a_number_only_when_allowed()
        Desk.Run(Sub()
                     LogIn()
                     Dim product As Integer = NewProduct("BATCH NEW ITEM")
                     ' NB-1 is on file before any dialog runs. The duplicate check below counts
                     ' its rows against this one.
                     Dim onFile As Integer = NewBatch(product, "NB-1")
                     ' As Master_Manufacture_II.pPRODUCTSEARCH opens it, with the scanned barcode.
                     Dim Open = Function(barcode As String, duplicate As Boolean) As MASTER_BATCH
                                    Dim S As New MASTER_BATCH
                                    S.CompanyID = 1 : S.UserID = 1 : S.VNo = "M-1" : S.GridName = "MASTERBATCH_PURCHASE"
                                    S.AccessibleDescription = "NEW" : S.Tag = product : S.AccessibleName = "BATCH NEW ITEM"
                                    S.AccessibleDefaultActionDescription = barcode : S.DUPLICATEBATCH = duplicate : S.BARCODESTRING = barcode
                                    Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                                     Desk.Key(f.BATCHTXT, Keys.Enter)
                                                                     f.DGV.CurrentRow.Cells("ExpiryDate").Value = "31/12/2030"
                                                                     f.DGV.CurrentRow.Cells("BQty").Value = "4"
                                                                     f.BTNOK.PerformClick()
                                                                 End Sub)
                                    Assert.Equal(DialogResult.OK, S.ShowDialog())
                                    Return S
                                End Function
                     Dim made As MASTER_BATCH = Open("NB-2", False)
                     ' The new batch's row is read back by the ID the dialog left in BATCHTXT.Tag.
                     Dim row As DataRow = Get_Datatable("Select Product, BatchNo, MRP, SalesRate, ExpiryDate, Companyname From Master_BatchList Where ID=@id", "@id", CInt(made.BATCHTXT.Tag)).Rows(0)
                     ' MRP 20 and sales rate 18 come from the product. 31/12/2030 is stored as 31
                     ' December 2030, and Companyname is the CompanyID of 1.
                     Assert.Equal({CObj(product), "NB-2", 20D, 18D, #12/31/2030#, 1}, row.ItemArray)
                     Assert.Equal(4.0, Val(made.DGV.Rows(0).Cells("BQty").Value))
                     ' A number on file is that batch, unless the screen allows a duplicate (ALTERNATEBARCODE).
                     Assert.Equal(onFile, CInt(Open("NB-1", False).BATCHTXT.Tag))
                     ' With DUPLICATEBATCH on, NB-1 gets a new row. The call with it off returned
                     ' the existing ID and added nothing, so the count goes from 1 to 2 only here.
                     Assert.NotEqual(onFile, CInt(Open("NB-1", True).BATCHTXT.Tag))
                     Assert.Equal(2, SingleInteger("Select Count(*) From Master_BatchList Where BatchNo='NB-1'"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub MASTER_NETCHARGES_returns_the_charges_and_total_the_screen_saves()
        Desk.Run(Sub()
                     LogIn()
                     ' CASH and DISCOUNT are looked up by name, because the dialog turns the
                     ' account typed into its ID.
                     Dim cash As Integer = SingleInteger("Select ID From Master_Account Where Name='CASH'")
                     Dim discount As Integer = SingleInteger("Select ID From Master_Account Where Name='DISCOUNT'")
                     ' As Master_Sales.BTNNetcharges_Click: a stored charge as Load_Netcharges gives it.
                     Dim DIALOG As New MASTER_NETCHARGES : DIALOG.TVNo.Text = "NC-1" : DIALOG.Tag = "SALES"
                     ' A stored charge is given as backtick-separated fields (type, account ID,
                     ' amount, then remarks), and each charge ends with a tilde. Here it is Add,
                     ' CASH, 50.00, with a first remark of "freight".
                     DIALOG.NetchargeLBL.AccessibleDescription = "Add`" & cash & "`50.00`freight``````~"
                     Dim loaded As String = ""
                     Desk.Answer(Of MASTER_NETCHARGES)(Sub(f)
                                                           ' The loaded row shows the account's name, "CASH",
                                                           ' though the string carried its ID.
                                                           loaded = f.DGV.Rows(0).Cells("Account").Value
                                                           Dim i As Integer = f.DGV.Rows.Add()
                                                           f.DGV.Rows(i).Cells("type").Value = "Less"
                                                           ' "discount" is typed in lower case, yet the saved
                                                           ' string expects DISCOUNT's ID in the cell's Tag.
                                                           f.DGV.Rows(i).Cells("Account").Value = "discount"
                                                           f.DGV.Rows(i).Cells("Amount").Value = "20"
                                                           f.BTNOK.PerformClick()
                                                       End Sub)
                     Assert.Equal(DialogResult.OK, DIALOG.ShowDialog())
                     Assert.Equal("CASH", loaded)
                     Dim saved As String = ""
                     ' The loop stops one short of RowCount, leaving out the grid's new-row slot.
                     ' Only the two real charges are joined, as the expected string shows.
                     For I As Integer = 0 To DIALOG.DGV.RowCount - 2
                         ' The saved string has nine fields per charge: type, the account ID from
                         ' Tag, amount and six remarks. Empty remarks leave runs of backticks.
                         saved &= DIALOG.DGV.Rows(I).Cells("type").Value & "`" & DIALOG.DGV.Rows(I).Cells("Account").Tag & "`" & DIALOG.DGV.Rows(I).Cells("Amount").Value & "`" & DIALOG.DGV.Rows(I).Cells("Remarks1").Value & "`" & DIALOG.DGV.Rows(I).Cells("Remarks2").Value & "`" & DIALOG.DGV.Rows(I).Cells("Remarks3").Value & "`" & DIALOG.DGV.Rows(I).Cells("Remarks4").Value & "`" & DIALOG.DGV.Rows(I).Cells("Remarks5").Value & "`" & DIALOG.DGV.Rows(I).Cells("Remarks6").Value & "~"
                     Next
                     Assert.Equal("Add`" & cash & "`50.00`freight`````~Less`" & discount & "`20``````~", saved)
                     ' The net label is 50 added less 20 taken off, which gives 30.
                     Assert.Equal(30.0, Val(DIALOG.NetchargeLBL.Text))
                 End Sub)
    End Sub

    <Fact>
    Public Sub INVOICE_BILL_rounds_the_bill_and_records_a_credit_partys_cash_on_the_header()
        Desk.Run(Sub()
                     LogIn()
                     Dim cash As Integer = SingleInteger("Select ID From Master_Account Where Name='CASH'")
                     Dim party As Integer = SingleInteger("Select ID From Master_Account Where Name='CREDITCASHIER'")
                     ' IB-1 belongs to a credit party with nothing received. Its NetAmount of
                     ' 450.6 rounds to an InvoiceValue of 451.
                     Assert.True(Cmd_Execute("Insert Into Sales_Header (VNo, Account, Date, NetAmount, InvoiceValue, CashReceipt) Values ('IB-1', " & party & ", '01/15/2024', 450.6, 451, 0)"))
                     ' IB-2 is a cash bill, already received in full (CashReceipt 100).
                     Assert.True(Cmd_Execute("Insert Into Sales_Header (VNo, Account, Date, NetAmount, InvoiceValue, CashAccount, CashReceipt) Values ('IB-2', " & cash & ", '01/15/2024', 99.6, 100, " & cash & ", 100)"))
                     ' As Master_Sales.SaveHeader and BTNSave_Click: the party's account type, then the dialog.
                     Dim Settle = Function(accountType As Integer, vno As String, amount As String, cashGiven As String) As String()
                                      ' INVOICE_BILL.Account is set on the type, not an instance,
                                      ' so it must be set before the dialog is made. Account type
                                      ' 3 is the credit party and 1 the cash party.
                                      INVOICE_BILL.Account = accountType
                                      Using SALESTOTAL As New INVOICE_BILL
                                          SALESTOTAL.AccessibleName = "SALES" : SALESTOTAL.Local_UserID = 1
                                          SALESTOTAL.AccessibleDefaultActionDescription = "SAVE" : SALESTOTAL.LBillAmount.Text = amount
                                          SALESTOTAL.INVOICETEXT.Text = vno : SALESTOTAL.Tag = "SALES"
                                          Dim change As String = ""
                                          Desk.Answer(Of INVOICE_BILL)(Sub(f)
                                                                           f.TCash.Text = cashGiven
                                                                           ' LBalance is read after TCash is set, so it shows
                                                                           ' the change worked out from the cash typed.
                                                                           change = f.LBalance.Text
                                                                           f.BTNOK.PerformClick()
                                                                       End Sub)
                                          Assert.Equal(DialogResult.OK, SALESTOTAL.ShowDialog())
                                          Return {SALESTOTAL.LRoundedNetamount.Text, change}
                                      End Using
                                  End Function
                     ' 450.60 rounds to 451.00, and 200 given against it leaves −251.00, which is
                     ' 200 − 451.
                     Assert.Equal({"451.00", "-251.00"}, Settle(3, "IB-1", "450.60", "200"))
                     Dim header As DataRow = Get_Datatable("Select CashAccount, CashReceipt From Sales_Header Where VNo='IB-1'").Rows(0)
                     ' The credit party's cash goes on the header: CashAccount becomes CASH's ID
                     ' and CashReceipt is 200. The 251 still owed is left as the bill's balance.
                     Assert.Equal({CObj(cash), 200D}, header.ItemArray)
                     Assert.Equal(251D, SingleDecimal("Select Balance From Balancevoucher Where VNo='IB-1'"))
                     ' A cash party's bill is paid by its save; the cash only gives the change.
                     Assert.Equal({"100.00", "400.00"}, Settle(1, "IB-2", "99.60", "500"))
                     Assert.Equal(100D, SingleDecimal("Select CashReceipt From Sales_Header Where VNo='IB-2'"))
                 End Sub)
    End Sub

    ''' <summary>
    ''' The dialog is set up for a purchase return that debits the party. TBILLAMOUNT carries the
    ''' return's total, which caps the adjustments in all.
    ''' </summary>
    Private Shared Function OpenReturn(ByVal vno As String, ByVal amount As Decimal) As MASTER_RETURNADJUSTMENTS
        ' As Master_Purchase_SUPERMART.Purchase_Return sets it up.
        Dim p As New MASTER_RETURNADJUSTMENTS
        p.TVNo.Text = vno
        p.TBILLAMOUNT.Text = amount
        p.PARTICULAR = "PURCHASE"
        p.MODES = "DEBIT"
        Return p
    End Function

    <Fact>
    Public Sub MASTER_RETURNADJUSTMENTS_returns_the_amounts_picked_against_the_partys_open_bills_within_their_balances()
        Desk.Run(Sub()
                     LogIn()
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup) Values ('RA SUPPLIER', 4, 'False')"))
                     Dim supplier As Integer = SingleInteger("Select ID From Master_Account Where Name='RA SUPPLIER'")
                     ' The bills' open balances are RA-P1 300 − 100 = 200 and RA-P2 500 − 0 = 500.
                     ' RA-P3 is 200 − 200 = 0 and is not listed.
                     For Each bill As String In {"'RA-P1', 300, 100, '01/10/2024'", "'RA-P2', 500, 0, '01/12/2024'", "'RA-P3', 200, 200, '01/11/2024'"}
                         Assert.True(Cmd_Execute("Insert Into Purchase_Header (Account, VNo, InvoiceValue, CashReceipt, Date) Values (" & supplier & ", " & bill & ")"))
                     Next
                     ' RA-P4 belongs to another account and must not be listed for this supplier.
                     Assert.True(Cmd_Execute("Insert Into Purchase_Header (VNo, Account, InvoiceValue, CashReceipt, Date) Values ('RA-P4', 1, 400, 0, '01/10/2024')"))
                     Assert.True(Cmd_Execute("Insert Into PurchaseReturn_Header (VNo, Account, Date) Values ('RA-R1', " & supplier & ", '02/01/2024')"))
                     ' An earlier return already set 100 against RA-P2.
                     Assert.True(Cmd_Execute("Insert Into ReturnBillAdjustment_Body (VNo, Account, TowardsVNo, Amount, Type, Mode) Values ('RA-R0', " & supplier & ", 'RA-P2', 100, 'PURCHASERETURN', 'DEBIT')"))
                     Dim listed As New List(Of String)
                     Using p As MASTER_RETURNADJUSTMENTS = OpenReturn("RA-R1", 250D)
                         Desk.Answer(Of MASTER_RETURNADJUSTMENTS)(Sub(f)
                                                                      For Each row As DataGridViewRow In f.PGrid.Rows
                                                                          listed.Add(row.Cells("VNo").Value & ":" & Val(row.Cells("Balance").Value))
                                                                      Next
                                                                      ' The amounts 50 and 200 are each within a bill's
                                                                      ' balance, and they come to exactly the return's
                                                                      ' 250, so OK closes the dialog.
                                                                      f.PGrid.Rows(0).Cells("Amount").Value = "50"
                                                                      f.PGrid.Rows(1).Cells("Amount").Value = "200"
                                                                      f.BTNOK.PerformClick()
                                                                  End Sub)
                         Assert.Equal(DialogResult.OK, p.ShowDialog())
                         Assert.Equal({"RA-P1:200", "RA-P2:400"}, listed)
                         Dim picked As New List(Of String)
                         For i As Integer = 0 To p.PGrid.Rows.Count - 1
                             ' Only rows given a non-zero amount count as picked.
                             If Val(p.PGrid.Rows(i).Cells("Amount").Value) <> 0 Then picked.Add(p.PGrid.Rows(i).Cells("VNo").Value & ":" & Val(p.PGrid.Rows(i).Cells("Amount").Value))
                         Next
                         Assert.Equal({"RA-P1:50", "RA-P2:200"}, picked)
                     End Using

                     ' More than a bill's balance, or more than the return in all, keeps the dialog open.
                     Using f As MASTER_RETURNADJUSTMENTS = OpenReturn("RA-R1", 250D)
                         ' Show is used in place of ShowDialog, so each OK click returns here and
                         ' the test can check that the dialog stayed open.
                         f.Show()
                         ' 201 is more than RA-P1's balance of 200.
                         f.PGrid.Rows(0).Cells("Amount").Value = "201"
                         f.BTNOK.PerformClick()
                         f.PGrid.Rows(0).Cells("Amount").Value = "200"
                         ' 200 + 100 = 300 stays within each bill's balance but comes to more than
                         ' the 250 of the return.
                         f.PGrid.Rows(1).Cells("Amount").Value = "100"
                         f.BTNOK.PerformClick()
                         Assert.Equal(DialogResult.None, f.DialogResult)
                         ' Desk.Messages holds both refusals in order: the one for the bill's
                         ' balance, then the one for the total.
                         Assert.Equal({"Bill RA-P1 has a balance of 200.00", "The adjustments come to more than 250"}, Desk.Messages)
                     End Using
                 End Sub)
    End Sub

End Class

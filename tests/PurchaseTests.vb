Imports cynetra

''' <summary>
''' The purchase voucher and purchase return voucher screen (Master_Purchase), opened from the
''' Purchase menu and used as a user does.
''' </summary>
Public Class PurchaseTests

    Private Shared Function Open(Optional ByVal menu As ToolStripMenuItem = Nothing) As Master_Purchase
        Return Screens.Open(Of Master_Purchase)(If(menu, Main.PurchaseVoucherMenu))
    End Function

    ''' <summary>A supplier (account type 4) picked as the party.</summary>
    Private Shared Function Supplier(ByVal screen As Master_Purchase, ByVal name As String) As Integer
        Assert.True(Cmd_Execute("Insert Into Master_Account (Name, FullName, Address1, City, AccountType, IsGroup) Values (@name, @full, 'MAIN ROAD', 'KOCHI', 4, 'False')", "@name", name, "@full", name & " LTD"))
        Pick(screen.TAccount, name)
        Return AccountID(name)
    End Function

    <Fact>
    Public Sub Opens_a_purchase_and_a_return_New_clears_them_and_closing_waits_for_an_empty_grid()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase = Open()
                     NewProduct("PV FLOUR")
                     Assert.Equal(InvoiceID("PURCHASE", "PURCHASE_Header"), screen.TInvoice.Text)
                     Assert.StartsWith("PI-", screen.TInvoice.Text)
                     ' Fifteen visible columns is the purchase grid's default layout. Adding a
                     ' column to the grid, or hiding or showing one, changes this count, so the
                     ' number has to move with the layout.
                     Assert.Equal(15, screen.PGrid.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible))
                     Fill(screen.PGrid, 0, "Product", "PV FLOUR")
                     ' Closing with a filled line is refused: the form stays open and shows the
                     ' one message checked next. Only after New has emptied the grid back to its
                     ' single new row does Close dispose the form.
                     screen.Close()
                     Assert.Equal({"Please data not cleared in PURCHASE VOUCHER"}, Desk.Messages)
                     screen.BTNNew.PerformClick()
                     Assert.Equal(1, screen.PGrid.RowCount)
                     screen.Close()
                     Assert.True(screen.IsDisposed)
                     ' The same form class opened through the return menu item numbers its
                     ' vouchers in the PR- series instead of PI-, so the menu item, not the class,
                     ' decides the voucher kind.
                     screen = Open(Main.PurchaseReturnVoucherMenu)
                     Assert.StartsWith("PR-", screen.TInvoice.Text)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub With_manual_numbers_a_purchase_takes_a_typed_number_a_prefix_the_next_and_a_used_one_is_refused()
        Desk.Run(Sub()
                     ' The stored PB-7 does two jobs. It makes the typed PB-7 a duplicate, and it
                     ' gives the prefix PB- a known highest number, 7, from which the next free
                     ' number is worked out.
                     Assert.True(Cmd_Execute("Insert Into Purchase_Header (VNo, Date) Values ('PB-7', '01/10/2024')"))
                     ' WithOption turns PURCHASE_MANUAL_VNO on only while the lambda runs. While
                     ' it is on, the number box opens empty and enabled instead of holding a
                     ' generated number.
                     WithOption("PURCHASE_MANUAL_VNO", "1",
                                Sub()
                                    Dim screen As Master_Purchase = Open()
                                    Assert.Equal("", screen.TInvoice.Text)
                                    Assert.True(screen.TInvoice.Enabled)
                                    screen.TInvoice.Text = "PB-7"
                                    Desk.Key(screen.TInvoice, Keys.Enter)
                                    Assert.Equal({"ALREADY EXIST"}, Desk.Messages)
                                    ' Typing only a prefix and pressing Enter makes the screen
                                    ' fill in the next free number of that prefix: PB-7 is taken,
                                    ' so PB-8 follows.
                                    screen.TInvoice.Text = "PB-"
                                    Desk.Key(screen.TInvoice, Keys.Enter)
                                    Assert.Equal("PB-8", screen.TInvoice.Text)
                                    screen.Close()
                                End Sub)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_header_accounts_are_looked_up_by_typing_and_Enter_and_saved_with_the_voucher()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase = Open()
                     NewProduct("PV OIL")
                     ' Two rows of type 6 whose names contain AGENT let the typed "agent" list
                     ' exactly the two asserted below. The type 7 row gives the typed "doc" a PV
                     ' DOCTOR to match.
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup) Values ('PV AGENT', 6, 'False'), ('PV AGENT TWO', 6, 'False'), ('PV DOCTOR', 7, 'False')"))
                     Dim party As Integer = Supplier(screen, "PV SUPPLIER")
                     ' Picking the supplier fills the whole header block. The name goes to the box
                     ' and the ID to its Tag. The full name goes to LFullName, and the address and
                     ' city go to LAddress joined by a space. The credit label reads "Credit
                     ' Bill".
                     Assert.Equal({"PV SUPPLIER", party.ToString, "PV SUPPLIER LTD", "MAIN ROAD KOCHI", "Credit Bill"}, {screen.TAccount.Text, screen.TAccount.Tag.ToString, screen.LFullName.Text, screen.LAddress.Text, screen.LCredit.Text})
                     ' The salesman is picked from the list with Down and Enter there; the patient is left empty.
                     Desk.Raise(screen.TSalesman, "OnEnter", EventArgs.Empty)
                     screen.TSalesman.Text = "agent"
                     ' The two matches fill CGrid. Down from the box and Enter in the list take PV
                     ' AGENT TWO, the second match, so the list's current row is what gets put on
                     ' the voucher.
                     Assert.Equal(2, screen.CGrid.RowCount)
                     Desk.Key(screen.TSalesman, Keys.Down)
                     Desk.Key(screen.CGrid, Keys.Enter)
                     Assert.Equal("PV AGENT TWO", screen.TSalesman.Text)
                     Pick(screen.TDoctor, "doc")
                     ' Picking with an empty text leaves the patient unset, and it is saved as 0
                     ' in the header below.
                     Pick(screen.TPatient, "")
                     Pick(screen.TTowardsvno, "PV-REF")
                     Fill(screen.PGrid, 0, "Product", "PV OIL")
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     Assert.Empty(Desk.Messages)
                     ' The header is read back in the order the columns are listed. It holds the
                     ' party, salesman and doctor IDs, then patient 0, the towards number and an
                     ' empty RefVNo. Last come the contra account named PURCHASE and a net of 40
                     ' for the single PV OIL line.
                     Assert.Equal({CObj(party), SingleInteger("Select ID From Master_Account Where Name='PV AGENT TWO'"), SingleInteger("Select ID From Master_Account Where Name='PV DOCTOR'"), 0, "PV-REF", "", SingleInteger("Select ID From Master_Account Where Name='PURCHASE'"), 40D},
                                  Header(vno, "Account, Salesman, Doctor, Patient, TowardsVNo, RefVNo, Contra, NetAmount", "PURCHASE"))
                     ' After a save the header is cleared and a new number is shown. Together with
                     ' the empty message list, this is how the test knows the save went through.
                     Assert.Equal({"", "0", ""}, {screen.TAccount.Text, screen.TAccount.Tag.ToString, screen.TTowardsvno.Text})
                     Assert.NotEqual(vno, screen.TInvoice.Text)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_quick_entry_bar_adds_lines_by_code_and_sets_their_quantity_rate_MRP_and_discount()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase = Open()
                     NewProduct("PV SUGAR")
                     NewBatch(NewProduct("PV TEA", batch:=1), "PVT-1", 30)
                     ' Picking a product name in the quick entry box adds a line for it with
                     ' quantity 1.
                     Pick(screen.TBatchNo, "PV SUGAR")
                     Assert.Equal({"PV SUGAR", "1"}, {screen.PGrid.Rows(0).Cells("Product").Value, CStr(Cell(screen.PGrid, 0, "Quantity"))})
                     ' Each box is entered, typed into and confirmed with Enter, in this order,
                     ' and each value lands on the current line. Worked through: 3 × 45 = 135, a
                     ' 10% discount is 13.5, and the net is 135 − 13.5 = 121.5, which the next
                     ' assertion expects.
                     For Each typed As KeyValuePair(Of TextBox, String) In {New KeyValuePair(Of TextBox, String)(screen.TQuantity, "3"), New KeyValuePair(Of TextBox, String)(screen.TRate, "45"), New KeyValuePair(Of TextBox, String)(screen.TMRP, "60"), New KeyValuePair(Of TextBox, String)(screen.TDiscount, "10")}
                         Desk.Raise(typed.Key, "OnEnter", EventArgs.Empty)
                         typed.Key.Text = typed.Value
                         Desk.Key(typed.Key, Keys.Enter)
                     Next
                     Assert.Equal({3D, 45D, 60D, 13.5D, 121.5D}, {Cell(screen.PGrid, 0, "Quantity"), Cell(screen.PGrid, 0, "PurchaseRate"), Cell(screen.PGrid, 0, "MRPRate"), Cell(screen.PGrid, 0, "DiscountAmount"), Cell(screen.PGrid, 0, "NetAmount")})
                     ' Only the discount box is emptied after Enter; the quantity, rate and MRP
                     ' boxes are not checked here.
                     Assert.Equal("", screen.TDiscount.Text)
                     ' The same product again stays on its line; a batch number gets a line of its own.
                     Pick(screen.TBatchNo, "PV SUGAR")
                     ' A row count of two is the sugar line plus the grid's new row, so picking
                     ' the same product again did not add a second sugar line.
                     Assert.Equal(2, screen.PGrid.RowCount)
                     ' Picking a batch number adds a line carrying that batch, its product and its
                     ' purchase rate of 30.
                     Pick(screen.TBatchNo, "PVT-1")
                     Assert.Equal({"PV TEA", "PVT-1", "30"}, {screen.PGrid.Rows(1).Cells("Product").Value, screen.PGrid.Rows(1).Cells("BatchNO").Value, CStr(Cell(screen.PGrid, 1, "PurchaseRate"))})
                     Assert.Equal(150.0, Val(screen.NetAmountLBL.Text))
                     ' Cancel drops the unsaved lines first, because Close is refused while the
                     ' grid holds lines.
                     screen.BTNCancel.PerformClick()
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Lines_typed_in_the_grid_take_a_product_a_new_batch_a_free_product_a_unit_and_a_tax_and_are_deleted()
        Desk.Run(Sub()
                     ' These line checks run on the return voucher, so the save at the end writes
                     ' to the PURCHASERETURN tables.
                     Dim screen As Master_Purchase = Open(Main.PurchaseReturnVoucherMenu)
                     Dim tea As Integer = NewProduct("PV GREEN TEA", batch:=1)
                     Dim rice As Integer = NewProduct("PV RICE")
                     NewProduct("PV SALT")
                     Assert.True(Cmd_Execute("Insert Into Master_Unit (Name) Values ('PVBAG')"))
                     ' This gives rice a second price-list unit: 25 per PVBAG at a purchase rate
                     ' of 900. Choosing that unit on a line should therefore set UnitQty 25 and
                     ' rate 900.
                     Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, PurchaseRate, SalesRate, MRPRate, DiscountRate) Values (@id, (Select ID From Master_Unit Where Name='PVBAG'), 25, 900, 1000, 1100, 0)", "@id", rice))
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup, TaxRate) Values ('PV GST 5', 50, 'False', 5)"))
                     ' Desk.Answer registers in advance how the batch dialog is answered when a
                     ' batch product is entered. It types a new batch number, confirms it, gives
                     ' it quantity 6 and presses OK.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      f.BATCHTXT.Text = "PVG-NEW"
                                                      Desk.Key(f.BATCHTXT, Keys.Enter)
                                                      f.DGV.CurrentRow.Cells("BQty").Value = "6"
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Fill(screen.PGrid, 0, "Product", "PV GREEN TEA")
                     ' Six units at the per-unit rate of 40 seen on the single-line vouchers give
                     ' 6 × 40 = 240.
                     Assert.Equal({"PVG-NEW", "6", "240"}, {screen.PGrid.Rows(0).Cells("BatchNO").Value, CStr(Cell(screen.PGrid, 0, "Quantity")), CStr(Cell(screen.PGrid, 0, "NetAmount"))})
                     Fill(screen.PGrid, 1, "Product", "PV RICE")
                     Fill(screen.PGrid, 1, "Unit", "pvb")
                     Fill(screen.PGrid, 1, "TAX", "PV GST")
                     Fill(screen.PGrid, 1, "FreeProduct", "PV SAL")
                     ' The unit PVBAG sets UnitQty 25 and rate 900. The PV GST 5 account's TaxRate
                     ' of 5 gives 900 × 5% = 45 tax, so the net is 900 + 45 = 945.
                     Assert.Equal({25D, 900D, 45D, 945D}, {Cell(screen.PGrid, 1, "UnitQty"), Cell(screen.PGrid, 1, "PurchaseRate"), Cell(screen.PGrid, 1, "TAXAmount"), Cell(screen.PGrid, 1, "NetAmount")})
                     Assert.Equal("PV SALT", screen.PGrid.Rows(1).Cells("FreeProduct").Value)
                     ' A company's name lists its products: the first is taken, another is picked in the list with Enter.
                     Assert.True(Cmd_Execute("Update Master_Product Set Parent='PV MILLS' Where Name In ('PV RICE', 'PV SALT')"))
                     ' Entering a company name puts the first listed product on the line. Making
                     ' another CGrid row current and pressing Enter then replaces it with that
                     ' product.
                     Fill(screen.PGrid, 2, "Product", "PV MILLS")
                     Assert.Equal("PV RICE", screen.PGrid.Rows(2).Cells("Product").Value)
                     screen.CGrid.CurrentCell = screen.CGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Name").Value = "PV SALT").Cells("Name")
                     Desk.Key(screen.CGrid, Keys.Enter)
                     Assert.Equal("PV SALT", screen.PGrid.Rows(2).Cells("Product").Value)
                     ' A barcode typed in its column, then the line taken out again.
                     Fill(screen.PGrid, 3, "Barcode", "PV SALT")
                     ' The total is now 240 + 945 + 40 + 40 = 1265: tea, rice, and the two PV SALT
                     ' lines at 40 each. Deleting one PV SALT line leaves 1265 − 40 = 1225.
                     Assert.Equal({"PV SALT", "1265"}, {screen.PGrid.Rows(3).Cells("Product").Value, screen.NetAmountLBL.Text})
                     ' Delete_Row takes out the current line through the CMSDelete menu item; here
                     ' that is the barcode line just added.
                     Delete_Row(screen.PGrid, screen.CMSDelete)
                     Assert.Equal(1225.0, Val(screen.NetAmountLBL.Text))

                     ' The party is set just before saving, since a voucher without a party is not
                     ' saved.
                     Supplier(screen, "PV RETURN SUPPLIER")
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     Dim saved As DataTable = Lines(vno, "Product, BatchNo, Quantity, UnitQty, FreeProduct, Tax, TaxAmount, NetAmount", "PURCHASERETURN")
                     ' Only the first five columns are compared for the batch line. It saves the
                     ' tea product, the new batch's ID, quantity 6, UnitQty 6 and a null free
                     ' product.
                     Assert.Equal({CObj(tea), SingleInteger("Select ID From Master_BatchList Where BatchNo='PVG-NEW'"), 6D, 6D, DBNull.Value}, saved.Rows(0).ItemArray.Take(5))
                     ' The rice line saves no batch, quantity 1 with UnitQty 25, and the free
                     ' product and the tax as account and product IDs, with tax 45 and net 945.
                     Assert.Equal({CObj(rice), DBNull.Value, 1D, 25D, SingleInteger("Select ID From Master_Product Where Name='PV SALT'"), SingleInteger("Select ID From Master_Account Where Name='PV GST 5'"), 45D, 945D}, saved.Rows(1).ItemArray)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Saving_needs_a_party_lines_without_errors_and_with_the_cash_dialog_prints_once()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase = Open()
                     ' This product is inserted without a DefaultUnit, which is what gives its
                     ' line the "Error: Unit;" row error checked below.
                     Assert.True(Cmd_Execute("Insert Into Master_Product (Name, ShortName, PurchaseRate, Package) Values ('PV NO UNIT', 'PV NO UNIT', 10, '1')"))
                     Dim box As Integer = NewProduct("PV BOX")
                     ' A Package of 10 makes one package worth ten units; with PACKQTY on, the
                     ' saved line shows a unit purchase rate of 40 / 10 = 4.
                     Assert.True(Cmd_Execute("Update Master_Product Set Package='10' Where ID=" & box))
                     Dim vno As String = screen.TInvoice.Text
                     ' Three saves are tried before any valid line exists: with no party, then
                     ' with a party but no rows, then with the erroring line. Together they leave
                     ' exactly the two messages below, and none of them writes a header.
                     screen.BTNSave.PerformClick()
                     Supplier(screen, "PV CASH SUPPLIER")
                     screen.BTNSave.PerformClick()
                     Fill(screen.PGrid, 0, "Product", "PV NO UNIT")
                     Assert.Equal("Error: Unit;", screen.PGrid.Rows(0).ErrorText)
                     screen.BTNSave.PerformClick()
                     Assert.Equal({"No Rows Found", "Error In 1 Row."}, Desk.Messages)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Purchase_Header Where VNo='" & vno & "'"))
                     Fill(screen.PGrid, 0, "Product", "PV BOX")
                     Fill(screen.PGrid, 0, "Quantity", "2.5")
                     Desk.Messages.Clear()
                     ' With PURCHASECASHDIALOG on, the print button saves through the INVOICE_BILL
                     ' dialog, where 60 is paid in cash. PACKQTY is on for the same call only.
                     WithOption("PURCHASECASHDIALOG", "1",
                                Sub()
                                    WithOption("PACKQTY", "1",
                                               Sub()
                                                   Desk.Answer(Of INVOICE_BILL)(Sub(f)
                                                                                    f.TCash.Text = "60"
                                                                                    f.BTNOK.PerformClick()
                                                                                End Sub)
                                                   ' Printed runs the click and returns what was
                                                   ' printed; Text of it must carry the voucher number.
                                                   Assert.Contains("No: " & vno, Text(Printed(Sub() screen.BTNPrint.PerformClick())))
                                               End Sub)
                                End Sub)
                     Assert.Empty(Desk.Messages)
                     ' The header holds 2.5 × 40 = 100 as net and the 60 typed in the cash dialog
                     ' as CashReceipt.
                     Assert.Equal({CObj(100D), 60D}, Header(vno, "NetAmount, CashReceipt", "PURCHASE"))
                     ' The unit purchase rate of 4 is the rate of 40 divided by the package of 10.
                     ' No tax was picked, so the line carries the TAX 0% account.
                     Assert.Equal({CObj(2.5D), 40D, 4D, SingleInteger("Select ID From Master_Account Where Name='TAX 0%'")}, Lines(vno, "Quantity, PurchaseRate, UnitPurchaseRate, Tax", "PURCHASE").Rows(0).ItemArray)
                     ' After a save, the last-bill label starts with the amount of the bill just
                     ' saved.
                     Assert.StartsWith("Rs.100", screen.LastbilltimeLBL.Text)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Net_charges_are_added_to_the_voucher_and_saved_with_their_remarks()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase = Open()
                     NewProduct("PV JAM")
                     Supplier(screen, "PV CHARGES SUPPLIER")
                     Fill(screen.PGrid, 0, "Product", "PV JAM")
                     ' AnswerCharges fills the named fields of the net-charges dialog when
                     ' BTNNetcharges opens it.
                     AnswerCharges("Remarks5", "LORRY", "Remarks6", "FREIGHT")
                     screen.BTNNetcharges.PerformClick()
                     ' The 15 charge on top of the 40 line makes 55.
                     Assert.Equal(55.0, Val(screen.NetAmountLBL.Text))
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     Assert.Equal({CObj(15D), 55D}, Header(vno, "Netcharges, NetAmount", "PURCHASE"))
                     ' The charge is stored as one "Add" row, with the 15 as Debit, 0 as Credit
                     ' and both remarks kept.
                     Assert.Equal({CObj("Add"), 15D, 0D, "LORRY", "FREIGHT"}, Get_Datatable("Select Type, Debit, Credit, Remarks5, Remarks6 From Netcharges_Body Where VNo=@vno", "@vno", vno).Rows(0).ItemArray)
                     ' Saved again with a charge whose amount the database refuses (15/-), it says so and keeps the stored charge.
                     AnswerSearch(vno, Sub() screen.BTNSearch.PerformClick())
                     screen.BTNEdit.PerformClick()
                     ' "15/-" is text the database will not take as an amount, so storing the
                     ' charges fails on this save.
                     AnswerCharges("Amount", "15/-")
                     screen.BTNNetcharges.PerformClick()
                     screen.BTNSave.PerformClick()
                     Assert.Contains(vno & " net charges storing failed, please check the error", Desk.Messages)
                     ' Single() also proves that the failed save neither added a second charge row
                     ' nor removed the stored one.
                     Assert.Equal({CObj("Add"), 15D, 0D, "LORRY", "FREIGHT"}, Get_Datatable("Select Type, Debit, Credit, Remarks5, Remarks6 From Netcharges_Body Where VNo=@vno", "@vno", vno).Rows.Cast(Of DataRow).Single().ItemArray)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub An_estimate_is_asked_for_on_save_a_mismatch_is_told_and_found_by_the_invalid_purchase_search()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase = Open()
                     NewProduct("PV RAISIN")
                     Supplier(screen, "PV ESTIMATE SUPPLIER")
                     Fill(screen.PGrid, 0, "Product", "PV RAISIN")
                     Dim vno As String = screen.TInvoice.Text
                     ' With PURCHASE_EST_NETAMOUNT on, saving asks for an estimated net amount.
                     ' AnswerInput gives 30 against the real 40, so they do not match.
                     WithOption("PURCHASE_EST_NETAMOUNT", "1",
                                Sub()
                                    AnswerInput("30")
                                    screen.BTNSave.PerformClick()
                                End Sub)
                     Assert.Equal({"Estimated Netamount Not Matched,Please Check!"}, Desk.Messages)
                     ' The voucher is still saved despite the mismatch, with the estimate 30
                     ' stored next to the net 40.
                     Assert.Equal({CObj(30D), 40D}, Header(vno, "ESTIMATEVALUE, NetAmount", "PURCHASE"))
                     Dim listed As New List(Of String)
                     ' The invalid-purchase button opens a search listing the vouchers whose
                     ' estimate does not match. The handler records every number listed, then
                     ' searches for this voucher so that the screen loads it.
                     Desk.Answer(Of SEARCHDIALOG)(Sub(f)
                                                      listed.AddRange(f.SGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("VNo").Value)))
                                                      f.SEARCHTXT.Text = vno
                                                      Desk.Key(f.SEARCHTXT, Keys.Enter)
                                                  End Sub)
                     screen.BTN_SearchInvalidPurchase.PerformClick()
                     Assert.Contains(vno, listed)
                     ' The loaded voucher shows its stored estimate of 30.
                     Assert.Equal("30", screen.EstNetamountLBL.Text)
                     screen.BTNCancel.PerformClick()
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_sales_order_or_delivery_note_of_the_party_is_pulled_in_with_its_quantities()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase = Open()
                     Dim cumin As Integer = NewProduct("PV CUMIN", batch:=1)
                     Dim batch As Integer = NewBatch(cumin, "PVC-1", 30)
                     Dim party As Integer = Supplier(screen, "PV ORDER SUPPLIER")
                     For Each kind As String In {"SalesOrder", "DeliveryNote"}
                         Dim no As String = If(kind = "SalesOrder", "SO-77", "DN-77")
                         ' The kind is the table prefix, so the rows go into
                         ' SalesOrder_Header/_Body and DeliveryNote_Header/_Body.
                         Assert.True(Cmd_Execute("Insert Into " & kind & "_Header (VNo, Account, Salesman, Doctor, Patient, Pricelist, TowardsVNo, Date) Values (@vno, @party, 0, 0, 0, '', '', '01/10/2024')", "@vno", no, "@party", party))
                         Assert.True(Cmd_Execute("Insert Into " & kind & "_Body (VNo, Product, BatchNo, Unit, Quantity, PurchaseRate, Inclrate) Values (@vno, @product, @batch, (Select DefaultUnit From Master_Product Where ID=@product), 2.5, 30, 0)", "@vno", no, "@product", cumin, "@batch", batch))
                         ' AnswerSearch registers the voucher number for the search dialog that
                         ' the order or delivery button opens.
                         AnswerSearch(no)
                         If kind = "SalesOrder" Then screen.BTNOrder.PerformClick() Else screen.BTNDelivery.PerformClick()
                         Assert.Equal({"PV CUMIN", "PVC-1", "2.5", no}, {screen.PGrid.Rows(0).Cells("Product").Value, screen.PGrid.Rows(0).Cells("BatchNO").Value, CStr(Cell(screen.PGrid, 0, "Quantity")), screen.PGrid.Rows(0).Cells("OrderDeliveryVNo").Value})
                     Next
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     ' The saved line keeps the last pulled delivery number, stored in lower case
                     ' as "dn-77", with its quantity of 2.5.
                     Assert.Equal({CObj("dn-77"), 2.5D}, Lines(vno, "DeliveryNo, Quantity", "PURCHASE").Rows(0).ItemArray)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_saved_voucher_loads_for_viewing_is_edited_reprinted_and_deleted_with_an_admin_password()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase = Open()
                     NewProduct("PV SOAP")
                     Supplier(screen, "PV SOAP SUPPLIER")
                     Fill(screen.PGrid, 0, "Product", "PV SOAP")
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     AnswerSearch(vno, Sub() screen.BTNSearch.PerformClick())
                     ' A loaded voucher is view-only: Save is hidden, Edit is shown, and the grid
                     ' stays read-only until Edit is pressed.
                     Assert.Equal({"PV SOAP", "PV SOAP SUPPLIER", vno}, {screen.PGrid.Rows(0).Cells("Product").Value, screen.TAccount.Text, screen.TInvoice.Text})
                     Assert.Equal({False, True, True}, {screen.BTNSave.Visible, screen.BTNEdit.Visible, screen.PGrid.ReadOnly})
                     screen.BTNEdit.PerformClick()
                     Assert.False(screen.PGrid.ReadOnly)
                     Fill(screen.PGrid, 0, "Quantity", "3")
                     screen.BTNSave.PerformClick()
                     ' The header net is now 3 × 40 = 120, and the update still leaves a single
                     ' body row.
                     Assert.Equal({CObj(120D), 3D}, {Header(vno, "NetAmount", "PURCHASE")(0), Lines(vno, "Quantity", "PURCHASE").Rows.Cast(Of DataRow).Single()(0)})
                     ' Saved again with a line the database refuses, it fails and keeps its header and line.
                     AnswerSearch(vno, Sub() screen.BTNSearch.PerformClick())
                     screen.BTNEdit.PerformClick()
                     Fill(screen.PGrid, 0, "Quantity", "5")
                     ' Refusing runs the save while Purchase_Body refuses the line written from
                     ' the Package cell. The save fails with its message, and the stored 120 and
                     ' quantity 3 are unchanged.
                     Refusing("Purchase_Body", screen.PGrid.Rows(0).Cells("Package"), Sub() screen.BTNSave.PerformClick())
                     Assert.Equal({vno & " failed, please check the error"}, Desk.Messages)
                     Assert.Equal({CObj(120D), 3D}, {Header(vno, "NetAmount", "PURCHASE")(0), Lines(vno, "Quantity", "PURCHASE").Rows.Cast(Of DataRow).Single()(0)})
                     ' Cancel leaves edit mode so the next search starts from a clear screen.
                     screen.BTNCancel.PerformClick()
                     Desk.Messages.Clear()

                     ' Ctrl+H opens the same voucher search as the Search button.
                     AnswerSearch(vno, Sub() Desk.CtrlKey(screen, Keys.H))
                     Assert.Contains("No: " & vno, Text(Printed(Sub() screen.BTNReprint.PerformClick())))
                     ' The wrong password is refused first, and the voucher is searched again
                     ' before the second try. With ADMIN the delete is confirmed and carried out.
                     For Each password As String In {"WRONG", "ADMIN"}
                         AnswerPassword(password, True)
                         screen.BTNDELETE.PerformClick()
                         If password = "WRONG" Then AnswerSearch(vno, Sub() screen.BTNSearch.PerformClick())
                     Next
                     ' The messages come in this order: the refusal, the confirmation question,
                     ' then the success message.
                     Assert.Equal({"Wrong Password! Can't Delete It", "Confirm To Delete This " & vno & " Voucher?", "Deleted Successfully"}, Desk.Messages)
                     ' Both counts are summed, so a zero means both the header and every line are
                     ' gone.
                     Assert.Equal(0, SingleInteger("Select Count(*) From Purchase_Header Where VNo='" & vno & "'") + SingleInteger("Select Count(*) From Purchase_Body Where VNo='" & vno & "'"))
                     ' After the delete the grid is back to its single new row.
                     Assert.Equal(1, screen.PGrid.RowCount)
                     ' A number typed with a quote saves and loads back.
                     WithOption("PURCHASE_MANUAL_VNO", "1",
                                Sub()
                                    screen.BTNNew.PerformClick()
                                    ' A number containing a quote must save and load back
                                    ' unchanged.
                                    screen.TInvoice.Text = "O'1"
                                    Pick(screen.TAccount, "PV SOAP SUPPLIER")
                                    Fill(screen.PGrid, 0, "Product", "PV SOAP")
                                    screen.BTNSave.PerformClick()
                                    Assert.Equal(40D, CDec(Header("O'1", "NetAmount", "PURCHASE")(0)))
                                    AnswerSearch("O'1", Sub() screen.BTNSearch.PerformClick())
                                    Assert.Equal({"O'1", "PV SOAP", "PV SOAP SUPPLIER"}, {screen.TInvoice.Text, screen.PGrid.Rows(0).Cells("Product").Value, screen.TAccount.Text})
                                    screen.BTNCancel.PerformClick()
                                End Sub)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_saved_purchase_raises_the_stock_the_next_bill_shows_a_sale_lowers_it_and_its_deletion_gives_it_back()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase = Open()
                     NewProduct("PV NUT")
                     Supplier(screen, "PV NUT SUPPLIER")
                     Fill(screen.PGrid, 0, "Product", "PV NUT")
                     Fill(screen.PGrid, 0, "Quantity", "10")
                     screen.BTNSave.PerformClick()
                     screen.Close()
                     ' The agency sales bill shows the product's stock in BALANCEQTY: 17 once this
                     ' purchase of 10 is saved.
                     Dim bill As MASTER_SALES_AGENCY = Screens.Open(Of MASTER_SALES_AGENCY)(Main.AgencyMenu)
                     Fill(bill.PGrid, 0, "Product", "PV NUT")
                     Assert.Equal(17D, Cell(bill.PGrid, 0, "BALANCEQTY"))
                     Fill(bill.PGrid, 0, "Quantity", "4")
                     Dim vno As String = Part(bill, "TInvoice").Text
                     ' Home saves the sale of 4, which the next line bears out with a BALANCEQTY
                     ' of 17 − 4 = 13.
                     Desk.Key(bill, Keys.Home)
                     Fill(bill.PGrid, 0, "Product", "PV NUT")
                     Assert.Equal(13D, Cell(bill.PGrid, 0, "BALANCEQTY"))
                     Desk.CtrlKey(bill, Keys.L)
                     AnswerSearch(vno, Sub() Desk.Click(Part(bill, "BTNSearch")))
                     AnswerPassword("ADMIN", True)
                     ' Ctrl+D deletes the loaded sale with the ADMIN password, and the 4 units
                     ' return to stock, giving 17 again.
                     Desk.CtrlKey(bill, Keys.D)
                     Fill(bill.PGrid, 0, "Product", "PV NUT")
                     Assert.Equal(17D, Cell(bill.PGrid, 0, "BALANCEQTY"))
                     Done(bill, Keys.L)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_template_saves_the_grid_and_header_layout_which_the_screen_then_opens_with()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase = Open(Main.PurchaseReturnVoucherMenu)
                     ' Saving the template writes one GridAdjustment row per grid column and 13
                     ' HeaderAdjustment rows, all under the name PURCHASERETURN.
                     screen.BTNSaveTemplate.PerformClick()
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     Assert.Equal(screen.PGrid.ColumnCount, SingleInteger("Select Count(*) From GridAdjustment Where GridName='PURCHASERETURN'"))
                     Assert.Equal(13, SingleInteger("Select Count(*) From HeaderAdjustment Where HeaderName='PURCHASERETURN'"))
                     screen.Close()
                     Try
                         ' The stored header rows are edited and the screen reopened, to show that
                         ' it reads them on opening. The account label becomes SUPPLIER and the
                         ' doctor panel is hidden, while the patient panel stays visible.
                         Assert.True(Cmd_Execute("Update HeaderAdjustment Set LabelName='SUPPLIER' Where HeaderName='PURCHASERETURN' And Field='TAccount'"))
                         Assert.True(Cmd_Execute("Update HeaderAdjustment Set Visiblity='False' Where HeaderName='PURCHASERETURN' And Field='TDoctor'"))
                         screen = Open(Main.PurchaseReturnVoucherMenu)
                         Assert.Equal({"SUPPLIER", "False", "True"}, {screen.LAccount.Text, screen.PDoctor.Visible.ToString, screen.PPatient.Visible.ToString})
                         screen.Close()
                     Finally
                         ' Finally removes the header rows again so that later screens open with
                         ' the default header.
                         Cmd_Execute("Delete From HeaderAdjustment Where HeaderName='PURCHASERETURN'")
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_local_user_and_company_are_picked_with_Ctrl_U_and_Ctrl_K_and_saved_with_the_voucher()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase = Open()
                     Assert.True(Cmd_Execute("Insert Into Master_User (Name, Password, UserType) Values ('PV CLERK', 'PV', 'USER')"))
                     Assert.True(Cmd_Execute("Insert Into Master_Company (Name) Values ('PV STORES')"))
                     ' Ctrl+U picks a local user and Ctrl+K a local company through Logon_Search.
                     ' Each pass registers its answer before pressing its key.
                     For Each picked As KeyValuePair(Of Keys, String) In {New KeyValuePair(Of Keys, String)(Keys.U, "PV CLERK"), New KeyValuePair(Of Keys, String)(Keys.K, "PV STORES")}
                         Desk.Answer(Of Logon_Search)(Sub(f)
                                                          f.SEARCHTXT.Text = picked.Value
                                                          f.BTNOK.PerformClick()
                                                      End Sub)
                         Desk.CtrlKey(screen, picked.Key)
                     Next
                     Assert.Equal({"PV CLERK", "PV STORES"}, {screen.BTN_Local_UserID.Text, screen.BTN_Local_CompanyID.Text})
                     NewProduct("PV CANDLE")
                     Supplier(screen, "PV CANDLE SUPPLIER")
                     Fill(screen.PGrid, 0, "Product", "PV CANDLE")
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     ' The user and company are saved as their IDs in the Username and Company
                     ' columns.
                     Assert.Equal({CObj(SingleInteger("Select ID From Master_User Where Name='PV CLERK'")), SingleInteger("Select ID From Master_Company Where Name='PV STORES'")}, Header(vno, "Username, Company", "PURCHASE"))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_temp_settings_show_the_benefit_column_and_the_row_menu_edits_the_product_or_batch_and_prints_labels()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase = Open()
                     ' Benefit_Shown turns on the BENEFIT column through the temporary settings
                     ' button.
                     Benefit_Shown(screen.BTN_TEMP_SETTINGS, screen.BENEFIT)
                     Assert.True(Cmd_Execute("Insert Into Master_Benefit (Name) Values ('PV ORGANIC')"))
                     NewBatch(NewProduct("PV LEAF", batch:=1), "PVL-1", 30)
                     ' PV LEAF is a batch product, so entering it opens the batch dialog, and OK
                     ' takes the offered batch PVL-1.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f) f.BTNOK.PerformClick())
                     Fill(screen.PGrid, 0, "Product", "PV LEAF")
                     ' Typing part of a benefit name fills in the whole name, PV ORGANIC.
                     Fill(screen.PGrid, 0, "BENEFIT", "organic")
                     Assert.Equal({"PV ORGANIC", "PVL-1"}, {screen.PGrid.Rows(0).Cells("BENEFIT").Value, screen.PGrid.Rows(0).Cells("BatchNO").Value})
                     Dim edited As String = ""
                     ' The first editor answer records the product name it shows and cancels. The
                     ' second answer sets purchase rate 35 and saves, which the batch row then
                     ' holds.
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                       edited = f.PFields.Controls("TName").Text
                                                       f.BTNCancel.PerformClick()
                                                   End Sub)
                     screen.EditProduct.PerformClick()
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                       f.PFields.Controls("TPurchaseRate").Text = "35"
                                                       f.BTNSave.PerformClick()
                                                   End Sub)
                     screen.EditBatch.PerformClick()
                     Assert.Equal({CObj("PV LEAF"), 35D}, {edited, SingleDecimal("Select PurchaseRate From Master_BatchList Where BatchNo='PVL-1'")})
                     Dim labels As Integer = 0
                     ' The barcode print dialog's grid is counted, one row for the single line,
                     ' and the dialog is cancelled so that nothing prints.
                     Desk.Answer(Of BARCODE_PRINT)(Sub(f)
                                                       labels = f.LGrid.Rows.Count
                                                       f.DialogResult = DialogResult.Cancel
                                                   End Sub)
                     screen.BTNBarcodePrint.PerformClick()
                     Assert.Equal(1, labels)
                     screen.BTNCancel.PerformClick()
                     screen.Close()
                 End Sub)
    End Sub

End Class

Imports System.Windows.Forms
Imports cynetra

''' <summary>MASTER_SALES_SMARTAGENT, the smart-agent sales bill, opened from MAINFORM's Sales menu as a user opens it.</summary>
Public Class SalesSmartagentTests

    ''' <summary>
    ''' The returns flag chooses the sales-return menu entry instead of the sales one.
    ''' </summary>
    Private Shared Function Open(Optional ByVal returns As Boolean = False) As MASTER_SALES_SMARTAGENT
        Return Screens.Open(Of MASTER_SALES_SMARTAGENT)(If(returns, Main.SmartagentReturnMenu, Main.SmartagentMenu))
    End Function

    ''' <summary>A product sold in NOS at rate (PRICE1: rate1), with its barcode, batch flag, tax and group.</summary>
    Private Shared Function NewProduct(ByVal name As String, ByVal rate As Decimal, Optional ByVal barcode As String = "", Optional ByVal batch As Integer = 0, Optional ByVal tax As String = "TAX 0%", Optional ByVal rate1 As Decimal = 0, Optional ByVal group As String = "") As Integer
        ' The tax account is looked up by name, so it must exist before the product is made (as
        ' the tests do for SMA GST 5). Passing the group's name fills Parent so that the group
        ' filter can find the product.
        Assert.True(Cmd_Execute("Insert Into Master_Product (Name, ShortName, Barcode, Batch, Tax, InclRate, Weightscale, Quantity, Company, Parent, IsGroup) Values (@name, @name, @barcode, @batch, (Select ID From Master_Account Where Name=@tax), 0, 0, 50, 1, @group, 'False')", "@name", name, "@barcode", barcode, "@batch", batch, "@tax", tax, "@group", group))
        ' The ID is read back by name. Each test therefore uses product names that no other
        ' product shares.
        Dim id As Integer = SingleInteger("Select ID From Master_Product Where Name='" & name & "'")
        ' One BASE price row per product, with 1 of unit 1 at the rate. SalesRate1 holds the
        ' PRICE1 rate, purchase is 80% of the rate and MRP equals the rate: a rate of 12 gives a
        ' purchase price of 9.6.
        Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, Type, SalesRate, SalesRate1, PurchaseRate, MRPRate) Values (@id, 1, 1, 'BASE', @rate, @rate1, @rate * 0.8, @rate)", "@id", id, "@rate", rate, "@rate1", rate1))
        ' The product's default unit is the lowest price-row ID it has. That is the BASE row just
        ' inserted, so BOX rows added later do not change it.
        Assert.True(Cmd_Execute("Update Master_Product Set DefaultUnit = (Select Min(ID) From Master_Pricelist Where ProductName = @id) Where ID = @id", "@id", id))
        Return id
    End Function

    Private Shared Function NewBatch(ByVal product As Integer, ByVal number As String, ByVal rate As Decimal) As Integer
        ' Each batch holds 10 pieces, with purchase at 80% of its rate and MRP at its rate.
        Assert.True(Cmd_Execute("Insert Into Master_BatchList (Product, BatchNo, SalesRate, PurchaseRate, MRP, Quantity) Values (@p, @n, @rate, @rate * 0.8, @rate, 10)", "@p", product, "@n", number, "@rate", rate))
        ' Takes the highest ID with that batch number, which is the row just inserted.
        Return SingleInteger("Select Max(ID) From Master_BatchList Where BatchNo='" & number & "'")
    End Function

    <Fact>
    Public Sub A_bill_opens_numbered_in_its_series_and_new_clears_it()
        Desk.Run(Sub()
                     ' The return screen opens from its own menu entry, numbered in the SAR-
                     ' series.
                     Dim returns = Open(True)
                     Assert.StartsWith("SAR-", Part(returns, "TInvoice").Text)
                     Done(returns)
                     Dim screen = Open()
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Assert.StartsWith("SA-", vno)
                     Assert.Equal("CASH", Part(screen, "TAccount").Text)
                     Assert.Equal(Format(Now, "dddd, dd,MMMM,yyyy"), Part(screen, "TDate").Text)
                     NewProduct("SA TEAPOT", 45, "SA-111")
                     Type(screen.PGrid, 0, "Barcode", "SA-111")
                     Assert.Equal("SA TEAPOT", screen.PGrid.Rows(0).Cells("Product").Value)
                     Assert.Equal("45", Part(screen, "LInvoicevalue").Text)
                     ' Ctrl+N leaves one empty row and keeps the same number, because the bill was
                     ' never saved.
                     Desk.CtrlKey(screen, Keys.N)
                     Assert.Equal(1, screen.PGrid.RowCount)
                     Assert.Equal(vno, Part(screen, "TInvoice").Text)
                     ' Saving an empty bill is refused with "No Rows Found".
                     Desk.CtrlKey(screen, Keys.S)
                     Assert.Equal({"No Rows Found"}, Desk.Messages)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Items_come_by_barcode_typed_name_or_group_and_a_batch_product_takes_its_picked_batch()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("SA GREEN TEA", 20, "SA-201", group:="SA DRINKS")
                     NewProduct("SA WHITE TEA", 30, "SA-202")
                     Assert.True(Cmd_Execute("Insert Into Master_Product (Name, ShortName, IsGroup) Values ('SA DRINKS', 'SADR', 'True')"))
                     ' The lens has a rate of 0 and is batch-managed, so its price comes from the
                     ' batch picked.
                     Dim lens = NewProduct("SA LENS", 0, "SA-203", 1)
                     NewBatch(lens, "L-1", 100)
                     Dim second = NewBatch(lens, "L-2", 120)
                     ' A lowercase part of the name finds SA WHITE TEA.
                     Type(screen.PGrid, 0, "Product", "white tea")
                     Assert.Equal("SA WHITE TEA", screen.PGrid.Rows(0).Cells("Product").Value)
                     ' The group cell limits the "tea" lookup to products under SA DRINKS, which
                     ' leaves SA GREEN TEA.
                     Type(screen.PGrid, 1, "Groupname", "SA DRINKS")
                     Type(screen.PGrid, 1, "Product", "tea")
                     Assert.Equal("SA GREEN TEA", screen.PGrid.Rows(1).Cells("Product").Value)
                     ' Queued before the batch product is entered on row 2. It picks the second
                     ' batch listed, index 1.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      f.DGV.ClearSelection()
                                                      f.DGV.Rows(1).Selected = True
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Type(screen.PGrid, 2, "Barcode", "SA-203")
                     Assert.Equal({"SA LENS", "L-2"}, {screen.PGrid.Rows(2).Cells("Product").Value, screen.PGrid.Rows(2).Cells("BatchNO").Value})
                     Assert.Equal(second, CInt(screen.PGrid.Rows(2).Cells("BatchNO").Tag))
                     ' 30 (white tea) + 20 (green tea) + 120 (batch L-2's rate) = 170.
                     Assert.Equal("170", Part(screen, "LInvoicevalue").Text)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_lines_unit_tax_salesman_and_free_product_come_from_the_lookup()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim glass = NewProduct("SA GLASS", 10)
                     NewProduct("SA COASTER", 2)
                     Assert.True(Cmd_Execute("Insert Into Master_Unit (Name) Values ('BOXSA')"))
                     ' A box of 12 is priced at 110, purchase 90 and MRP 120.
                     Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, Type, SalesRate, PurchaseRate, MRPRate) Values (@id, (Select ID From Master_Unit Where Name='BOXSA'), 12, 'BOX', 110, 90, 120)", "@id", glass))
                     NewAccount("SMA VAT 5", 50)
                     Dim salesman = NewAccount("SMA RAMU", 6)
                     Type(screen.PGrid, 0, "Product", "SA GLASS")
                     Type(screen.PGrid, 0, "Unit", "BOXSA")
                     ' Choosing BOXSA fills the rate 110 and the unit quantity 12 from that price
                     ' row.
                     Assert.Equal({110.0, 12.0}, {Val(screen.PGrid.Rows(0).Cells("SalesRate").Value), Val(screen.PGrid.Rows(0).Cells("UnitQty").Value)})
                     ' Picked in the lookup list with Enter.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("Unit")
                     ' CGrid is the lookup list. The NOS row is made current before Enter picks
                     ' it.
                     screen.CGrid.CurrentCell = screen.CGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = "NOS").Cells(1)
                     Desk.Key(screen.CGrid, Keys.Enter)
                     ' Going back to NOS restores the base rate of 10.
                     Assert.Equal({"NOS", "10"}, {screen.PGrid.Rows(0).Cells("Unit").Value, CStr(Val(screen.PGrid.Rows(0).Cells("SalesRate").Value))})
                     Type(screen.PGrid, 0, "TAX", "SMA VAT")
                     ' 0.5 is 5% of the 10 line.
                     Assert.Equal(0.5, Val(screen.PGrid.Rows(0).Cells("TAXAmount").Value))
                     Type(screen.PGrid, 0, "Salesman", "SMA RAMU")
                     Type(screen.PGrid, 0, "FreeProduct", "SA COASTER")
                     Type(screen.PGrid, 0, "FreeProductQty", "1")
                     ' The 10 line plus 0.5 tax gives an invoice amount of 10.5.
                     Assert.Equal("10.5", Part(screen, "LInvoiceamount").Text)
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Desk.CtrlKey(screen, Keys.S)
                     ' The saved line is read back to check that the lookups' IDs and the free
                     ' quantity are stored, not only shown.
                     Dim line As DataRow = Get_Datatable("Select * From Sales_Body Where VNo=@v", "@v", vno).Rows(0)
                     Assert.Equal({salesman, SingleInteger("Select ID From Master_Product Where Name='SA COASTER'"), SingleInteger("Select ID From Master_Account Where Name='SMA VAT 5'")}, {CInt(line("Salesman")), CInt(line("FreeProduct")), CInt(line("Tax"))})
                     Assert.Equal(1D, CDec(line("FreeProductQty")))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_weighed_line_is_charged_by_weight_and_scale_and_an_inclusive_rate_holds_its_tax()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim rice = NewProduct("SA RICE", 10, "SA-301")
                     ' Weightscale=1 turns the rice into a line charged by weight and scale.
                     Assert.True(Cmd_Execute("Update Master_Product Set Weightscale=1 Where ID=@id", "@id", rice))
                     NewAccount("SMA GST 5", 50)
                     Dim kettle = NewProduct("SA KETTLE", 100, "SA-302", tax:="SMA GST 5")
                     Assert.True(Cmd_Execute("Update Master_Product Set InclRate=1 Where ID=@id", "@id", kettle))
                     Type(screen.PGrid, 0, "Barcode", "SA-301")
                     Type(screen.PGrid, 0, "Weightscale", "1.5")
                     Type(screen.PGrid, 0, "Weight", "2")
                     ' 1.5 (scale) × 2 (weight) × 10 (rate) = 30.
                     Assert.Equal(30.0, Val(screen.PGrid.Rows(0).Cells("NetAmount").Value))
                     Type(screen.PGrid, 1, "Barcode", "SA-302")
                     ' 100 with its 5% tax in it, rounded.
                     Assert.Equal({"4.76", "95.24"}, {Part(screen, "LTax").Text, CStr(screen.PGrid.Rows(1).Cells("SalesRate").Value)})
                     ' 30 for the rice plus the kettle's 100 (95.24 + 4.76) gives 130.
                     Assert.Equal("130", Part(screen, "LInvoicevalue").Text)
                     ' An inclusive product without a price keeps the typed rate as it is recalculated.
                     Dim jug = NewProduct("SA JUG", 0, "SA-303", tax:="SMA GST 5")
                     Assert.True(Cmd_Execute("Update Master_Product Set InclRate=1 Where ID=@id", "@id", jug))
                     Type(screen.PGrid, 2, "Barcode", "SA-303")
                     ' The jug has no price, so the rate typed as 105 includes its 5% tax.
                     Type(screen.PGrid, 2, "SalesRate", "105")
                     Type(screen.PGrid, 2, "Quantity", "2")
                     ' The net is 2 × 105 = 210, while the rate shown becomes 105 ÷ 1.05 = 100.
                     Assert.Equal({210.0, 100.0}, {Val(screen.PGrid.Rows(2).Cells("NetAmount").Value), Val(screen.PGrid.Rows(2).Cells("SalesRate").Value)})
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_row_menu_deletes_a_row_edits_its_product_or_batch_and_prints_labels_and_the_delete_key_asks_first()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("SA CUP", 12, "SA-401")
                     NewBatch(NewProduct("SA PEN", 0, "SA-402", 1), "P-9", 8)
                     Type(screen.PGrid, 0, "Barcode", "SA-401")
                     Type(screen.PGrid, 1, "Barcode", "SA-402")
                     ' A No is queued for the confirmation, so the delete that follows is
                     ' cancelled.
                     Desk.Reply(DialogResult.No)
                     Dim asked As New DataGridViewRowCancelEventArgs(screen.PGrid.Rows(0))
                     ' The user's row delete is raised directly on the grid. The answer No sets
                     ' Cancel and leaves both rows in place.
                     Desk.Raise(screen.PGrid, "OnUserDeletingRow", asked)
                     Assert.True(asked.Cancel)
                     Assert.Equal({"Confirm To Delete This Row?"}, Desk.Messages)
                     ' With the pen's row current, the editors open on its product and batch.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(1).Cells("Product")
                     Assert.Equal({"PRODUCT:SA PEN", "BATCH:P-9"}, Edited(screen.EditProduct, screen.EditBatch))
                     ' The label job covers every line in grid order: the cup and the pen, one
                     ' each.
                     Assert.Equal("SALES_SMARTAGENT:SA CUPx1,SA PENx1", Labels(Sub() screen.BTNBarcodePrint.PerformClick()))
                     ' The cup's row is made current, so Edit Product opens on the cup.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("Product")
                     ' Edit Product on a product priced in its price list: a changed short name keeps its rates.
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                       f.PFields.Controls("TShortName").Text = "SA MUG"
                                                       f.BTNSave.PerformClick()
                                                   End Sub)
                     screen.EditProduct.PerformClick()
                     ' The price row is reached through DefaultUnit, the BASE row NewProduct set.
                     Dim cup As DataRow = Get_Datatable("Select P.ShortName, L.SalesRate, L.PurchaseRate, L.MRPRate From Master_Product P Join Master_Pricelist L On L.ID = P.DefaultUnit Where P.Name = 'SA CUP'").Rows(0)
                     Assert.Equal("SA MUG", cup("ShortName"))
                     ' 12, 12 × 0.8 = 9.6 and 12 are NewProduct's rates, unchanged after saving
                     ' the short name.
                     Assert.Equal({12.0, 9.6, 12.0}, {Val(cup("SalesRate") & ""), Val(cup("PurchaseRate") & ""), Val(cup("MRPRate") & "")})
                     ' The menu delete removes the current row, the cup's, leaving the pen and an
                     ' empty row.
                     screen.CMSDelete.PerformClick()
                     Assert.Equal(2, screen.PGrid.RowCount)
                     ' Only the pen's batch rate of 8 remains.
                     Assert.Equal("8", Part(screen, "LInvoicevalue").Text)
                     Desk.CtrlKey(screen, Keys.N)
                     Type(screen.PGrid, 0, "Barcode", "SA-401")
                     ' A new bill started with Ctrl+N prices the cup at 12 again.
                     Assert.Equal("12", Part(screen, "LInvoicevalue").Text)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F6_the_price_list_F5_the_additional_percent_and_F9_or_label4_the_invoice_discount_price_the_bill()
        Desk.Run(Sub()
                     LogIn()
                     Main.GENERAL_OPTIONS_1("SUPERDISCOUNT") = "10"
                     Try
                         Dim screen = Open()
                         NewProduct("SA LAMP", 100, "SA-501", rate1:=90)
                         ' F6 switches the bill to the PRICE1 price list.
                         Desk.Key(screen, Keys.F6)
                         Assert.Equal("PRICE1", Part(screen, "TPricelist").Text)
                         ' F5 takes an additional percent of 10, which applies to the lines
                         ' entered after it.
                         AnswerInput("10")
                         Desk.Key(screen, Keys.F5)
                         Assert.Equal("10", Part(screen, "LAdditional").Text)
                         Type(screen.PGrid, 0, "Barcode", "SA-501")
                         ' PRICE1's rate of 90 plus 10% gives 99.
                         Assert.Equal(99.0, Val(screen.PGrid.Rows(0).Cells("SalesRate").Value))
                         AnswerInput("5%")
                         Desk.Key(screen, Keys.F9)
                         ' 5% of 99 is 4.95, and 99 − 4.95 = 94.05 shows as "94".
                         Assert.Equal({"4.95", "94"}, {Part(screen, "LDiscount_II").Text, Part(screen, "LInvoicevalue").Text})
                         AnswerInput("9.9")
                         Desk.Click(screen.Label4)
                         ' An amount of 9.9 replaces the percent: 99 − 9.9 = 89.1 shows as "89".
                         Assert.Equal("89", Part(screen, "LInvoicevalue").Text)
                         ' More than SUPERDISCOUNT is refused.
                         AnswerInput("20%")
                         Desk.Key(screen, Keys.F9)
                         Assert.Equal("89", Part(screen, "LInvoicevalue").Text)
                         ' A new bill has the customer's price list and no additional % or discount.
                         Desk.CtrlKey(screen, Keys.N)
                         Type(screen.PGrid, 0, "Barcode", "SA-501")
                         ' The new bill is back on STANDARD at the base rate of 100, with no 10%
                         ' added.
                         Assert.Equal({"STANDARD", "100"}, {Part(screen, "TPricelist").Text, Part(screen, "LInvoicevalue").Text})
                         Done(screen)
                     Finally
                         ' Resets the ceiling even if an assert failed, so later tests are not
                         ' affected.
                         Main.GENERAL_OPTIONS_1("SUPERDISCOUNT") = "0"
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_header_keys_set_date_customer_salesman_message_and_points_customer_and_end_saves_and_prints()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim customer = NewAccount("SMA GOPAL", 3)
                     Dim salesman = NewAccount("SMA-SM1", 6)
                     NewProduct("SA DESK", 100, "SA-601")
                     ' An unpaid old bill of 250 gives the customer the balance checked after F7.
                     Assert.True(Cmd_Execute("Insert Into Sales_Header (VNo, Account, InvoiceValue, CashReceipt) Values ('SMA-OLD-1', @a, 250, 0)", "@a", customer))
                     ' The date is queued for the picker before F2 opens it.
                     PickDate(New Date(2025, 3, 4))
                     Desk.Key(screen, Keys.F2)
                     Assert.Equal(Format(New Date(2025, 3, 4), "dddd, dd,MMMM,yyyy"), Part(screen, "TDate").Text)
                     AnswerSearch("SMA GOPAL")
                     Desk.Key(screen, Keys.F7)
                     ' The customer has no PRICELIST set, so the bill stays on STANDARD.
                     Assert.Equal({"SMA GOPAL", "250.00", "STANDARD"}, {Part(screen, "TAccount").Text, Part(screen, "LBalance").Text, Part(screen, "TPricelist").Text})
                     ' F11 picks the salesman, F1 takes the message and F4 the points customer.
                     ' Each answer is queued before its key.
                     AnswerSearch("SMA-SM1")
                     Desk.Key(screen, Keys.F11)
                     AnswerInput("THANK YOU")
                     Desk.Key(screen, Keys.F1)
                     AnswerSearch("SMA GOPAL")
                     Desk.Key(screen, Keys.F4)
                     Type(screen.PGrid, 0, "Barcode", "SA-601")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     ' End saves the bill and prints it. The print carries the bill's number.
                     Assert.Contains("No: " & vno, Text(Printed(Sub() Desk.Key(screen, Keys.End))))
                     Dim bill As DataRow = HeaderRow(vno)
                     Assert.Equal({customer, salesman, customer}, {CInt(bill("Account")), CInt(bill("Salesman")), CInt(bill("PointsCustomer"))})
                     Assert.Equal("THANK YOU", bill("Message"))
                     ' The bill is stored at 100 with no cash receipt, and with the date from F2,
                     ' not today's.
                     Assert.Equal({100D, 0D}, {CDec(bill("InvoiceValue")), CDec(bill("CashReceipt"))})
                     Assert.Equal(New Date(2025, 3, 4), CDate(bill("Date")))
                     ' After End the screen is back to a single empty row.
                     Assert.Equal(1, screen.PGrid.RowCount)
                     ' F12 prints a bill carrying the saved number even though the screen has been
                     ' cleared.
                     Assert.Contains("No: " & vno, Text(Printed(Sub() Desk.Key(screen, Keys.F12))))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_saved_bill_is_found_loaded_with_its_barcodes_updated_reprinted_and_deleted()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("SA BAT", 500, "SA-701")
                     AnswerInput("5")
                     Desk.Key(screen, Keys.F5)
                     Type(screen.PGrid, 0, "Barcode", "SA-701")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Desk.CtrlKey(screen, Keys.S)
                     Assert.Equal(525D, CDec(HeaderRow(vno)("InvoiceValue")))
                     AnswerSearch(vno)
                     ' Ctrl+H loads the searched bill, including its barcode and its additional
                     ' percent.
                     Desk.CtrlKey(screen, Keys.H)
                     Assert.Equal(vno, Part(screen, "TInvoice").Text)
                     Assert.Equal({"SA BAT", "SA-701", "5"}, {screen.PGrid.Rows(0).Cells("Product").Value, screen.PGrid.Rows(0).Cells("Barcode").Value, Part(screen, "LAdditional").Text})
                     ' A reprint with Ctrl+R is marked "(DUPLICATE)".
                     Assert.Contains("(DUPLICATE)", Text(Printed(Sub() Desk.CtrlKey(screen, Keys.R))))
                     Type(screen.PGrid, 0, "Quantity", "2")
                     Desk.CtrlKey(screen, Keys.S)
                     ' At quantity 2 the bill is 2 × 525 = 1050, and it still has one body row.
                     ' Saving a loaded bill replaces its lines instead of adding to them.
                     Assert.Equal(1050D, CDec(HeaderRow(vno)("InvoiceValue")))
                     Assert.Equal(1, SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     ' A wrong password refuses the delete; the admin's, once confirmed, deletes the bill.
                     For Each password As String In {"WRONG", "ADMIN"}
                         ' Before each attempt the bill is picked through the search button, and
                         ' the password answer is queued ahead of Ctrl+D.
                         AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                         AnswerPassword(password, True)
                         Desk.CtrlKey(screen, Keys.D)
                     Next
                     ' The messages arrive in order: the refusal on the wrong password, then the
                     ' confirmation and the success for the admin.
                     Assert.Equal({"Wrong Password! Can't Delete It", "Confirm To Delete This " & vno & " Voucher?", "Deleted Successfully"}, Desk.Messages)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     Assert.Equal(1, screen.PGrid.RowCount)
                     ' A bill numbered in a series whose prefix has a quote, with a quote in a line's remarks,
                     ' saves, loads back and saves again.
                     screen.TInvoice.Tag = "O'"
                     Desk.CtrlKey(screen, Keys.N)
                     Type(screen.PGrid, 0, "Barcode", "SA-701")
                     screen.PGrid.Rows(0).Cells("Remarks2").Value = "it's"
                     vno = Part(screen, "TInvoice").Text
                     Assert.Equal("O'-1", vno)
                     Desk.CtrlKey(screen, Keys.S)
                     ' Ctrl+N cleared the additional percent, so the bill is the plain 500.
                     Assert.Equal(500D, CDec(HeaderRow(vno)("InvoiceValue")))
                     AnswerSearch(vno)
                     Desk.CtrlKey(screen, Keys.H)
                     Assert.Equal({vno, "SA BAT", "it's"}, {Part(screen, "TInvoice").Text, screen.PGrid.Rows(0).Cells("Product").Value, screen.PGrid.Rows(0).Cells("Remarks2").Value})
                     Type(screen.PGrid, 0, "Quantity", "2")
                     Desk.CtrlKey(screen, Keys.S)
                     Assert.Equal(1000D, CDec(HeaderRow(vno)("InvoiceValue")))
                     Assert.Equal({"it's:2"}, Lines(vno, "Remarks2, Quantity").Rows.Cast(Of DataRow).Select(Function(r) r(0) & ":" & Val(r(1))))
                     ' Saved again while the database takes no new charge line, it says so and keeps the stored charge.
                     Assert.True(Cmd_Execute("Insert Into Netcharges_Body (VNo, Type, Account, Amount, Remarks6) Values (@vno, 'Add', 1, 15, 'FREIGHT')", "@vno", vno))
                     AnswerSearch(vno)
                     Desk.CtrlKey(screen, Keys.H)
                     ' The check only admits IDs up to the current highest, so any new charge row
                     ' is refused. The Finally block drops the check whatever the save does.
                     Assert.True(Cmd_Execute("Alter Table Netcharges_Body Add Constraint Refused Check (ID <= " & SingleInteger("Select Max(ID) From Netcharges_Body") & ")"))
                     Try
                         Desk.CtrlKey(screen, Keys.S)
                     Finally
                         Cmd_Execute("Alter Table Netcharges_Body Drop Constraint Refused")
                     End Try
                     Assert.Contains(vno & " net charges storing failed, please check the error", Desk.Messages)
                     ' The failed charge save leaves the stored FREIGHT row in place.
                     Assert.Equal("FREIGHT", SingleString("Select Remarks6 From Netcharges_Body Where VNo=@vno", "@vno", vno))
                     ' Saved again with a line the database refuses, it fails and keeps its header and lines.
                     AnswerSearch(vno)
                     Desk.CtrlKey(screen, Keys.H)
                     Type(screen.PGrid, 0, "Quantity", "3")
                     ' Sales_Body is made to refuse the line during the save.
                     Refusing("Sales_Body", screen.PGrid.Rows(0).Cells("Remarks2"), Sub() Desk.CtrlKey(screen, Keys.S))
                     Assert.Contains(vno & " failed, please check the error", Desk.Messages)
                     ' The header and line from the last good save remain: 1000, and "it's" at
                     ' quantity 2.
                     Assert.Equal(1000D, CDec(HeaderRow(vno)("InvoiceValue")))
                     Assert.Equal({"it's:2"}, Lines(vno, "Remarks2, Quantity").Rows.Cast(Of DataRow).Select(Function(r) r(0) & ":" & Val(r(1))))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_template_menu_saves_the_grids_layout_for_the_voucher_type()
        Desk.Run(Sub()
                     Dim screen = Open(True)
                     screen.BTNSaveTemplate.PerformClick()
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     ' The return bill's template is stored under its own grid name, one row per
                     ' column, with 18 visible.
                     Assert.Equal(screen.PGrid.ColumnCount, SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALESRETURN_SMARTAGENT'"))
                     Assert.Equal(18, SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALESRETURN_SMARTAGENT' And Visiblity=1"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_customers_sales_return_is_set_against_the_bills_picked()
        Desk.Run(Sub()
                     Dim screen = Open(True)
                     Dim customer = NewAccount("SMA RETURNER", 3)
                     ' An unpaid bill of 300 gives the customer a bill to set the return against.
                     Assert.True(Cmd_Execute("Insert Into Sales_Header (VNo, Account, InvoiceValue, CashReceipt, Date) Values ('SMA-BILL-7', @a, 300, 0, '01/05/2025')", "@a", customer))
                     NewProduct("SA MUG", 60, "SA-801")
                     AnswerSearch("SMA RETURNER")
                     Desk.Key(screen, Keys.F7)
                     Type(screen.PGrid, 0, "Barcode", "SA-801")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     ' Queued before Ctrl+S opens the adjustment dialog. It puts 60 against
                     ' SMA-BILL-7 only.
                     Desk.Answer(Of MASTER_RETURNADJUSTMENTS)(Sub(f)
                                                                  f.PGrid.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("VNo").Value = "SMA-BILL-7").Cells("Amount").Value = "60"
                                                                  f.BTNOK.PerformClick()
                                                              End Sub)
                     Desk.CtrlKey(screen, Keys.S)
                     Assert.StartsWith("SAR-", vno)
                     ' The return is stored in the SalesReturn tables at the 60 of the returned
                     ' mug.
                     Assert.Equal(60D, CDec(HeaderRow(vno, "SalesReturn")("InvoiceValue")))
                     Dim adjusted As DataRow = Get_Datatable("Select * From ReturnBillAdjustment_Body Where VNo=@v", "@v", vno).Rows.Cast(Of DataRow).Single
                     ' The adjustment records the bill it is set against, as a credit of type
                     ' SALESRETURN for the customer.
                     Assert.Equal({"SMA-BILL-7", "SALESRETURN", "CREDIT"}, {adjusted("TowardsVNo"), adjusted("Type"), adjusted("Mode")})
                     Assert.Equal({60D, CDec(customer)}, {CDec(adjusted("Amount")), CDec(adjusted("Account"))})
                     Done(screen)
                     ' Other tests search the returns and find none.
                     For Each table As String In {"ReturnBillAdjustment_Body", "SalesReturn_Body", "SalesReturn_Header"}
                         Cmd_Execute("Delete From " & table & " Where VNo=@v", "@v", vno)
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub With_multi_user_billing_a_cashiers_bill_is_theirs_and_ctrl_u_bills_as_the_next_user()
        Desk.Run(Sub()
                     ' A cashier user is added and multi-user billing is switched on. The Finally
                     ' block switches it off again and logs back in.
                     Cmd_Execute("Insert Into Master_User (Name, Password, UserType) Values ('SACASHIER', 'C2', 'CASHIER')")
                     Cmd_Execute("Update General_Options Set Value1='1' Where Description='MULTIUSER_BILLING'")
                     Dim cashier As Integer = SingleInteger("Select ID From Master_User Where Name='SACASHIER'")
                     Try
                         LogIn()
                         ' Logs in as the cashier through the main form's login panel.
                         Main.PLogin.Visible = True
                         Main.TUser.Text = "SACASHIER" : Main.TPassword.Text = "C2"
                         Main.BTNLogin.PerformClick()
                         Dim screen = Open()
                         NewProduct("SA CLOCK", 20, "SA-901")
                         Type(screen.PGrid, 0, "Barcode", "SA-901")
                         Dim vno As String = Part(screen, "TInvoice").Text
                         Desk.CtrlKey(screen, Keys.S)
                         ' The header's Username holds the ID of the user who billed.
                         Assert.Equal(cashier, CInt(HeaderRow(vno)("Username")))
                         ' Ctrl+U moves billing to the next user, here ADMIN, whose bills carry
                         ' user ID 1.
                         Desk.CtrlKey(screen, Keys.U)
                         Assert.Equal("ADMIN", Main.Username.Text)
                         Type(screen.PGrid, 0, "Barcode", "SA-901")
                         vno = Part(screen, "TInvoice").Text
                         Desk.CtrlKey(screen, Keys.S)
                         Assert.Equal(1, CInt(HeaderRow(vno)("Username")))
                         Done(screen)
                     Finally
                         Cmd_Execute("Update General_Options Set Value1='0' Where Description='MULTIUSER_BILLING'")
                         Main.PLogin.Visible = True
                         LogIn()
                     End Try
                 End Sub)
    End Sub

End Class

Imports System.Windows.Forms
Imports cynetra

''' <summary>MASTER_SALES_RETAIL, the retail bill, opened from MAINFORM's Sales menu as a user opens it.</summary>
Public Class SalesRetailTests

    Private Shared Function Open() As MASTER_SALES_RETAIL
        Return Screens.Open(Of MASTER_SALES_RETAIL)(Main.RetailMenu)
    End Function

    ''' <summary>The shared product (barcode its name), of company 1, sold at rate.</summary>
    Private Shared Function NewProduct(ByVal name As String, Optional ByVal batch As Integer = 0, Optional ByVal weighed As Integer = 0, Optional ByVal rate As Decimal = 50) As Integer
        Dim id As Integer = Screens.NewProduct(name, batch, weighed, rate)
        Assert.True(Cmd_Execute("Update Master_Product Set IsGroup='False', Company=1 Where ID=@id", "@id", id))
        Return id
    End Function

    <Fact>
    Public Sub A_bill_opens_numbered_in_its_series_new_clears_it_and_it_closes_only_when_cleared()
        Desk.Run(Sub()
                     Dim screen = Open()
                     ' A fresh bill takes the first number of the RT series, the CASH account and
                     ' today's date, shown in the "dddd, dd,MMMM,yyyy" format that later tests
                     ' also compare against.
                     Assert.Equal({"RT-1", "CASH", Format(Now, "dddd, dd,MMMM,yyyy")}, {Part(screen, "TInvoice").Text, Part(screen, "TAccount").Text, Part(screen, "TDate").Text})
                     NewProduct("RTL TEAPOT")
                     Type(screen.PGrid, 0, "Barcode", "RTL TEAPOT")
                     ' One line of the product at its default rate of 50 makes the invoice value
                     ' "50".
                     Assert.Equal({"RTL TEAPOT", "50"}, {CellText(screen.PGrid, 0, "Product"), Part(screen, "LInvoicevalue").Text})
                     ' After F8 the main form records "SALES" as its current grid form, and the
                     ' screen's Tag holds the same value as Main.SalesFNO.
                     Desk.Key(screen, Keys.F8)
                     Assert.Equal({"SALES", screen.Tag}, {Main.Current_Grid_Form, Main.SalesFNO})
                     ' A bill with a line still on it refuses to close: the form stays undisposed
                     ' and the only message shown is the warning about uncleared data.
                     screen.Close()
                     Assert.False(screen.IsDisposed)
                     Assert.Equal({"Please data not cleared in SALES"}, Desk.Messages)
                     ' Ctrl+N leaves one empty row and a value of "0". The number stays RT-1
                     ' because the first bill was never saved.
                     Desk.CtrlKey(screen, Keys.N)
                     Assert.Equal({1, "RT-1", "0"}, {screen.PGrid.RowCount, Part(screen, "TInvoice").Text, Part(screen, "LInvoicevalue").Text})
                     Done(screen, Keys.N)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Items_come_by_barcode_typed_name_or_group_and_a_batch_product_takes_its_picked_batch()
        Desk.Run(Sub()
                     Dim screen = Open()
                     ' The green tea is put under RTL DRINKS. The group row itself is inserted
                     ' below, so the product's Parent names the group by its name, not by an ID.
                     Assert.True(Cmd_Execute("Update Master_Product Set Parent='RTL DRINKS' Where ID=@id", "@id", NewProduct("RTL GREEN TEA")))
                     NewProduct("RTL OOLONG")
                     Assert.True(Cmd_Execute("Insert Into Master_Product (Name, ShortName, IsGroup) Values ('RTL DRINKS', 'RTDR', 'True')"))
                     Dim lens = NewProduct("RTL LENS", 1)
                     NewBatch(lens, "RL-1", 40)
                     Dim second = NewBatch(lens, "RL-2", 40)
                     ' A lowercase fragment of the name is enough. "oolong" resolves to RTL
                     ' OOLONG.
                     Type(screen.PGrid, 0, "Product", "oolong")
                     Assert.Equal("RTL OOLONG", CellText(screen.PGrid, 0, "Product"))
                     ' The group is typed only in part, "RTL DRI", and completes to RTL DRINKS.
                     Type(screen.PGrid, 1, "Groupname", "RTL DRI")
                     Assert.Equal("RTL DRINKS", CellText(screen.PGrid, 1, "Groupname"))
                     ' With the group set, "tea" resolves to RTL GREEN TEA, the product given that
                     ' parent above.
                     Type(screen.PGrid, 1, "Product", "tea")
                     Assert.Equal("RTL GREEN TEA", CellText(screen.PGrid, 1, "Product"))
                     ' The batch dialog's answer is queued before the barcode is typed on row 2,
                     ' because typing the batch product opens the dialog. It picks the second
                     ' batch listed, row index 1.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      f.DGV.ClearSelection()
                                                      f.DGV.Rows(1).Selected = True
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Type(screen.PGrid, 2, "Barcode", "RTL LENS")
                     ' The batch cell shows RL-2, and its Tag holds the ID that NewBatch returned
                     ' for RL-2.
                     Assert.Equal({"RTL LENS", "RL-2"}, {CellText(screen.PGrid, 2, "Product"), CellText(screen.PGrid, 2, "BatchNO")})
                     Assert.Equal(second, CInt(screen.PGrid.Rows(2).Cells("BatchNO").Tag))
                     ' Three lines at 50 each give 150 and a quantity of 3.
                     Assert.Equal({"150", "3"}, {Part(screen, "LInvoicevalue").Text, Part(screen, "LQty").Text})
                     ' A code that names nothing leaves the row empty.
                     Type(screen.PGrid, 3, "Barcode", "RTL-NONE")
                     Assert.Equal("", CellText(screen.PGrid, 3, "Product"))
                     Done(screen, Keys.N)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_lines_unit_tax_salesman_and_free_product_come_from_the_lookup()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim glass = NewProduct("RTL TUMBLER")
                     Dim coaster = NewProduct("RTL COASTER")
                     Assert.True(Cmd_Execute("Insert Into Master_Unit (Name) Values ('BOXRT')"))
                     ' Adds a BOX price row to the tumbler: unit BOXRT, 12 pieces, sales rate 110,
                     ' purchase 90, MRP 120.
                     Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, Type, SalesRate, PurchaseRate, MRPRate) Values (@id, (Select ID From Master_Unit Where Name='BOXRT'), 12, 'BOX', 110, 90, 120)", "@id", glass))
                     Dim tax = NewAccount("RTL VAT 5", 50)
                     Dim salesman = NewAccount("RTL RAMU", 6)
                     Type(screen.PGrid, 0, "Product", "RTL TUMBLER")
                     Type(screen.PGrid, 0, "Unit", "BOXRT")
                     ' Choosing BOXRT takes the rate 110 and the unit quantity 12 from that price
                     ' row.
                     Assert.Equal({"BOXRT", "110", "12"}, {CellText(screen.PGrid, 0, "Unit"), CellText(screen.PGrid, 0, "SalesRate"), CellText(screen.PGrid, 0, "UnitQty")})
                     ' Picked in the lookup list with Enter.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("Unit")
                     ' CGrid is the lookup list. The row whose second cell reads NOS is made
                     ' current before Enter picks it.
                     screen.CGrid.CurrentCell = screen.CGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = "NOS").Cells(1)
                     Desk.Key(screen.CGrid, Keys.Enter)
                     ' Going back to NOS restores the base rate of 50. Val and CStr make the check
                     ' independent of how many decimals the cell shows.
                     Assert.Equal({"NOS", "50"}, {CellText(screen.PGrid, 0, "Unit"), CStr(Val(CellText(screen.PGrid, 0, "SalesRate")))})
                     Type(screen.PGrid, 0, "TAX", "RTL VAT")
                     ' 2.5 is 5% of the 50 line, taken from the tax account picked by its name
                     ' fragment.
                     Assert.Equal(2.5, Val(CellText(screen.PGrid, 0, "TAXAmount")))
                     Type(screen.PGrid, 0, "Salesman", "RTL RA")
                     Type(screen.PGrid, 0, "FreeProduct", "RTL COASTER")
                     ' Each looked-up cell keeps its record's ID in Tag: the tax and salesman
                     ' accounts and the free product.
                     Assert.Equal({tax, salesman, coaster}, {CInt(screen.PGrid.Rows(0).Cells("TAX").Tag), CInt(screen.PGrid.Rows(0).Cells("Salesman").Tag), CInt(screen.PGrid.Rows(0).Cells("FreeProduct").Tag)})
                     ' The invoice amount is the 50 line plus its 2.5 tax, giving 52.5.
                     Assert.Equal({"RTL RAMU", "52.5"}, {CellText(screen.PGrid, 0, "Salesman"), Part(screen, "LInvoiceamount").Text})
                     Done(screen, Keys.N)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_weighed_line_is_charged_by_weight_and_scale_and_an_inclusive_rate_is_rounded()
        Desk.Run(Sub()
                     Dim screen = Open()
                     ' weighed:=1 makes the rice a line charged by weight and scale.
                     NewProduct("RTL RICE", weighed:=1)
                     Dim kettle = NewProduct("RTL KETTLE", rate:=99.99D)
                     ' The kettle's rate of 99.99 is marked tax-inclusive and given the 5% tax
                     ' account.
                     Assert.True(Cmd_Execute("Update Master_Product Set InclRate=1, Tax=@tax Where ID=@id", "@id", kettle, "@tax", NewAccount("RTL GST 5", 50)))
                     Type(screen.PGrid, 0, "Barcode", "RTL RICE")
                     Type(screen.PGrid, 0, "Weightscale", "1.5")
                     Type(screen.PGrid, 0, "Weight", "2")
                     ' 1.5 (scale) × 2 (weight) × 50 (rate) = 150.
                     Assert.Equal(150.0, Val(CellText(screen.PGrid, 0, "NetAmount")))
                     Type(screen.PGrid, 1, "Barcode", "RTL KETTLE")
                     ' 99.99 with 5% tax in it: 95.23 and 4.76, both rounded to two places.
                     Assert.Equal({95.23, 4.76}, {Val(CellText(screen.PGrid, 1, "SalesRate")), Val(Part(screen, "LTax").Text)})
                     ' 150 + 95.23 + 4.76 = 249.99, which the invoice value shows rounded to
                     ' "250".
                     Assert.Equal("250", Part(screen, "LInvoicevalue").Text)
                     Done(screen, Keys.N)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_row_menu_deletes_a_row_edits_its_product_or_batch_and_prints_labels_and_the_delete_key_asks_first()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("RTL CUP")
                     NewBatch(NewProduct("RTL PEN", 1), "RP-9", 40)
                     Type(screen.PGrid, 0, "Barcode", "RTL CUP")
                     Type(screen.PGrid, 1, "Barcode", "RTL PEN")
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("Product")
                     ' Deleting the cup's row through the row menu shows the confirmation first.
                     Delete_Row(screen.PGrid, screen.CMSDelete)
                     Assert.Equal({"Confirm To Delete This Row?"}, Desk.Messages)
                     ' The pen's line and an empty row remain, so the invoice value drops to the
                     ' pen's 50.
                     Assert.Equal({2, "50"}, {screen.PGrid.RowCount, Part(screen, "LInvoicevalue").Text})
                     ' With the cup gone, the current row is the pen's. The product and batch
                     ' editors therefore open on RTL PEN and its batch RP-9.
                     Assert.Equal({"PRODUCT:RTL PEN", "BATCH:RP-9"}, Edited(screen.EditProduct, screen.EditBatch))
                     ' The label job names the grid and each line as product x quantity.
                     Assert.Equal("SALES_RETAIL:RTL PENx1", Labels(Sub() screen.BTNBarcodePrint.PerformClick()))
                     Done(screen, Keys.N)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F9_or_label4_gives_the_invoice_discount_as_a_percent_or_an_amount_up_to_superdiscount()
        Desk.Run(Sub()
                     LogIn()
                     ' SUPERDISCOUNT is the ceiling for the invoice discount. The Finally block
                     ' sets it back to "0" so that later tests do not inherit it.
                     Main.GENERAL_OPTIONS_1("SUPERDISCOUNT") = "10"
                     Try
                         Dim screen = Open()
                         NewProduct("RTL LAMP")
                         Type(screen.PGrid, 0, "Barcode", "RTL LAMP")
                         AnswerInput("5%")
                         Desk.Key(screen, Keys.F9)
                         ' 5% of 50 is 2.5, and 50 − 2.5 = 47.5 shows as "48".
                         Assert.Equal({"2.5", "48"}, {Part(screen, "LDiscount_II").Text, Part(screen, "LInvoicevalue").Text})
                         AnswerInput("5")
                         Desk.Click(screen.Label4)
                         ' An amount of 5 replaces the percent rather than adding to it: 50 − 5 =
                         ' 45, not 42.5.
                         Assert.Equal("45", Part(screen, "LInvoicevalue").Text)
                         AnswerInput("20%")
                         Desk.Key(screen, Keys.F9)
                         ' 20% is above the ceiling of 10, so it is refused and the value stays
                         ' 45.
                         Assert.Equal("45", Part(screen, "LInvoicevalue").Text)
                         ' A new bill has no discount.
                         Desk.CtrlKey(screen, Keys.N)
                         Type(screen.PGrid, 0, "Barcode", "RTL LAMP")
                         Assert.Equal("50", Part(screen, "LInvoicevalue").Text)
                         Done(screen, Keys.N)
                     Finally
                         Main.GENERAL_OPTIONS_1("SUPERDISCOUNT") = "0"
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub F7_or_the_customer_label_picks_the_customer_with_balance_and_price_list_or_makes_a_new_one()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim customer = NewAccount("RTL GOPAL", 3)
                     ' The customer gets the PRICE1 price list and a city, both of which should
                     ' reach the bill.
                     Assert.True(Cmd_Execute("Update Master_Account Set PRICELIST='PRICE1', City='MADURAI' Where ID=@id", "@id", customer))
                     ' An unpaid old bill of 250 with no cash receipt gives the 250.00 balance
                     ' asserted below.
                     Assert.True(Cmd_Execute("Insert Into Sales_Header (VNo, Account, InvoiceValue, CashReceipt) Values ('RTL-OLD-1', @a, 250, 0)", "@a", customer))
                     ' The search answer is queued before F7 opens the search.
                     AnswerSearch("RTL GOPAL")
                     Desk.Key(screen, Keys.F7)
                     Assert.Equal({"RTL GOPAL", "250.00", "PRICE1"}, {Part(screen, "TAccount").Text, Part(screen, "LBalance").Text, Part(screen, "TPricelist").Text})
                     Assert.Contains("MADURAI", Part(screen, "LAcccountinformation").Text)
                     ' The editor's Save is queued for the new name below, because clicking
                     ' LAccount with a name that matches no account opens the editor to create it.
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f) f.BTNSave.PerformClick())
                     AnswerSearch("RTL NEWCOMER")
                     Desk.Click(Part(screen, "LAccount"))
                     ' A new account starts with a 0.00 balance and the STANDARD price list.
                     Assert.Equal({"RTL NEWCOMER", "0.00", "STANDARD"}, {Part(screen, "TAccount").Text, Part(screen, "LBalance").Text, Part(screen, "TPricelist").Text})
                     ' The created account gets type 3, the same type NewAccount gives the
                     ' customer above.
                     Assert.Equal(3, SingleInteger("Select AccountType From Master_Account Where Name='RTL NEWCOMER'"))
                     Done(screen, Keys.N)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_template_menu_saves_the_grids_layout_for_the_voucher_type_and_the_next_bill_opens_with_it()
        Desk.Run(Sub()
                     Dim screen = Open()
                     ' The part before "|" lists the captions of the default visible columns in
                     ' display order.
                     Assert.Equal("BARCODE GROUP PRODUCT BATCH UNIT QTY RATE INCL.RATE MRP FREE F.QTY DISC% WEIGHT SCALE TAX TAX AMT NETAMOUNT SALESMAN", Layout(screen).Split("|"c)(0))
                     screen.MRPRate.Visible = False
                     screen.Quantity.HeaderText = "PCS"
                     screen.Product.Width += 60
                     ' The layout is captured after the changes and before saving, so that the
                     ' reopened screen can be compared with it.
                     Dim saved As String = Layout(screen)
                     screen.BTNSaveTemplate.PerformClick()
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     ' The template stores one GridAdjustment row per column, hidden ones
                     ' included, and marks the visible ones with Visiblity=1.
                     Assert.Equal(screen.PGrid.ColumnCount, SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALES_RETAIL'"))
                     Assert.Equal(screen.PGrid.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible), SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALES_RETAIL' And Visiblity=1"))
                     Done(screen, Keys.N)
                     screen = Open()
                     Try
                         Assert.Equal(saved, Layout(screen))
                     Finally
                         ' Shows the MRP column again, restores the caption and saves again so
                         ' later screens open with those defaults.
                         screen.MRPRate.Visible = True : screen.Quantity.HeaderText = "QTY"
                         screen.BTNSaveTemplate.PerformClick()
                         Done(screen, Keys.N)
                     End Try
                 End Sub)
    End Sub

    ''' <summary>The captions of the grid's shown columns in their order, then (after "|") their widths.</summary>
    Private Shared Function Layout(ByVal screen As MASTER_SALES_RETAIL) As String
        ' Sorting by DisplayIndex rather than collection order makes a column moved by the user
        ' change the string.
        Dim shown = screen.PGrid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex)
        Return String.Join(" ", shown.Select(Function(c) c.HeaderText)) & "|" & String.Join(" ", shown.Select(Function(c) c.Width))
    End Function

    <Fact>
    Public Sub A_saved_bill_picked_from_the_menu_opens_with_its_lines_batch_details_discount_and_customer()
        Desk.Run(Sub()
                     Dim customer = NewAccount("RTL VIEWER", 3)
                     Dim plate = NewProduct("RTL PLATE")
                     Dim bowl = NewProduct("RTL BOWL", 1)
                     Dim batch = NewBatch(bowl, "RB-7", 40)
                     ' The batch is tied to company 1 so the loaded line can show a company.
                     Assert.True(Cmd_Execute("Update Master_BatchList Set Companyname=1 Where ID=@id", "@id", batch))
                     ' Lines use the TAX 0% account so their stored amounts carry no tax.
                     Dim tax As Integer = SingleInteger("Select ID From Master_Account Where Name='TAX 0%'")
                     ' The header's net 300, discount 30 and invoice value 270 must come back
                     ' unchanged. The date string '03/04/2025' is expected to read as 4 March
                     ' 2025.
                     Assert.True(Cmd_Execute("Insert Into Sales_Header (VNo, Account, Date, NetAmount, Discount1, InvoiceValue, Message) Values ('RTLV-1', @a, '03/04/2025', 300, 30, 270, 'HELLO')", "@a", customer))
                     ' Two lines: the plate with no batch and quantity 2, and the bowl with its
                     ' batch, quantity 1 and remarks GIFT. At 100 each they total 300, matching
                     ' the header.
                     For Each line As Object() In {New Object() {plate, DBNull.Value, 2, ""}, New Object() {bowl, batch, 1, "GIFT"}}
                         ' The unit is taken from each product's DefaultUnit, so every line refers
                         ' to a real price row.
                         Assert.True(Cmd_Execute("Insert Into Sales_Body (VNo, Product, BatchNo, Unit, UnitQty, Quantity, SalesRate, Inclrate, Gross, Tax, TaxAmount, NetAmount, Remarks1) Values ('RTLV-1', @p, @b, (Select DefaultUnit From Master_Product Where ID=@p), @q, @q, 100, 100, 100 * @q, @t, 0, 100 * @q, @r)", "@p", line(0), "@b", line(1), "@q", line(2), "@t", tax, "@r", line(3)))
                     Next
                     LogIn()
                     ' The search answer is queued before the view menu opens the search dialog.
                     AnswerSearch("RTLV-1")
                     Main.RetailViewMenu.PerformClick()
                     Dim screen = DirectCast(Main.ActiveMdiChild, MASTER_SALES_RETAIL)
                     Assert.Equal({"RTLV-1", "RTL VIEWER", "HELLO", Format(New Date(2025, 3, 4), "dddd, dd,MMMM,yyyy")}, {Part(screen, "TInvoice").Text, Part(screen, "TAccount").Text, Part(screen, "TMessage").Text, Part(screen, "TDate").Text})
                     ' A line saved without a batch shows "BASE" in the batch cell, and its
                     ' company cell shows company 1's name.
                     Assert.Equal({"RTL PLATE", "BASE", "CYNETRA", ""}, {CellText(screen.PGrid, 0, "Product"), CellText(screen.PGrid, 0, "BatchNO"), CellText(screen.PGrid, 0, "Company"), CellText(screen.PGrid, 0, "Remarks1")})
                     Assert.Equal({"RTL BOWL", "RB-7", "CYNETRA", "GIFT"}, {CellText(screen.PGrid, 1, "Product"), CellText(screen.PGrid, 1, "BatchNO"), CellText(screen.PGrid, 1, "Company"), CellText(screen.PGrid, 1, "Remarks1")})
                     Assert.Equal({"300", "30", "270"}, {Part(screen, "LNetAmount").Text, Part(screen, "LDiscount_II").Text, Part(screen, "LInvoicevalue").Text})
                     ' The user starts a new bill to close it; cancelling the pick opens nothing.
                     Done(screen, Keys.N)
                     ' Escape in the search dialog cancels the pick, so no retail screen should be
                     ' left open.
                     Desk.Answer(Of SEARCHDIALOG)(Sub(f) Desk.Key(f.SEARCHTXT, Keys.Escape))
                     Main.RetailViewMenu.PerformClick()
                     Assert.Empty(Main.MdiChildren.OfType(Of MASTER_SALES_RETAIL))
                 End Sub)
    End Sub

End Class

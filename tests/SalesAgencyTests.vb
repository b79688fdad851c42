Imports cynetra

''' <summary>MASTER_SALES_AGENCY, the agency sales bill, opened from MAINFORM's Sales menu and used as a user does.</summary>
Public Class SalesAgencyTests
    Implements IDisposable

    ''' <summary>After each test its products and accounts go again, so the other screens' lookup lists are as they expect.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The price list and batch rows are deleted before the products because their subqueries
        ' find the AGY products by name. If the products went first, those subqueries would match
        ' nothing and the price list and batch rows would be left behind. Accounts come last, and
        ' every AGY name created by the tests below is matched by the 'AGY %' pattern.
        For Each condition As String In {"Master_Pricelist Where ProductName In (Select ID From Master_Product Where Name Like 'AGY %')", "Master_BatchList Where Product In (Select ID From Master_Product Where Name Like 'AGY %')",
                                          "Master_Product Where Name Like 'AGY %'", "Master_Account Where Name Like 'AGY %'"}
            ' Each entry already holds its table and Where clause, so the statement becomes, for
            ' example, "Delete From Master_Account Where Name Like 'AGY %'".
            Cmd_Execute("Delete From " & condition)
        Next
    End Sub

    ''' <summary>
    ''' Opens the screen through the same Sales menu entry a user clicks, so the screen's start-up
    ''' runs as it does in use.
    ''' </summary>
    Private Shared Function Open() As MASTER_SALES_AGENCY
        Return Screens.Open(Of MASTER_SALES_AGENCY)(Main.AgencyMenu)
    End Function

    ''' <summary>A bill of the product (1 at 50) saved with Home; gives its number.</summary>
    Private Shared Function Saved(ByVal screen As MASTER_SALES_AGENCY, ByVal product As String) As String
        ' Row 0 is filled with the product, and the asserts elsewhere give that line a value of 50
        ' at quantity 1.
        Fill(screen.PGrid, 0, "Product", product)
        ' The number is read before Home because saving moves the screen on to a new number, as
        ' the save test shows when TInvoice changes after Home.
        Dim vno As String = Part(screen, "TInvoice").Text
        ' Home saves the bill, and the number read just before it is the key later used to search
        ' for or count the stored rows.
        Desk.Key(screen, Keys.Home)
        Return vno
    End Function

    <Fact>
    Public Sub A_bill_opens_numbered_in_its_series_for_cash_and_new_clears_it()
        ' The screen starts with a number beginning "AG-", the CASH account, today's date in the
        ' long format, the SALES_AGENCY sales type and the STANDARD price list.
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Assert.StartsWith("AG-", vno)
                     Assert.Equal({"CASH", Format(Now, "dddd, dd,MMMM,yyyy"), "SALES_AGENCY", "STANDARD"}, {Part(screen, "TAccount").Text, Part(screen, "TDate").Text, Part(screen, "Salestype").Text, Part(screen, "TPricelist").Text})
                     NewProduct("AGY TEAPOT")
                     Fill(screen.PGrid, 0, "Product", "AGY TEAPOT")
                     ' One line of the new product at quantity 1 gives a bill value of 50.
                     Assert.Equal({"AGY TEAPOT", "50"}, {CellText(screen.PGrid, 0, "Product"), Part(screen, "LInvoicevalue").Text})
                     screen.Close()
                     ' Closing with an unsaved line is refused: the form stays undisposed, and the
                     ' only message is the warning that the data was not cleared.
                     Assert.False(screen.IsDisposed)
                     Assert.Equal({"Please data not cleared in AGENCY SALES"}, Desk.Messages)
                     Desk.CtrlKey(screen, Keys.N)
                     ' Ctrl+N clears the bill to a single empty row and a value of 0. It keeps the
                     ' same number, since nothing was saved under it.
                     Assert.Equal({1, vno, "0"}, {screen.PGrid.RowCount, Part(screen, "TInvoice").Text, Part(screen, "LInvoicevalue").Text})
                     Done(screen, Keys.L)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_product_typed_fills_its_line_a_batch_product_takes_the_batch_picked_and_the_quantity_totals_it()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("AGY GREEN TEA")
                     Dim lens = NewProduct("AGY LENS", 1)
                     NewBatch(lens, "AGL-1", 40)
                     Dim second = NewBatch(lens, "AGL-2", 40)
                     ' Typing the partial, lower-case "green t" resolves to AGY GREEN TEA. Because
                     ' that product has no batch, its line takes BASE as the batch, with NOS as
                     ' the unit and TAX 0%.
                     Fill(screen.PGrid, 0, "Product", "green t")
                     Assert.Equal({"AGY GREEN TEA", "BASE", "NOS", "TAX 0%"}, {CellText(screen.PGrid, 0, "Product"), CellText(screen.PGrid, 0, "BatchNO"), CellText(screen.PGrid, 0, "Unit"), CellText(screen.PGrid, 0, "TAX")})
                     Fill(screen.PGrid, 0, "Quantity", "3")
                     ' Three units at 50 make 150, and the quantity label shows 3.
                     Assert.Equal({"150", "3"}, {Part(screen, "LInvoicevalue").Text, Part(screen, "LQty").Text})
                     ' The batch choice is arranged before the fill that brings up the batch list.
                     ' The second row, AGL-2, is selected and confirmed with OK.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      f.DGV.ClearSelection()
                                                      f.DGV.Rows(1).Selected = True
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Fill(screen.PGrid, 1, "Product", "AGY LENS")
                     Assert.Equal({"AGY LENS", "AGL-2"}, {CellText(screen.PGrid, 1, "Product"), CellText(screen.PGrid, 1, "BatchNO")})
                     ' The batch cell shows the batch number, but its Tag holds the batch ID that
                     ' NewBatch returned, so the two are checked separately.
                     Assert.Equal(second, CInt(screen.PGrid.Rows(1).Cells("BatchNO").Tag))
                     ' The lens line adds 50 to the 150 already on the bill, giving 200.
                     Assert.Equal("200", Part(screen, "LInvoicevalue").Text)
                     ' A name that matches nothing leaves the line empty.
                     Fill(screen.PGrid, 2, "Product", "AGY NOTHING SUCH")
                     ' The bill value stays at 200, so an unmatched name adds nothing.
                     Assert.Equal({"", "200"}, {CellText(screen.PGrid, 2, "Product"), Part(screen, "LInvoicevalue").Text})
                     Done(screen, Keys.L)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_lines_unit_tax_and_salesman_come_from_the_lookup_and_an_inclusive_rate_is_rounded()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim glass = NewProduct("AGY TUMBLER")
                     ' A unit named BOXAG is added with a price list row for the tumbler: 12 per
                     ' BOX, with a sales rate of 110, a purchase rate of 90 and an MRP of 120.
                     Assert.True(Cmd_Execute("Insert Into Master_Unit (Name) Values ('BOXAG')"))
                     Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, Type, SalesRate, PurchaseRate, MRPRate) Values (@id, (Select ID From Master_Unit Where Name='BOXAG'), 12, 'BOX', 110, 90, 120)", "@id", glass))
                     Dim tax = NewAccount("AGY VAT 5", 50)
                     Dim salesman = NewAccount("AGY RAMU", 6)
                     Fill(screen.PGrid, 0, "Product", "AGY TUMBLER")
                     ' Picked in the lookup list with Enter.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("Unit")
                     ' The unit lookup grid shows the unit name in column 1. The BOXAG row is made
                     ' current there and picked with Enter, as a user would do.
                     screen.CGrid.CurrentCell = screen.CGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = "BOXAG").Cells(1)
                     Desk.Key(screen.CGrid, Keys.Enter)
                     ' Picking the unit also brings in that price list row's sales rate of 110, in
                     ' place of the product's base rate.
                     Assert.Equal({"BOXAG", "110"}, {CellText(screen.PGrid, 0, "Unit"), CStr(Val(CellText(screen.PGrid, 0, "SalesRate")))})
                     Fill(screen.PGrid, 0, "TAX", "AGY VAT")
                     ' UnitQty takes the 12 per box from the price list row. A 5% tax on 110 gives
                     ' 5.5.
                     Assert.Equal({12.0, 5.5}, {Val(CellText(screen.PGrid, 0, "UnitQty")), Val(CellText(screen.PGrid, 0, "TAXAmount"))})
                     Fill(screen.PGrid, 0, "Salesman", "AGY RA")
                     ' The TAX and Salesman cells keep the chosen accounts' IDs in their Tags,
                     ' which are the IDs NewAccount returned.
                     Assert.Equal({tax, salesman}, {CInt(screen.PGrid.Rows(0).Cells("TAX").Tag), CInt(screen.PGrid.Rows(0).Cells("Salesman").Tag)})
                     ' The invoice amount is the rate plus its tax: 110 + 5.5 = 115.5.
                     Assert.Equal({"AGY RAMU", "115.5"}, {CellText(screen.PGrid, 0, "Salesman"), Part(screen, "LInvoiceamount").Text})
                     Dim kettle = NewProduct("AGY KETTLE", rate:=99.99D)
                     ' InclRate=1 marks the kettle's 99.99 as already holding the tax, so the line
                     ' splits it into a rate and a tax instead of adding tax on top.
                     Assert.True(Cmd_Execute("Update Master_Product Set InclRate=1, Tax=@tax Where ID=@id", "@id", kettle, "@tax", tax))
                     Fill(screen.PGrid, 1, "Product", "AGY KETTLE")
                     ' 99.99 with 5% tax in it: 95.23 and 4.76, both rounded to two places.
                     Assert.Equal({95.23, 4.76}, {Val(CellText(screen.PGrid, 1, "SalesRate")), Val(CellText(screen.PGrid, 1, "TAXAmount"))})
                     ' The bill value is asserted at 215 once the kettle line is added.
                     Assert.Equal("215", Part(screen, "LInvoicevalue").Text)
                     Dim jug = NewProduct("AGY JUG", rate:=95D)
                     Assert.True(Cmd_Execute("Update Master_Product Set InclRate=1, Tax=@tax Where ID=@id", "@id", jug, "@tax", tax))
                     ' The 10% discount is set on the jug's price list row, so it enters the
                     ' inclusive split worked out in the comment below.
                     Assert.True(Cmd_Execute("Update Master_Pricelist Set DiscountRate=10 Where ProductName=@id", "@id", jug))
                     Fill(screen.PGrid, 2, "Product", "AGY JUG")
                     ' 95 holds 5% tax and 10% off a gross of 100: 100 + 5 - 10 = 95.
                     Assert.Equal({100.0, 5.0, 10.0}, {Val(CellText(screen.PGrid, 2, "SalesRate")), Val(CellText(screen.PGrid, 2, "TAXAmount")), Val(CellText(screen.PGrid, 2, "DiscountAmount"))})
                     Done(screen, Keys.L)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_row_menu_deletes_a_row_edits_its_product_or_batch_and_prints_its_labels()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("AGY CUP")
                     NewBatch(NewProduct("AGY PEN", 1), "AGP-9", 40)
                     Fill(screen.PGrid, 0, "Product", "AGY CUP")
                     Fill(screen.PGrid, 1, "Product", "AGY PEN")
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("Product")
                     ' Deleting from the row menu removes the current row, which is the cup line.
                     ' The pen line moves up to row 0, and the value drops to the pen's 50.
                     screen.CMSDelete.PerformClick()
                     Assert.Equal({2, "50", "AGY PEN"}, {screen.PGrid.RowCount, Part(screen, "LInvoicevalue").Text, CellText(screen.PGrid, 0, "Product")})
                     ' The edit entries act on the product and batch of the current row, which is
                     ' now the pen line with batch AGP-9.
                     Assert.Equal({"PRODUCT:AGY PEN", "BATCH:AGP-9"}, Edited(screen.EditProduct, screen.EditBatch))
                     ' Label printing gives one label for the pen line, tagged with the screen's
                     ' sales type and a count of 1.
                     Assert.Equal("SALES_AGENCY:AGY PENx1", Labels(Sub() screen.BTNBarcodePrint.PerformClick()))
                     Done(screen, Keys.L)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F7_or_the_customer_label_puts_a_credit_customer_with_its_price_list_and_discount_or_makes_a_new_one()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim customer = NewAccount("AGY GOPAL", 3)
                     ' The customer gets price list PRICE1, a 10% discount and a city. The lamp's
                     ' SalesRate1 is 40, which is the rate PRICE1 is expected to use.
                     Assert.True(Cmd_Execute("Update Master_Account Set PRICELIST='PRICE1', DISCOUNT=10, City='MADURAI' Where ID=@id", "@id", customer))
                     Dim lamp = NewProduct("AGY LAMP")
                     Assert.True(Cmd_Execute("Update Master_Pricelist Set SalesRate1=40 Where ProductName=@id", "@id", lamp))
                     ' The search reply is arranged before F7 opens the account search, so AGY
                     ' GOPAL is picked there.
                     AnswerSearch("AGY GOPAL")
                     Desk.Key(screen, Keys.F7)
                     Assert.Equal({"AGY GOPAL", "PRICE1"}, {Part(screen, "TAccount").Text, Part(screen, "TPricelist").Text})
                     ' The account information label shows details of the chosen account, here its
                     ' city.
                     Assert.Contains("MADURAI", Part(screen, "LAcccountinformation").Text)
                     Fill(screen.PGrid, 0, "Product", "AGY LAMP")
                     ' Under PRICE1 the lamp sells at 40. The customer's 10% discount gives 4 off,
                     ' leaving a bill value of 36.
                     Assert.Equal({"40", "4", "36"}, {CellText(screen.PGrid, 0, "SalesRate"), Part(screen, "LDiscount_II").Text, Part(screen, "LInvoicevalue").Text})
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Desk.Key(screen, Keys.Home)
                     ' The header stores the customer's ID, a cash receipt of 0 for the credit
                     ' customer, and the PRICE1 price list.
                     Assert.Equal({CObj(customer), 0D, "PRICE1"}, Header(vno, "Account, CashReceipt, Pricelist"))
                     ' A name the search does not find goes to the account editor, and its Save is
                     ' clicked. The new account then takes the bill with the STANDARD price list.
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f) f.BTNSave.PerformClick())
                     AnswerSearch("AGY NEWCOMER", Sub() Desk.Click(Part(screen, "LAccount")))
                     Assert.Equal({"AGY NEWCOMER", "STANDARD"}, {Part(screen, "TAccount").Text, Part(screen, "TPricelist").Text})
                     ' The new account's AccountType is 3, the same number passed when AGY GOPAL
                     ' was created.
                     Assert.Equal(3, SingleInteger("Select AccountType From Master_Account Where Name='AGY NEWCOMER'"))
                     Done(screen, Keys.L)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F9_or_its_label_gives_the_invoice_discount_as_a_percent_or_an_amount_up_to_superdiscount()
        Desk.Run(Sub()
                     LogIn()
                     ' SUPERDISCOUNT caps the invoice discount. The Finally block puts it back to
                     ' "0" so that later tests do not see the cap.
                     Main.GENERAL_OPTIONS_1("SUPERDISCOUNT") = "10"
                     Try
                         Dim screen = Open()
                         NewProduct("AGY VASE")
                         Fill(screen.PGrid, 0, "Product", "AGY VASE")
                         AnswerInput("5%")
                         Desk.Key(screen, Keys.F9)
                         ' 5% of the 50 bill is 2.5. The value shows 48 for 47.5.
                         Assert.Equal({"2.5", "48"}, {Part(screen, "LDiscount_II").Text, Part(screen, "LInvoicevalue").Text})
                         AnswerInput("5")
                         Desk.Click(Part(screen, "Label1"))
                         ' A plain "5" is taken as an amount rather than a percent: 50 - 5 = 45.
                         Assert.Equal("45", Part(screen, "LInvoicevalue").Text)
                         AnswerInput("20%")
                         Desk.Key(screen, Keys.F9)
                         ' With SUPERDISCOUNT at 10, asking for 20% changes nothing, and the bill
                         ' stays at the earlier 45.
                         Assert.Equal("45", Part(screen, "LInvoicevalue").Text)
                         Done(screen, Keys.L)
                     Finally
                         Main.GENERAL_OPTIONS_1("SUPERDISCOUNT") = "0"
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub Net_charges_are_added_to_the_bill_and_saved_with_it()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("AGY BOWL")
                     Fill(screen.PGrid, 0, "Product", "AGY BOWL")
                     ' The charge reply fills Remarks1 with PACKING before the net charges button
                     ' opens the charges entry. The asserts below give the charge as 15.
                     AnswerCharges("Remarks1", "PACKING")
                     Desk.Click(Part(screen, "BTNNetcharges"))
                     ' The 15 charge is added to the 50 line: 50 + 15 = 65.
                     Assert.Equal("65", Part(screen, "LInvoicevalue").Text)
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Desk.Key(screen, Keys.Home)
                     Assert.Equal({CObj(15D), 65D}, Header(vno, "Netcharges, InvoiceValue"))
                     ' The charge is stored as an Add row with 15 on the debit side and the remark
                     ' kept.
                     Assert.Equal({CObj("Add"), 15D, 0D, "PACKING"}, Get_Datatable("Select Type, Debit, Credit, Remarks1 From Netcharges_Body Where VNo=@vno", "@vno", vno).Rows(0).ItemArray)
                     ' Saved again with a charge whose amount the database refuses (15/-), it says so and keeps the stored charge.
                     AnswerSearch(vno, Sub() Desk.Click(Part(screen, "BTNSearch")))
                     AnswerCharges("Amount", "15/-")
                     Desk.Click(Part(screen, "BTNNetcharges"))
                     Desk.Key(screen, Keys.Home)
                     ' The failed charge is reported with the bill number.
                     Assert.Contains(vno & " net charges storing failed, please check the error", Desk.Messages)
                     ' Single() checks that exactly one charge row remains, so the failed save
                     ' neither added a second row nor removed the stored one.
                     Assert.Equal({CObj("Add"), 15D, 0D, "PACKING"}, Get_Datatable("Select Type, Debit, Credit, Remarks1 From Netcharges_Body Where VNo=@vno", "@vno", vno).Rows.Cast(Of DataRow).Single().ItemArray)
                     Done(screen, Keys.L)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Home_and_ctrl_s_save_the_bill_with_its_gross_and_end_or_print_saves_and_prints_it()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim kettle = NewProduct("AGY JUG")
                     Desk.CtrlKey(screen, Keys.S)
                     ' Saving an empty bill stores nothing and gives only the "No Rows Found"
                     ' message.
                     Assert.Equal({"No Rows Found"}, Desk.Messages)
                     Fill(screen.PGrid, 0, "Product", "AGY JUG")
                     Fill(screen.PGrid, 0, "Quantity", "3")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Desk.Key(screen, Keys.Home)
                     Dim cash As Integer = SingleInteger("Select ID From Master_Account Where Name='CASH'")
                     Dim agent As Integer = SingleInteger("Select ID From Master_Account Where Name='DISCOUNT'")
                     ' For a cash bill of 3 × 50, the header holds CASH as both the account and
                     ' the cash account. The cash receipt, gross and invoice value are all 150,
                     ' with the DISCOUNT account as DiscountID and a Contra of 1.
                     Assert.Equal({CObj(cash), cash, 150D, 150D, 150D, agent, 1}, Header(vno, "Account, CashAccount, CashReceipt, Gross, InvoiceValue, DiscountID, Contra"))
                     Assert.Equal({CObj(kettle), 3D, 150D}, Get_Datatable("Select Product, Quantity, NetAmount From Sales_Body Where VNo=@vno", "@vno", vno).Rows(0).ItemArray)
                     ' After the save the screen resets to one empty row. It shows the saved
                     ' number as the last invoice and 150 as its amount, and it moves to a new
                     ' number.
                     Assert.Equal({1, vno, "150"}, {screen.PGrid.RowCount, Part(screen, "LLastInvoice").Text, Part(screen, "LBAmount").Text})
                     Assert.NotEqual(vno, Part(screen, "TInvoice").Text)
                     vno = Part(screen, "TInvoice").Text
                     Fill(screen.PGrid, 0, "Product", "AGY JUG")
                     Desk.CtrlKey(screen, Keys.S)
                     ' Ctrl+S saves as Home does, here one jug line at 50.
                     Assert.Equal(50D, CDec(Header(vno, "InvoiceValue")(0)))
                     vno = Part(screen, "TInvoice").Text
                     Fill(screen.PGrid, 0, "Product", "AGY JUG")
                     AnswerCharges()
                     Desk.Click(Part(screen, "BTNNetcharges"))
                     ' End saves and prints in one step. The printed text carries the bill number,
                     ' and its total of 65 is the 50 line plus the 15 charge.
                     Dim bill As String = Text(Printed(Sub() Desk.Key(screen, Keys.End)))
                     Assert.Contains("No: " & vno, bill)
                     Assert.Equal(65D, CDec(Header(vno, "InvoiceValue")(0)))
                     Assert.Matches("TOTAL +65\.00", bill)
                     ' The Print button does as End does.
                     vno = Part(screen, "TInvoice").Text
                     Fill(screen.PGrid, 0, "Product", "AGY JUG")
                     bill = Text(Printed(Sub() Desk.Click(screen.BTNPrint)))
                     Assert.Contains("No: " & vno, bill)
                     ' The Print button saves the bill at 50 as well as printing it.
                     Assert.Equal(50D, CDec(Header(vno, "InvoiceValue")(0)))
                     Done(screen, Keys.L)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_saved_bill_is_searched_loaded_with_its_lines_and_saved_again()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("AGY PLATE")
                     Dim bowl = NewProduct("AGY DISH", 1)
                     Dim batch = NewBatch(bowl, "AGD-7", 40)
                     ' Setting Company to 1 on the batch and on the product lets the Company
                     ' column be checked when the bill loads.
                     Assert.True(Cmd_Execute("Update Master_BatchList Set Companyname=1 Where ID=@id", "@id", batch))
                     Assert.True(Cmd_Execute("Update Master_Product Set Company=1 Where Name='AGY PLATE'"))
                     Fill(screen.PGrid, 0, "Product", "AGY PLATE")
                     Fill(screen.PGrid, 1, "Product", "AGY DISH")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Desk.Key(screen, Keys.Home)
                     AnswerSearch(vno, Sub() Desk.Click(Part(screen, "BTNSearch")))
                     Assert.Equal({vno, "CASH", "100"}, {Part(screen, "TInvoice").Text, Part(screen, "TAccount").Text, Part(screen, "LInvoicevalue").Text})
                     Assert.Equal({"AGY PLATE", "BASE", "CYNETRA"}, {CellText(screen.PGrid, 0, "Product"), CellText(screen.PGrid, 0, "BatchNO"), CellText(screen.PGrid, 0, "Company")})
                     Assert.Equal({"AGY DISH", "AGD-7", "CYNETRA"}, {CellText(screen.PGrid, 1, "Product"), CellText(screen.PGrid, 1, "BatchNO"), CellText(screen.PGrid, 1, "Company")})
                     ' The reprint and delete buttons show only once a stored bill is loaded.
                     Assert.True(screen.BTNReprint.Visible And screen.BTNDELETE.Visible)
                     ' A bill on the screen is not left for another.
                     Desk.Click(Part(screen, "BTNSearch"))
                     ' While a loaded bill is on the screen, the search is refused with a status
                     ' message.
                     Assert.Equal("Cancel/Save Current Records!, Can't Search", Part(screen, "LStatus").Text)
                     Fill(screen.PGrid, 0, "Quantity", "2")
                     Desk.Key(screen, Keys.Home)
                     ' Changing the plate to 2 and saving again gives 2 × 50 + 50 = 150. The bill
                     ' still has two body lines, so the old lines were not kept alongside the new
                     ' ones.
                     Assert.Equal(150D, CDec(Header(vno, "InvoiceValue")(0)))
                     Assert.Equal(2, SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     ' Lines stored without a tax load whole, and saving again keeps the bill's sales account and salesman.
                     Dim kept As Object() = Header(vno, "Contra, Salesman")
                     ' The stored lines have their tax cleared here, so the next load has to cope
                     ' with a Null tax.
                     Assert.True(Cmd_Execute("Update Sales_Body Set Tax=Null Where VNo=@vno", "@vno", vno))
                     AnswerSearch(vno, Sub() Desk.Click(Part(screen, "BTNSearch")))
                     Assert.Equal({"AGY PLATE", "AGY DISH"}, {CellText(screen.PGrid, 0, "Product"), CellText(screen.PGrid, 1, "Product")})
                     Desk.Key(screen, Keys.Home)
                     Assert.Equal(kept, Header(vno, "Contra, Salesman"))
                     ' Saving a second time still leaves exactly two lines, one per product.
                     Assert.Equal(2, Lines(vno, "Product").Rows.Count)
                     ' Saved again with a line the database refuses, it fails and stays as stored.
                     AnswerSearch(vno, Sub() Desk.Click(Part(screen, "BTNSearch")))
                     ' Refusing makes the database reject the Package value of row 1 during the
                     ' Home save.
                     Refusing("Sales_Body", screen.PGrid.Rows(1).Cells("Package"), Sub() Desk.Key(screen, Keys.Home))
                     Assert.Contains(vno & " failed, please check the error", Desk.Messages)
                     Assert.Equal(150D, CDec(Header(vno, "InvoiceValue")(0)))
                     ' The stored invoice value of 150 and the two lines are unchanged, so the
                     ' failed save left the bill as it was.
                     Assert.Equal(2, Lines(vno, "Product").Rows.Count)
                     Desk.CtrlKey(screen, Keys.L)
                     ' A number typed with a quote, and a package with an apostrophe, save and load back.
                     AnswerSearch("A'1", Sub() Desk.Click(Part(screen, "BTNSearch")))
                     Fill(screen.PGrid, 0, "Product", "AGY PLATE")
                     screen.PGrid.Rows(0).Cells("Package").Value = "BOX'S"
                     Desk.Key(screen, Keys.Home)
                     Assert.Equal(50D, CDec(Header("A'1", "InvoiceValue")(0)))
                     AnswerSearch("A'1", Sub() Desk.Click(Part(screen, "BTNSearch")))
                     Assert.Equal({"A'1", "50", "AGY PLATE", "BOX'S"}, {Part(screen, "TInvoice").Text, Part(screen, "LInvoicevalue").Text, CellText(screen.PGrid, 0, "Product"), CellText(screen.PGrid, 0, "Package")})
                     ' A new bill whose second line the database refuses leaves none of its lines stored.
                     Desk.CtrlKey(screen, Keys.L)
                     AnswerSearch("AR1", Sub() Desk.Click(Part(screen, "BTNSearch")))
                     Fill(screen.PGrid, 0, "Product", "AGY PLATE")
                     Fill(screen.PGrid, 1, "Product", "AGY PLATE")
                     Refusing("Sales_Body", screen.PGrid.Rows(1).Cells("Package"), Sub() Desk.Key(screen, Keys.Home))
                     Assert.Contains("AR1 failed, please check the error", Desk.Messages)
                     ' Row 0 is accepted and row 1 is refused, yet AR1 has no lines stored, so the
                     ' lines of a new bill are kept all together or not at all.
                     Assert.Equal(0, Lines("AR1", "Product").Rows.Count)
                     Done(screen, Keys.L)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_loaded_bill_is_deleted_by_the_button_or_ctrl_d_on_an_admin_or_manager_password()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("AGY SPOON")
                     ' A one-line bill of the spoon is saved to give a stored bill that can be
                     ' deleted.
                     Dim vno As String = Saved(screen, "AGY SPOON")
                     AnswerSearch(vno, Sub() Desk.Click(Part(screen, "BTNSearch")))
                     AnswerPassword("WRONG")
                     Desk.CtrlKey(screen, Keys.D)
                     Assert.Equal({"Wrong Password! Can't Delete It"}, Desk.Messages)
                     ' With the wrong password, the header is still stored and the loaded bill
                     ' remains on the screen.
                     Assert.Equal({1, 1}, {SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"), screen.PGrid.RowCount})
                     AnswerSearch(vno, Sub() Desk.Click(Part(screen, "BTNSearch")))
                     AnswerPassword("ADMIN")
                     ' The Yes reply answers the delete confirmation that follows the password.
                     Desk.Reply(DialogResult.Yes)
                     Desk.CtrlKey(screen, Keys.D)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                     ' Both the header and the body lines go, so the delete does not leave lines
                     ' without their header.
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     vno = Saved(screen, "AGY SPOON")
                     AnswerSearch(vno, Sub() Desk.Click(Part(screen, "BTNSearch")))
                     AnswerPassword("ADMIN")
                     Desk.Reply(DialogResult.Yes)
                     Desk.Click(screen.BTNDELETE)
                     ' The delete button works as Ctrl+D does: the header is removed, and the
                     ' screen is left with a single row.
                     Assert.Equal({0, 1}, {SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"), screen.PGrid.RowCount})
                     Done(screen, Keys.L)
                 End Sub)
    End Sub

    <Fact>
    Public Sub With_negative_stock_not_allowed_a_line_beyond_the_stock_a_sale_left_is_refused()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("AGY NUT")
                     Fill(screen.PGrid, 0, "Product", "AGY NUT")
                     Fill(screen.PGrid, 0, "Quantity", "5")
                     ' The sale of 5 is saved before negative stock is forbidden, which uses up
                     ' the stock the next lines are checked against.
                     Desk.Key(screen, Keys.Home)
                     WithOption("NEGATIVESTOCK", "NOT ALLOW",
                                Sub()
                                    Fill(screen.PGrid, 0, "Product", "AGY NUT")
                                    Fill(screen.PGrid, 0, "Quantity", "3")
                                    ' The remaining stock allows 2 units but not 3. The quantity
                                    ' cell shows the error as soon as 3 is entered.
                                    Assert.Equal("Negative Stock", screen.PGrid.Rows(0).Cells("Quantity").ErrorText)
                                    Dim vno As String = Part(screen, "TInvoice").Text
                                    Desk.Key(screen, Keys.Home)
                                    Assert.Equal({"Error In 1 Row."}, Desk.Messages)
                                    ' A bill with a flagged row is not saved at all: it gives an
                                    ' error count message, and no header exists under its number.
                                    Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                                    Fill(screen.PGrid, 0, "Quantity", "2")
                                    Desk.Key(screen, Keys.Home)
                                    ' Once the quantity is lowered to 2, the flag is gone and the
                                    ' same number saves.
                                    Assert.Equal(1, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                                End Sub)
                     Done(screen, Keys.L)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_loaded_bill_is_reprinted_and_F12_prints_the_last_bill_saved_as_duplicates()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("AGY FORK")
                     Dim vno As String = Saved(screen, "AGY FORK")
                     ' F12 prints the last saved bill, marked (DUPLICATE), without loading it.
                     Dim last As String = Text(Printed(Sub() Desk.Key(screen, Keys.F12)))
                     Assert.Contains("No: " & vno, last)
                     Assert.Contains("(DUPLICATE)", last)
                     AnswerSearch(vno, Sub() Desk.Click(Part(screen, "BTNSearch")))
                     ' Reprinting a loaded bill is also marked (DUPLICATE).
                     Dim again As String = Text(Printed(Sub() Desk.Click(screen.BTNReprint)))
                     Assert.Contains("No: " & vno, again)
                     Assert.Contains("(DUPLICATE)", again)
                     Done(screen, Keys.L)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_template_menu_saves_the_grids_layout_and_refresh_reads_it_again_on_a_new_bill()
        Desk.Run(Sub()
                     Dim screen = Open()
                     ' The grid starts with 14 visible columns.
                     Assert.Equal(14, screen.PGrid.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible))
                     screen.BTNSaveTemplate.PerformClick()
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     ' The template stores one GridAdjustment row for each grid column, whether
                     ' shown or hidden. The 14 rows with Visiblity=1 match the visible columns.
                     Assert.Equal({screen.PGrid.ColumnCount, 14}, {SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALES_AGENCY'"), SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALES_AGENCY' And Visiblity=1")})
                     NewProduct("AGY MUG")
                     Fill(screen.PGrid, 0, "Product", "AGY MUG")
                     ' Inclrate is hidden in the stored template after the grid already has a
                     ' line, so the refresh below has to read the template again.
                     Assert.True(Cmd_Execute("Update GridAdjustment Set Visiblity='False' Where GridName='SALES_AGENCY' And Field='Inclrate'"))
                     Try
                         Desk.Click(Part(screen, "BTN_Refresh"))
                         ' The refresh applies the stored layout and clears the bill back to one
                         ' row.
                         Assert.False(screen.PGrid.Columns("Inclrate").Visible)
                         Assert.Equal(1, screen.PGrid.RowCount)
                     Finally
                         ' The Finally block shows Inclrate again in the stored template even if
                         ' an assert fails, so later tests open the grid with its 14 visible
                         ' columns.
                         Cmd_Execute("Update GridAdjustment Set Visiblity='True' Where GridName='SALES_AGENCY' And Field='Inclrate'")
                     End Try
                     Done(screen, Keys.L)
                 End Sub)
    End Sub

End Class

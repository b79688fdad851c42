Imports cynetra

''' <summary>
''' The inventory sales voucher and its return (MASTER_INVENTORY), opened from the Sales menu and
''' used as a user does.
''' </summary>
Public Class InventoryTests
    Implements IDisposable

    ''' <summary>
    ''' After each test its products, accounts and return vouchers go again, so that the other screens'
    ''' tests find their lookup lists (the first TOPSEARCH rows) and tables as they expect them.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Price-list and batch rows are deleted before the products because their conditions find
        ' the products by the 'IV %' name; once those products are gone, the subqueries match
        ' nothing and the rows would stay behind.
        For Each condition As String In {"Master_Pricelist Where ProductName In (Select ID From Master_Product Where Name Like 'IV %')", "Master_BatchList Where Product In (Select ID From Master_Product Where Name Like 'IV %')",
                                          "Master_Product Where Name Like 'IV %'", "Master_Account Where Name Like 'IV %'", "SalesReturn_Header Where VNo Like 'ISR-%'", "SalesReturn_Body Where VNo Like 'ISR-%'"}
            ' The result of Cmd_Execute is ignored, so a delete that finds nothing or fails does
            ' not stop the deletes after it.
            Cmd_Execute("Delete From " & condition)
        Next
    End Sub

    ''' <summary>
    ''' With no menu given, the screen opens from Main.InventoryMenu as a sales voucher; passing
    ''' Main.InventoryReturnMenu gives the return voucher, with the ISR- series and the title SALES
    ''' RETURN.
    ''' </summary>
    Private Shared Function Open(Optional ByVal menu As ToolStripMenuItem = Nothing) As MASTER_INVENTORY
        Return Screens.Open(Of MASTER_INVENTORY)(If(menu, Main.InventoryMenu))
    End Function

    ''' <summary>A customer (account type 3) and its salesman (name + " MAN", type 6), picked in the header.</summary>
    Private Shared Function Customer(ByVal screen As MASTER_INVENTORY, ByVal name As String, Optional ByVal limit As Decimal = 0, Optional ByVal phone As String = Nothing) As Integer
        ' Both accounts go in with one statement, so a failure leaves neither behind, and
        ' Assert.True stops the test before the pick. @name fills both Name and FullName.
        Assert.True(Cmd_Execute("Insert Into Master_Account (Name, FullName, AccountType, IsGroup, CreditLimit, Phone1) Values (@name, @name, 3, 'False', @limit, @phone), (@man, @man, 6, 'False', 0, Null)", "@name", name, "@man", name & " MAN", "@limit", limit, "@phone", phone))
        ' The account is picked before the salesman, so the header holds both before any save in
        ' the calling test.
        Pick(screen.TAccount, name)
        Pick(screen.TSalesman, name & " MAN")
        ' The ID comes from the same Min(ID) lookup as every other account check, so it matches
        ' what the save stores when the name is unique.
        Return ID("Master_Account", name)
    End Function

    ''' <summary>
    ''' Min(ID) returns the oldest row when a name occurs twice; a name with no row gives DBNull,
    ''' and CInt then throws, so a misspelt name fails the test at once.
    ''' </summary>
    Private Shared Function ID(ByVal table As String, ByVal name As String) As Integer
        ' Only the value is a parameter; the table name is joined into the SQL text, so callers
        ' pass fixed table names.
        Return CInt(Get_Datatable("Select Min(ID) From " & table & " Where Name=@name", "@name", name).Rows(0)(0))
    End Function

    <Fact>
    Public Sub Opens_a_sales_and_a_return_voucher_New_clears_it_and_closing_waits_for_an_empty_grid()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open()
                     NewProduct("IV FLOUR")
                     ' The screen and InvoiceID read the same series on SALES_Header, so they must
                     ' agree: if IS-12 is the highest saved number, both give IS-13.
                     Assert.Equal(InvoiceID("SALES_INVENTORY", "SALES_Header"), screen.TInvoice.Text)
                     Assert.StartsWith("IS-", screen.TInvoice.Text)
                     ' The sales grid is expected to show exactly 14 columns; hidden columns are
                     ' not counted.
                     Assert.Equal(14, screen.PGrid.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible))
                     ' On the sales voucher only the salesman panel is shown; doctor and patient
                     ' stay hidden.
                     Assert.Equal({False, False, True}, {screen.PDoctor.Visible, screen.PPatient.Visible, screen.PSalesman.Visible})
                     Fill(screen.PGrid, 0, "Product", "IV FLOUR")
                     ' A product without batches gets the batch BASE, and its single default line
                     ' comes to 50, the price every NewProduct line carries in these tests.
                     Assert.Equal({"IV FLOUR", "BASE", "50"}, {screen.PGrid.Rows(0).Cells("Product").Value, screen.PGrid.Rows(0).Cells("BatchNO").Value, CStr(Cell(screen.PGrid, 0, "NetAmount"))})
                     screen.Close()
                     ' Closing with a filled line does not close the form; it shows this message
                     ' and keeps the screen, so the following New acts on the same form.
                     Assert.Equal({"Please data not cleared in SALES"}, Desk.Messages)
                     screen.BTNNew.PerformClick()
                     ' New leaves just the blank entry row and a net of 0.
                     Assert.Equal({1, 0}, {screen.PGrid.RowCount, CInt(Val(screen.NetAmountLBL.Text))})
                     screen.Close()
                     ' With an empty grid, Close goes through and disposes the form.
                     Assert.True(screen.IsDisposed)
                     screen = Open(Main.InventoryReturnMenu)
                     Assert.StartsWith("ISR-", screen.TInvoice.Text)
                     Assert.Equal("SALES RETURN", screen.Text)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Lines_take_a_product_a_batch_a_unit_a_tax_a_free_product_and_a_salesman_and_are_saved()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open()
                     Dim tea As Integer = NewProduct("IV TEA", batch:=1)
                     Dim batch As Integer = NewBatch(tea, "IVT-1", 30)
                     Dim rice As Integer = NewProduct("IV RICE")
                     NewProduct("IV SALT")
                     Assert.True(Cmd_Execute("Insert Into Master_Unit (Name) Values ('IVBAG')"))
                     Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, PurchaseRate, SalesRate, MRPRate, DiscountRate) Values (@id, (Select ID From Master_Unit Where Name='IVBAG'), 25, 900, 1000, 1100, 0)", "@id", rice))
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup, TaxRate) Values ('IV GST 5', 50, 'False', 5), ('IV SELLER', 6, 'False', 0)"))
                     ' The answer to the batch dialog is registered before the Fill that opens it.
                     ' It sets the quantity on the first batch row, so the line takes batch IVT-1
                     ' with quantity 3.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      f.DGV.Rows(0).Cells("BQty").Value = "3"
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Fill(screen.PGrid, 0, "Product", "IV TEA")
                     ' 3 units at 50 give a net of 150.
                     Assert.Equal({"IVT-1", "3", "150"}, {screen.PGrid.Rows(0).Cells("BatchNO").Value, CStr(Cell(screen.PGrid, 0, "Quantity")), CStr(Cell(screen.PGrid, 0, "NetAmount"))})
                     Fill(screen.PGrid, 1, "Product", "IV RICE")
                     ' The unit is typed as a lower-case fragment, and the lookup still settles on
                     ' IVBAG, whose price-list row gives 25 units at a rate of 1000.
                     Fill(screen.PGrid, 1, "Unit", "ivb")
                     Fill(screen.PGrid, 1, "TAX", "IV GST")
                     Fill(screen.PGrid, 1, "FreeProduct", "IV SAL")
                     Fill(screen.PGrid, 1, "Salesman", "IV SELL")
                     ' Tax at the account's rate of 5 on 1000 is 50, so the net is 1000 + 50 =
                     ' 1050. UnitQty 25 comes from the IVBAG price-list row.
                     Assert.Equal({25D, 1000D, 50D, 1050D}, {Cell(screen.PGrid, 1, "UnitQty"), Cell(screen.PGrid, 1, "SalesRate"), Cell(screen.PGrid, 1, "TAXAmount"), Cell(screen.PGrid, 1, "NetAmount")})
                     ' The voucher total adds both lines: 150 + 1050 = 1200.
                     Assert.Equal(1200.0, Val(screen.NetAmountLBL.Text))
                     ' The customer is picked after the lines, which shows the header can be
                     ' filled last.
                     Dim party As Integer = Customer(screen, "IV LINES")
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     Assert.Empty(Desk.Messages)
                     ' The header's contra is the SALES account. Its salesman is the header pick,
                     ' not a line's.
                     Assert.Equal({CObj(party), ID("Master_Account", "IV LINES MAN"), ID("Master_Account", "SALES"), 1200D}, Header(vno, "Account, Salesman, Contra, NetAmount"))
                     Dim saved As DataTable = Lines(vno, "Product, BatchNo, Quantity, FreeProduct, Salesman, Tax, NetAmount")
                     ' Only the first five columns are compared. The tea line has no free product
                     ' and no line salesman of its own, so both are stored as DBNull.
                     Assert.Equal({CObj(tea), batch, 3D, DBNull.Value, DBNull.Value}, saved.Rows(0).ItemArray.Take(5))
                     ' The rice line stores a quantity of 1 (one bag) and no batch. Its free
                     ' product, line salesman and tax are the accounts and product picked by
                     ' partial text.
                     Assert.Equal({CObj(rice), DBNull.Value, 1D, ID("Master_Product", "IV SALT"), ID("Master_Account", "IV SELLER"), ID("Master_Account", "IV GST 5"), 1050D}, saved.Rows(1).ItemArray)
                     ' After a successful save the grid is back to its single blank row, ready for
                     ' the next voucher.
                     Assert.Equal(1, screen.PGrid.RowCount)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_batch_box_adds_lines_by_code_and_the_quantity_box_sets_the_line()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open()
                     ' DefaultQty 1 makes each scan of the code add one unit.
                     Assert.True(Cmd_Execute("Update Master_Product Set DefaultQty=1 Where ID=@id", "@id", NewProduct("IV SUGAR")))
                     NewBatch(NewProduct("IV COFFEE", batch:=1), "IVC-1", 30)
                     Pick(screen.TBatchNo, "IV SUGAR")
                     Pick(screen.TBatchNo, "IV SUGAR")
                     ' The second scan of the same code raises the first line to 2 instead of
                     ' adding a row; the row count of 2 includes the blank entry row.
                     Assert.Equal({2, 2}, {screen.PGrid.RowCount, CInt(Cell(screen.PGrid, 0, "Quantity"))})
                     Pick(screen.TBatchNo, "IVC-1")
                     ' A batch code finds its product and batch and adds them as a new line.
                     Assert.Equal({"IV COFFEE", "IVC-1"}, {screen.PGrid.Rows(1).Cells("Product").Value, screen.PGrid.Rows(1).Cells("BatchNO").Value})
                     ' The quantity box sets the line added last, the coffee line in row 1.
                     Pick(screen.TQuantity, "4")
                     ' 4 × 50 = 200 for coffee, plus sugar at 2 × 50 = 100, gives a total of 300.
                     Assert.Equal({4D, 200D, 300D}, {Cell(screen.PGrid, 1, "Quantity"), Cell(screen.PGrid, 1, "NetAmount"), CDec(Val(screen.NetAmountLBL.Text))})
                     ' A quantity typed before the code is the quantity the code adds.
                     screen.TQuantity.Text = "3"
                     Pick(screen.TBatchNo, "IV SUGAR")
                     ' Quantity 3 is typed first and the code scanned after it, so the sugar line
                     ' goes from 2 to 5.
                     Assert.Equal(5D, Cell(screen.PGrid, 0, "Quantity"))
                     screen.BTNCancel.PerformClick()
                     ' Cancel drops every line, leaving only the blank row.
                     Assert.Equal(1, screen.PGrid.RowCount)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_price_list_gives_its_rate_the_MRP_total_counts_each_lines_quantity_and_textiles_lines_get_a_salesman()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open()
                     Dim oil As Integer = NewProduct("IV OIL")
                     NewProduct("IV GHEE")
                     ' SalesRate1 holds the PRICE1 rate, 45 for oil.
                     Assert.True(Cmd_Execute("Update Master_Pricelist Set SalesRate1=45 Where ProductName=@id", "@id", oil))
                     ' The price list is picked before any line, so the lines take their rate from
                     ' it.
                     Pick(screen.TPricelist, "PRICE1")
                     ' The lines are filled only while the TEXTILES option is set to 1, because
                     ' that option gives each line a salesman.
                     WithOptions(Sub()
                                     Fill(screen.PGrid, 0, "Product", "IV OIL")
                                     Fill(screen.PGrid, 0, "Quantity", "2")
                                     Fill(screen.PGrid, 1, "Product", "IV GHEE")
                                     Fill(screen.PGrid, 1, "Quantity", "3")
                                 End Sub, "TEXTILES", "1")
                     ' 2 × 45 = 90.
                     Assert.Equal({45D, 90D}, {Cell(screen.PGrid, 0, "SalesRate"), Cell(screen.PGrid, 0, "NetAmount")})
                     ' The MRP total is summed over the quantities 2 and 3, not over one unit per
                     ' line.
                     Assert.Equal({"PRICE1", "275"}, {screen.TPricelist.Text, screen.MRPRateLBL.Text})
                     ' The ghee line expects the salesman account with the lowest ID of type 6.
                     Assert.Equal(SingleString("Select Name From Master_Account Where ID=(Select Min(ID) From Master_Account Where AccountType=6)"), screen.PGrid.Rows(1).Cells("Salesman").Value)
                     screen.BTNCancel.PerformClick()
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Saving_needs_the_shown_header_lookups_lines_without_errors_and_room_in_the_credit_limit()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open()
                     NewProduct("IV BREAD")
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     ' A save with no customer only sets the error label; Desk.Messages stays
                     ' empty.
                     Assert.Equal("Required Customer!", screen.ErrorLable.Text)
                     Customer(screen, "IV CREDIT", limit:=100)
                     ' With a customer but no lines, this save gives "No Rows Found".
                     screen.BTNSave.PerformClick()
                     Fill(screen.PGrid, 0, "Product", "IV NOWHERE")
                     ' An unknown product marks the row with every field it could not resolve.
                     Assert.Equal("Error: Qty;Product;Unit;Tax;", screen.PGrid.Rows(0).ErrorText)
                     ' This save refuses with "Error In 1 Row." because of the marked row.
                     screen.BTNSave.PerformClick()
                     Fill(screen.PGrid, 0, "Product", "IV BREAD")
                     Fill(screen.PGrid, 0, "Quantity", "3")
                     ' 3 × 50 = 150 against a limit of 100 on a balance of 0, so the credit check
                     ' refuses the save.
                     screen.BTNSave.PerformClick()
                     ' One message per refused save, in the order the saves were made.
                     Assert.Equal({"No Rows Found", "Error In 1 Row.", "Maximum(100) Credit Limit Exceeded Including This Bill (0 + 150)"}, Desk.Messages)
                     ' None of the refused saves stored a header.
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                     screen.BTNCancel.PerformClick()
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Print_saves_prints_and_texts_the_party_and_the_cash_dialog_takes_the_cash()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open()
                     NewProduct("IV JAM")
                     ' Giving the customer a phone makes the save send a text, which lands in
                     ' sms.txt beside the test binaries.
                     Customer(screen, "IV PHONE", phone:="9000000014")
                     Fill(screen.PGrid, 0, "Product", "IV JAM")
                     ' The number is read before Print, because Print saves the voucher and the
                     ' screen then moves on to the next number.
                     Dim vno As String = screen.TInvoice.Text
                     Assert.Contains("No: " & vno, Text(Printed(Sub() screen.BTNPrint.PerformClick())))
                     ' Exactly one text must match this phone, this voucher and the amount of 50.
                     Assert.Single(IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sms.txt")).Where(Function(sms) sms.StartsWith("9000000014" & vbTab) And sms.Contains(vno & " ") And sms.Contains("Rs.50.00 has been saved")))
                     ' The saved voucher cleared the header, so a new customer is picked for the
                     ' second bill.
                     Customer(screen, "IV CASH DIALOG")
                     Fill(screen.PGrid, 0, "Product", "IV JAM")
                     vno = screen.TInvoice.Text
                     ' With SALESCASHDIALOG on, the save opens the INVOICE_BILL cash dialog; its
                     ' answer is registered before the Save click.
                     WithOptions(Sub()
                                     Desk.Answer(Of INVOICE_BILL)(Sub(f)
                                                                      f.TCash.Text = "20"
                                                                      f.BTNOK.PerformClick()
                                                                  End Sub)
                                     screen.BTNSave.PerformClick()
                                 End Sub, "SALESCASHDIALOG", "1")
                     Assert.Empty(Desk.Messages)
                     ' The cash of 20 is saved with the CASH account.
                     Assert.Equal({CObj(20D), ID("Master_Account", "CASH")}, Header(vno, "CashReceipt, CashAccount"))
                     ' The last-bill label shows the amount of the bill just saved.
                     Assert.StartsWith("Rs.50", screen.LastbilltimeLBL.Text)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_points_customer_picked_with_F1_or_Ctrl_F1_earns_points_and_a_discount_saved_with_the_bill()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open()
                     NewProduct("IV HONEY")
                     Dim party As Integer = Customer(screen, "IV POINTS")
                     WithOptions(Sub()
                                     Fill(screen.PGrid, 0, "Product", "IV HONEY")
                                     ' 4 × 50 = 200 before any points.
                                     Fill(screen.PGrid, 0, "Quantity", "4")
                                     AnswerSearch("IV POINTS", Sub() Desk.Key(screen, Keys.F1))
                                     ' The customer found through F1 earns 2 points and a discount
                                     ' of 2, so the net is 200 − 2 = 198.
                                     Assert.Equal({"2", "2", "198"}, {screen.CPointLbl.Text, screen.PointDiscountLBL.Text, screen.NetAmountLBL.Text})
                                     ' Setting the tag to 0 clears the F1 pick, so the name shown
                                     ' next can only come from the Ctrl+F1 dialog.
                                     screen.PointsIDLbl.Tag = 0
                                     Desk.Answer(Of POINTSCUSTOMER)(Sub(f)
                                                                        f.TPOINTSID.Text = "IV POINTS"
                                                                        f.BTNOK.PerformClick()
                                                                    End Sub)
                                     Desk.CtrlKey(screen, Keys.F1)
                                     Assert.Equal("IV POINTS-IV POINTS", screen.PointsIDLbl.Text)
                                     Dim vno As String = screen.TInvoice.Text
                                     screen.BTNSave.PerformClick()
                                     ' The bill stores the points customer and the discount, and
                                     ' its net is already reduced.
                                     Assert.Equal({CObj(party), 2D, 198D}, Header(vno, "PointsCustomer, PointDiscount, NetAmount"))
                                     ' The points row records the 2 points as credit, debit and
                                     ' amount.
                                     Assert.Equal({CObj(party), 2D, 2D, 2D}, Get_Datatable("Select PointsCustomer, Credit, Debit, Amount From PointsIssue Where VNo=@vno", "@vno", vno).Rows(0).ItemArray)
                                 End Sub, "POINTS", "1", "POINTSDISCOUNT", "1")
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_sales_order_or_delivery_note_of_the_party_is_pulled_in_and_billed()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open()
                     Dim cumin As Integer = NewProduct("IV CUMIN")
                     Dim party As Integer = Customer(screen, "IV ORDERS")
                     For Each kind As String In {"SalesOrder", "DeliveryNote"}
                         Dim no As String = If(kind = "SalesOrder", "SO-14", "DN-14")
                         ' Each order header carries the party and its salesman, so pulling the
                         ' order in also brings the salesman into the screen.
                         Assert.True(Cmd_Execute("Insert Into " & kind & "_Header (VNo, Account, Salesman, Pricelist, TowardsVNo, Date) Values (@vno, @party, @man, '', '', '01/10/2024')", "@vno", no, "@party", party, "@man", ID("Master_Account", "IV ORDERS MAN")))
                         ' 5 units at 50, with the product's default unit and tax read by
                         ' subquery.
                         Assert.True(Cmd_Execute("Insert Into " & kind & "_Body (VNo, Product, Unit, Quantity, SalesRate, Inclrate, Tax) Values (@vno, @product, (Select DefaultUnit From Master_Product Where ID=@product), 5, 50, 0, (Select Tax From Master_Product Where ID=@product))", "@vno", no, "@product", cumin))
                         AnswerSearch(no, Sub() If kind = "SalesOrder" Then screen.BTNOrder.PerformClick() Else screen.BTNDelivery.PerformClick())
                         ' The pulled line keeps the whole quantity of 5 and the order's number,
                         ' and the header salesman comes from the order.
                         Assert.Equal({"IV CUMIN", "5", no, "IV ORDERS MAN"}, {screen.PGrid.Rows(0).Cells("Product").Value, CStr(Cell(screen.PGrid, 0, "Quantity")), screen.PGrid.Rows(0).Cells("OrderDeliveryVNo").Value, screen.TSalesman.Text})
                         ' Only 2 of the 5 units are billed.
                         Fill(screen.PGrid, 0, "Quantity", "2")
                         AnswerCharges()
                         ' One net charge is added, so its row can be counted after the save.
                         screen.BTNNetcharges.PerformClick()
                         Dim vno As String = screen.TInvoice.Text
                         screen.BTNSave.PerformClick()
                         Assert.Equal(1, SingleInteger("Select Count(*) From Netcharges_Body Where VNo='" & vno & "'"))
                         ' The order or delivery number is compared in lower case against the
                         ' stored column.
                         Assert.Equal({CObj(no.ToLower), 2D}, Lines(vno, If(kind = "SalesOrder", "OrderNo", "DeliveryNo") & ", Quantity").Rows(0).ItemArray)
                         ' 5 ordered − 2 billed leaves 3 open. Appending "" turns a DBNull into
                         ' text, so Val gives 0 instead of throwing.
                         Assert.Equal(3.0, Val(Get_Datatable("Select Quantity From Orderreport Where VNo=@vno", "@vno", no).Rows(0)(0) & ""))
                         ' The save cleared the header, so a new customer, named after the kind to
                         ' stay unique, is picked for the next pass.
                         Customer(screen, "IV ORDERS " & kind)
                     Next
                     Assert.Empty(Desk.Messages)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Net_charges_are_added_saved_with_their_type_and_remarks_and_shown_again()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open()
                     NewProduct("IV PEAS")
                     Customer(screen, "IV CHARGES")
                     Fill(screen.PGrid, 0, "Product", "IV PEAS")
                     AnswerCharges("Remarks5", "LORRY", "Remarks6", "FREIGHT")
                     screen.BTNNetcharges.PerformClick()
                     ' The net charge of 15 on the 50 line gives 65.
                     Assert.Equal(65.0, Val(screen.NetAmountLBL.Text))
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     Assert.Equal({CObj(15D), 65D}, Header(vno, "Netcharges, NetAmount"))
                     ' The charge is stored as type Add against CASH, with 15 as credit and
                     ' amount, along with both remarks.
                     Assert.Equal({CObj("Add"), ID("Master_Account", "CASH"), 0D, 15D, 15D, "LORRY", "FREIGHT"}, Get_Datatable("Select Type, Account, Debit, Credit, Amount, Remarks5, Remarks6 From Netcharges_Body Where VNo=@vno", "@vno", vno).Rows(0).ItemArray)
                     AnswerSearch(vno, Sub() screen.BTNSearch.PerformClick())
                     Dim shown As String() = {}
                     ' The dialog's first row is captured into shown through the closure, then the
                     ' dialog is cancelled so nothing changes.
                     Desk.Answer(Of MASTER_NETCHARGES)(Sub(f)
                                                           shown = {f.DGV.Rows(0).Cells("type").Value, f.DGV.Rows(0).Cells("Account").Value, f.DGV.Rows(0).Cells("Amount").Value, f.DGV.Rows(0).Cells("Remarks6").Value}
                                                           f.DialogResult = DialogResult.Cancel
                                                       End Sub)
                     Desk.CtrlKey(screen, Keys.G)
                     ' The amount is shown as formatted text, "15.00".
                     Assert.Equal({"Add", "CASH", "15.00", "FREIGHT"}, shown)
                     screen.BTNCancel.PerformClick()
                     ' Edited and saved again its charge stays; a charge the database refuses keeps it and
                     ' says so; every charge taken out in the dialog takes it away.
                     Dim Edit = Sub(charges As Action)
                                    ' Every edit first reloads the voucher and unlocks it.
                                    Reopen(vno, screen.BTNSearch, screen.BTNEdit)
                                    ' In a one-line If, the statement after the colon also belongs
                                    ' to the Then, so Ctrl+G is pressed only when charges are
                                    ' given.
                                    If charges IsNot Nothing Then charges() : Desk.CtrlKey(screen, Keys.G)
                                    screen.BTNSave.PerformClick()
                                End Sub
                     Edit(Nothing)
                     ' Saving an unchanged voucher again keeps one charge row; it does not add a
                     ' second.
                     Assert.Equal(1, SingleInteger("Select Count(*) From Netcharges_Body Where VNo='" & vno & "'"))
                     ' "15/-" is an amount the database refuses.
                     Edit(Sub() AnswerCharges("Amount", "15/-"))
                     Assert.Contains(vno & " net charges storing failed, please check the error", Desk.Messages)
                     ' After the refused save the old charge row is still there.
                     Assert.Equal(1, SingleInteger("Select Count(*) From Netcharges_Body Where VNo='" & vno & "'"))
                     Edit(Sub() Desk.Answer(Of MASTER_NETCHARGES)(Sub(f)
                                                                      f.DGV.Rows.Clear()
                                                                      f.BTNOK.PerformClick()
                                                                  End Sub))
                     ' A dialog saved with no rows removes the voucher's charges.
                     Assert.Equal(0, SingleInteger("Select Count(*) From Netcharges_Body Where VNo='" & vno & "'"))
                     screen.BTNCancel.PerformClick()
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_saved_voucher_loads_with_its_own_header_salesman_and_is_edited_with_an_admin_password_and_a_net_charge()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open()
                     NewProduct("IV SOAP")
                     Customer(screen, "IV EDIT")
                     ' A second salesman, so the line's salesman can differ from the header's.
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup) Values ('IV LINEMAN', 6, 'False')"))
                     Fill(screen.PGrid, 0, "Product", "IV SOAP")
                     Fill(screen.PGrid, 0, "Salesman", "IV LINEMAN")
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     AnswerSearch(vno, Sub() screen.BTNSearch.PerformClick())
                     ' On reload the line keeps IV LINEMAN while the header shows its own
                     ' salesman.
                     Assert.Equal({"IV SOAP", "IV LINEMAN", "IV EDIT", "IV EDIT MAN", vno}, {screen.PGrid.Rows(0).Cells("Product").Value, screen.PGrid.Rows(0).Cells("Salesman").Value, screen.TAccount.Text, screen.TSalesman.Text, screen.TInvoice.Text})
                     ' A loaded voucher is read-only, with Save hidden and Edit shown.
                     Assert.Equal({False, True, True}, {screen.BTNSave.Visible, screen.BTNEdit.Visible, screen.PGrid.ReadOnly})
                     AnswerPassword("WRONG")
                     screen.BTNEdit.PerformClick()
                     ' A wrong password leaves the grid locked.
                     Assert.True(screen.PGrid.ReadOnly)
                     AnswerPassword("ADMIN", True)
                     screen.BTNEdit.PerformClick()
                     Assert.False(screen.PGrid.ReadOnly)
                     ' 3 × 50 = 150; with the charge of 15 the net becomes 165.
                     Fill(screen.PGrid, 0, "Quantity", "3")
                     AnswerCharges("Remarks6", "FREIGHT")
                     screen.BTNNetcharges.PerformClick()
                     screen.BTNSave.PerformClick()
                     ' The edit asks for confirmation once; no other message appears.
                     Assert.Equal({"Confirm To Edit This " & vno & " Voucher?"}, Desk.Messages)
                     Assert.Equal({CObj(165D), 15D, ID("Master_Account", "IV EDIT MAN")}, Header(vno, "NetAmount, Netcharges, Salesman"))
                     Assert.Equal({CObj(15D), "FREIGHT"}, Get_Datatable("Select Amount, Remarks6 From Netcharges_Body Where VNo=@vno", "@vno", vno).Rows.Cast(Of DataRow).Single().ItemArray)
                     Assert.Equal({CObj(3D), ID("Master_Account", "IV LINEMAN")}, Lines(vno, "Quantity, Salesman").Rows.Cast(Of DataRow).Single().ItemArray)
                     ' Saved again with a line the database refuses, it fails and keeps its header and line.
                     Reopen(vno, screen.BTNSearch, screen.BTNEdit)
                     Fill(screen.PGrid, 0, "Quantity", "4")
                     ' Refusing makes the Sales_Body insert fail through the Package cell during
                     ' the save.
                     Refusing("Sales_Body", screen.PGrid.Rows(0).Cells("Package"), Sub() screen.BTNSave.PerformClick())
                     Assert.Contains(vno & " failed, please check the error", Desk.Messages)
                     ' The failed save leaves the stored voucher as it was: 165, with a charge of
                     ' 15.
                     Assert.Equal({CObj(165D), 15D, ID("Master_Account", "IV EDIT MAN")}, Header(vno, "NetAmount, Netcharges, Salesman"))
                     ' The line is still at quantity 3, not the 4 typed before the failed save.
                     Assert.Equal({CObj(3D), ID("Master_Account", "IV LINEMAN")}, Lines(vno, "Quantity, Salesman").Rows.Cast(Of DataRow).Single().ItemArray)
                     screen.BTNCancel.PerformClick()
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_saved_voucher_is_reprinted_with_and_without_the_print_dialog_printed_in_a_range_and_deleted_with_a_password()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open()
                     NewProduct("IV WAX")
                     Customer(screen, "IV REPRINT")
                     Fill(screen.PGrid, 0, "Product", "IV WAX")
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     ' A line stored without a tax loads, with no error.
                     Assert.True(Cmd_Execute("Update Sales_Body Set Tax=Null Where VNo=@vno", "@vno", vno))
                     AnswerSearch(vno, Sub() Desk.CtrlKey(screen, Keys.H))
                     ' A reprint is marked (DUPLICATE).
                     Assert.Contains("(DUPLICATE)", Text(Printed(Sub() screen.BTNReprint.PerformClick())))
                     ' The print dialog is answered OK before BTNSetreprint opens it.
                     Desk.Answer(Of Form)(Sub(dialog) dialog.DialogResult = DialogResult.OK)
                     Assert.Contains("No: " & vno, Text(Printed(Sub() screen.BTNSetreprint.PerformClick())))
                     ' The number of the last saved voucher is the next number minus one, e.g.
                     ' IS-8 gives IS-7; Substring(3) drops the "IS-".
                     Dim last As String = "IS-" & (CInt(InvoiceID("SALES_INVENTORY", "SALES_Header").Substring(3)) - 1)
                     ' The range dialog of the multi-print is accepted with OK.
                     Desk.Answer(Of Form)(Sub(dialog) dialog.DialogResult = DialogResult.OK)
                     Assert.Contains("No: " & last, Text(Printed(Sub() screen.BTN_Multiprint.PerformClick())))
                     For Each word As String In {"WRONG", "ADMIN"}
                         AnswerPassword(word, word = "ADMIN")
                         screen.BTNDELETE.PerformClick()
                         ' After the refused delete the voucher is loaded again, so the ADMIN pass
                         ' deletes the same voucher.
                         If word = "WRONG" Then AnswerSearch(vno, Sub() screen.BTNSearch.PerformClick())
                     Next
                     ' The wrong password is refused; the right one asks for confirmation and then
                     ' deletes.
                     Assert.Equal({"Wrong Password! Can't Delete It", "Confirm To Delete This " & vno & " Voucher?", "Deleted Successfully"}, Desk.Messages)
                     ' The header and the lines are both gone.
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'") + SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     ' The screen is reset to a fresh, unsaved number with the blank row.
                     Assert.Equal({1, 0}, {screen.PGrid.RowCount, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & screen.TInvoice.Text & "'")})
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_number_missing_from_the_return_series_is_offered_as_a_blank_voucher_and_filled_after_an_edit()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open(Main.InventoryReturnMenu)
                     NewProduct("IV RETURNED")
                     ' Only ISR-900 is stored, so the series has a gap at ISR-899.
                     Assert.True(Cmd_Execute("Insert Into SalesReturn_Header (VNo, Date, Pricelist, TowardsVNo) Values ('ISR-900', '01/10/2024', '', '')"))
                     ' Yes is queued for the question asking whether the blank number is wanted.
                     Desk.Reply(DialogResult.Yes)
                     AnswerSearch("ISR-899", Sub() screen.BTNSearch.PerformClick())
                     ' The missing number loads as a voucher with Edit shown.
                     Assert.Equal({"ISR-899", "True"}, {screen.TInvoice.Text, screen.BTNEdit.Visible.ToString})
                     AnswerPassword("ADMIN", True)
                     screen.BTNEdit.PerformClick()
                     Customer(screen, "IV RETURNER")
                     Fill(screen.PGrid, 0, "Product", "IV RETURNED")
                     screen.BTNSave.PerformClick()
                     Assert.Equal({"Blank Voucher, Do You Need ISR-899?", "Confirm To Edit This ISR-899 Voucher?"}, Desk.Messages)
                     ' The filled blank voucher has a net of 50 and the SALESRETURN contra.
                     Assert.Equal({CObj(50D), ID("Master_Account", "SALESRETURN")}, Header("ISR-899", "NetAmount, Contra", "SALESRETURN"))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_template_saves_the_grid_and_header_layout_which_the_screen_then_opens_with()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open(Main.InventoryReturnMenu)
                     ' Ctrl+T saves the template of this return screen.
                     Desk.CtrlKey(screen, Keys.T)
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     ' One grid row is stored per grid column.
                     Assert.Equal(screen.PGrid.ColumnCount, SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALESRETURN_INVENTORY'"))
                     ' 13 header fields are stored.
                     Assert.Equal(13, SingleInteger("Select Count(*) From HeaderAdjustment Where HeaderName='SALESRETURN_INVENTORY'"))
                     screen.Close()
                     Try
                         ' The renamed label is read back only when the screen is opened again.
                         Assert.True(Cmd_Execute("Update HeaderAdjustment Set LabelName='CUSTOMER' Where HeaderName='SALESRETURN_INVENTORY' And Field='TAccount'"))
                         screen = Open(Main.InventoryReturnMenu)
                         ' The return screen shows the stored label, hides the doctor panel and
                         ' shows the towards-voucher panel.
                         Assert.Equal({"CUSTOMER", "False", "True"}, {screen.LAccount.Text, screen.PDoctor.Visible.ToString, screen.PTowardsVno.Visible.ToString})
                         screen.Close()
                     Finally
                         ' Runs even when an assertion fails, so other tests' screens open without
                         ' the renamed label; the TDoctor and TPatient rows stay.
                         Cmd_Execute("Delete From HeaderAdjustment Where HeaderName='SALESRETURN_INVENTORY' And Field Not In ('TDoctor', 'TPatient')")
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_temp_settings_show_the_benefit_column_and_the_row_menu_edits_the_lines_product_and_deletes_the_line()
        Desk.Run(Sub()
                     Dim screen As MASTER_INVENTORY = Open()
                     ' The temp settings are expected to make the BENEFIT column visible.
                     Benefit_Shown(screen.BTN_TEMP_SETTINGS, screen.BENEFIT)
                     NewProduct("IV NUTS")
                     NewProduct("IV FIGS")
                     Fill(screen.PGrid, 0, "Product", "IV NUTS")
                     Fill(screen.PGrid, 1, "Product", "IV FIGS")
                     ' The grid and the Product column each carry their own context menu.
                     Assert.Equal({screen.CMS, screen.Goto_CMS}, {screen.PGrid.ContextMenuStrip, screen.Product.ContextMenuStrip})
                     ' The current cell decides which line's product the editor opens, here IV
                     ' FIGS.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(1).Cells("Quantity")
                     Dim edited As String = ""
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                       ' The product name is read from the editor, then the
                                                       ' editor is cancelled.
                                                       edited = f.PFields.Controls("TName").Text
                                                       f.BTNCancel.PerformClick()
                                                   End Sub)
                     screen.EditProduct.PerformClick()
                     Assert.Equal("IV FIGS", edited)
                     Delete_Row(screen.PGrid, screen.CMSDelete)
                     ' The figs line is removed, leaving the nuts line and the blank row, with a
                     ' net of 50.
                     Assert.Equal({2, 50}, {screen.PGrid.RowCount, CInt(Val(screen.NetAmountLBL.Text))})
                     screen.BTNCancel.PerformClick()
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_cashiers_date_is_kept_until_Ctrl_I_takes_an_admin_password()
        Desk.Run(Sub()
                     LogIn()
                     ' The user type is CASHIER only inside the Try; the Finally restores ADMIN
                     ' for the tests that follow.
                     Main.Usertype.Text = "CASHIER"
                     Try
                         WithOptions(Sub()
                                         Dim screen As MASTER_INVENTORY = Open()
                                         screen.TDate.Value = Today.AddDays(-1)
                                         ' For a cashier, changing the date is undone and the date
                                         ' stays today.
                                         Assert.Equal(Today, screen.TDate.Value.Date)
                                         For Each word As String In {"WRONG", "ADMIN"}
                                             AnswerPassword(word, word = "ADMIN")
                                             ' The wrong password is refused first; then ADMIN
                                             ' unlocks the date.
                                             Desk.CtrlKey(screen, Keys.I)
                                         Next
                                         screen.TDate.Value = Today.AddDays(-1)
                                         ' Once unlocked, the earlier date stays.
                                         Assert.Equal(Today.AddDays(-1), screen.TDate.Value.Date)
                                         Assert.Equal({"Sorry,password failed", "Date option enabled temporary"}, Desk.Messages)
                                         screen.Close()
                                     End Sub, "SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER", "1")
                     Finally
                         Main.Usertype.Text = "ADMIN"
                     End Try
                 End Sub)
    End Sub

End Class

Imports cynetra

''' <summary>
''' The supermarket counter bill (MASTER_SALES_SUPERMART), opened from the Sales menu: lines come
''' from the entry boxes, the bill is saved under the prefix SALES in the series of SUPERMART.
''' </summary>
Public Class SalesSupermartTests

    ''' <summary>
    ''' Every test gets its screen through Screens.Open with the supermarket menu entry. The hold
    ''' and template tests call this again after closing a screen, so the new instance shows what
    ''' the earlier one stored.
    ''' </summary>
    Private Shared Function Opened() As MASTER_SALES_SUPERMART
        Return Screens.Open(Of MASTER_SALES_SUPERMART)(Main.SupermartMenu)
    End Function

    ''' <summary>
    ''' Name and Barcode are both set to the name, so scanning the name finds the product. SalesRate
    ''' and MRP take the rate, PurchaseRate is fixed at 1, and Tax is the lowest account ID with the
    ''' given tax name. A price-list row of unit 1 and qty 1 at the rate becomes the default unit,
    ''' and the product ID is returned for later SQL.
    ''' </summary>
    Private Shared Function Product(ByVal name As String, ByVal rate As Decimal, Optional ByVal inclusive As Integer = 0, Optional ByVal tax As String = "TAX 0%", Optional ByVal batched As Integer = 0) As Integer
        Assert.True(Cmd_Execute("Insert Into Master_Product (Name, Barcode, SalesRate, MRP, PurchaseRate, InclRate, Batch, IsGroup, Tax) Values (@name, @name, @rate, @rate, 1, @incl, @batch, 'False', (Select Min(ID) From Master_Account Where Name=@tax))", "@name", name, "@rate", rate, "@incl", inclusive, "@batch", batched, "@tax", tax))
        ' The ID is read back by the name just inserted, so each product needs a name no other row
        ' shares; every name used here starts with "SM " and differs from the rest.
        Dim id As Integer = SingleInteger("Select ID From Master_Product Where Name='" & name & "'")
        Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, SalesRate, MRPRate) Values (@id, 1, 1, @rate, @rate)", "@id", id, "@rate", rate))
        ' The price-list row inserted just above is taken as the one with the highest ID and set
        ' as the product's default unit.
        Assert.True(Cmd_Execute("Update Master_Product Set DefaultUnit=(Select Max(ID) From Master_Pricelist) Where ID=@id", "@id", id))
        Return id
    End Function

    ''' <summary>
    ''' This puts the cash in the box and raises OnGotFocus without pressing Enter. The screen then
    ''' treats the cashier as being in the cash box, but nothing is saved yet. The hold and save
    ''' tests need exactly that before they click a slot or a button.
    ''' </summary>
    Private Shared Sub Tender(ByVal screen As MASTER_SALES_SUPERMART, ByVal cash As String)
        screen.TCashreceipt.Text = cash
        Desk.Raise(screen.TCashreceipt, "OnGotFocus", EventArgs.Empty)
    End Sub

    ''' <summary>Tenders cash in the highlighted cash box and presses Enter there, which saves.</summary>
    Private Shared Sub Pay(ByVal screen As MASTER_SALES_SUPERMART, ByVal cash As String)
        ' The got-focus handling has to run before Enter; the credit test shows that Ctrl+S from
        ' elsewhere stores nothing.
        Tender(screen, cash)
        Desk.Key(screen.TCashreceipt, Keys.Enter)
    End Sub

    ''' <summary>
    ''' The column can be any SQL expression, as in the date test's Convert. The result comes back
    ''' as text, so money columns compare in their stored scale, such as "80.00".
    ''' </summary>
    Private Shared Function Header(ByVal vno As String, ByVal column As String) As String
        Return SingleString("Select " & column & " From Sales_Header Where VNo='" & vno & "'")
    End Function

    <Fact>
    Public Sub Opens_from_the_sales_menu_as_a_new_bill_and_New_clears_it()
        Desk.Run(Sub()
                     Product("SM OPEN SOAP", 25)
                     Dim screen As MASTER_SALES_SUPERMART = Opened()
                     Assert.Equal("SUPERMART", screen.Salestype.Text)
                     ' The label text shows the series, while the Tag carries the SALES account
                     ' ID; the save test finds that same ID in the saved bill's Contra column.
                     Assert.Equal(SingleInteger("Select ID From Master_Account Where Name='SALES'"), CInt(screen.Salestype.Tag))
                     Assert.StartsWith("SM-", Part(screen, "TInvoice").Text)
                     ' The date box uses the long form with doubled spaces and commas; the F2 test
                     ' expects the same pattern for a picked date.
                     Assert.Equal(Format(Now, "dddd,  dd , MMMM,  yyyy"), Part(screen, "TDate").Text)
                     Assert.Equal("CASH", Part(screen, "TAccount").Text)
                     Assert.Equal("CYNETRA", screen.LCompanyname.Text)
                     ' The saved layout: only its columns show, with its captions.
                     Assert.True(screen.Product.Visible)
                     Assert.Equal("TAX", screen.TAXAmount.HeaderText)
                     Assert.False(screen.PurchaseRate.Visible)
                     Scan(screen.TBatchNo, "SM OPEN SOAP")
                     Assert.Equal(1, screen.PGrid.RowCount)
                     ' Ctrl+N drops the scanned line. The empty bill's value then shows with two
                     ' decimals, unlike the whole "40" shown once a line exists.
                     Desk.Key(screen, Keys.Control Or Keys.N)
                     Assert.Equal(0, screen.PGrid.RowCount)
                     Assert.Equal("0.00", Part(screen, "LInvoicevalue").Text)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_line_comes_from_a_barcode_or_a_batch_and_the_boxes_set_its_quantity_rate_MRP_and_discount()
        Desk.Run(Sub()
                     Product("SM LINE RICE", 40)
                     ' With batched set, the barcode opens a batch dialog instead of adding a
                     ' line. The two batches sell at 90 and 80.
                     Dim oil As Integer = Product("SM LINE OIL", 100, batched:=1)
                     Assert.True(Cmd_Execute("Insert Into Master_BatchList (Product, BatchNo, SalesRate, MRP, Quantity) Values (@p, 'OIL-B1', 90, 95, 7), (@p, 'OIL-B2', 80, 85, 3)", "@p", oil))
                     Dim screen As MASTER_SALES_SUPERMART = Opened()
                     Scan(screen.TBatchNo, "SM LINE RICE")
                     Dim rice As DataGridViewRow = screen.PGrid.Rows(0)
                     Assert.Equal("SM LINE RICE", rice.Cells("Product").Value)
                     ' A product not kept in batches gets the batch "BASE".
                     Assert.Equal("BASE", rice.Cells("BatchNO").Value)
                     Assert.Equal(1, Val(rice.Cells("Quantity").Value))
                     Assert.Equal("40", Part(screen, "LInvoicevalue").Text)
                     screen.TQuantity.Text = "3"
                     ' The quantity box acts on the scanned line: 3 × 40 = 120.
                     Assert.Equal(120, Val(rice.Cells("NetAmount").Value))
                     screen.TRate.Text = "50"
                     screen.TMrp.Text = "60"
                     screen.TDiscount.Text = "10"
                     ' The discount box is a percentage: 3 × 50 = 150, less 10% = 135. The MRP box
                     ' changes only MRPRate, not the net.
                     Assert.Equal(135, Val(rice.Cells("NetAmount").Value))
                     Assert.Equal(60, Val(rice.Cells("MRPRate").Value))
                     Assert.Equal("135", Part(screen, "LInvoicevalue").Text)
                     ' Leaving a box empties it; the line keeps what it was given.
                     Desk.Raise(screen.TQuantity, "OnLostFocus", EventArgs.Empty)
                     Assert.Equal("", screen.TQuantity.Text)
                     Assert.Equal(3, Val(rice.Cells("Quantity").Value))

                     ' A batch number gives that batch's line at its own rate.
                     Scan(screen.TBatchNo, "oil-b1")
                     Assert.Equal("OIL-B1", screen.PGrid.Rows(1).Cells("BatchNO").Value)
                     Assert.Equal(90, Val(screen.PGrid.Rows(1).Cells("SalesRate").Value))
                     ' The barcode of a product kept in batches asks for the batch.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      f.BATCHTXT.Text = "OIL-B2"
                                                      Desk.Key(f.BATCHTXT, Keys.Enter)
                                                      f.DGV.CurrentRow.Cells("BQty").Value = "2"
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Scan(screen.TBatchNo, "SM LINE OIL")
                     Assert.Equal("OIL-B2", screen.PGrid.Rows(2).Cells("BatchNO").Value)
                     Assert.Equal(160, Val(screen.PGrid.Rows(2).Cells("NetAmount").Value))
                     ' F6 turns to the next price list, whose rate the next line takes.
                     Assert.True(Cmd_Execute("Update Master_Pricelist Set SalesRate1=38 Where ProductName=(Select ID From Master_Product Where Name='SM LINE RICE')"))
                     Desk.Key(screen, Keys.F6)
                     Assert.Equal("PRICE1", Part(screen, "TPricelist").Text)
                     Scan(screen.TBatchNo, "SM LINE RICE")
                     Assert.Equal(38, Val(screen.PGrid.Rows(3).Cells("SalesRate").Value))
                     ' An unknown code adds nothing.
                     Scan(screen.TBatchNo, "NO SUCH CODE")
                     ' The grid still holds the four earlier lines, and the status line names the
                     ' code that was not found.
                     Assert.Equal(4, screen.PGrid.RowCount)
                     Assert.Equal("No Product Or Batch NO SUCH CODE", screen.LStatus.Text)
                     ' A tax-inclusive product sold at all its price off is still added with net tax.
                     Dim free As Integer = Product("SM LINE FREE", 110, inclusive:=1)
                     ' A DiscountRate of 100 on the price list takes the whole 110 off the line.
                     ' Scanning it with the VATTYPE option set to NET must still add it as the
                     ' fifth row.
                     Assert.True(Cmd_Execute("Update Master_Pricelist Set DiscountRate=100 Where ProductName=@id", "@id", free))
                     WithOption("VATTYPE", "NET", Sub() Scan(screen.TBatchNo, "SM LINE FREE"))
                     Assert.Equal("SM LINE FREE", screen.PGrid.Rows(4).Cells("Product").Value)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Cash_tendered_shows_the_balance_or_the_refund_and_a_cash_bill_needs_the_whole_amount()
        Desk.Run(Sub()
                     Product("SM CASH TEA", 50)
                     Dim screen As MASTER_SALES_SUPERMART = Opened()
                     Scan(screen.TBatchNo, "SM CASH TEA")
                     ' Typing the cash alone updates the labels: 30 against a 50 bill leaves a
                     ' balance of 20 and no refund.
                     screen.TCashreceipt.Text = "30"
                     Assert.Equal("20", Part(screen, "LBalance").Text)
                     Assert.Equal("0", Part(screen, "LRefund").Text)
                     Dim vno As String = Part(screen, "TInvoice").Text
                     ' A cash bill below its value is refused with a status message, and no header
                     ' row is written.
                     Desk.Click(screen.BTNSave)
                     Assert.Equal("Cashbill Not Allow Less Than 50", screen.LStatus.Text)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                     ' With 80 tendered the balance is 0 and the refund is 80 − 50 = 30. Enter in
                     ' the cash box then saves both figures.
                     screen.TCashreceipt.Text = "80"
                     Assert.Equal("0", Part(screen, "LBalance").Text)
                     Assert.Equal("30", Part(screen, "LRefund").Text)
                     Desk.Key(screen.TCashreceipt, Keys.Enter)
                     Assert.Equal("80.00", Header(vno, "CashReceipt"))
                     Assert.Equal("30.00", Header(vno, "CashRefund"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F3_bills_the_credit_card_and_F7_a_credit_customer_whose_bill_is_saved_from_the_highlighted_cash_box()
        Desk.Run(Sub()
                     Product("SM CREDIT JAM", 70)
                     ' Duedays 15 on this credit account comes back as "15" in the bill's Remarks6
                     ' column.
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, FullName, City, AccountType, IsGroup, Duedays) Values ('SM RAVI', 'RAVI KUMAR', 'KOCHI', 3, 'False', 15)"))
                     Dim screen As MASTER_SALES_SUPERMART = Opened()
                     ' F3 toggles the account between CREDITCARD and CASH; pressing it twice
                     ' returns to CASH.
                     Desk.Key(screen, Keys.F3)
                     Assert.Equal("CREDITCARD", Part(screen, "TAccount").Text)
                     Desk.Key(screen, Keys.F3)
                     Assert.Equal("CASH", Part(screen, "TAccount").Text)
                     ' The search answer is queued before F7, because the key opens the account
                     ' search that consumes it. The information label then shows the account's
                     ' full name.
                     AnswerSearch("SM RAVI")
                     Desk.Key(screen, Keys.F7)
                     Assert.Equal("SM RAVI", Part(screen, "TAccount").Text)
                     Assert.Contains("RAVI KUMAR", Part(screen, "LAcccountinformation").Text)
                     Scan(screen.TBatchNo, "SM CREDIT JAM")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     ' A credit bill is kept only from the cash box, once the cashier is in it.
                     screen.TCashreceipt.BackColor = Drawing.Color.Azure
                     ' Even with the cash box colored as highlighted, Ctrl+S stores nothing for a
                     ' credit bill.
                     Desk.Key(screen, Keys.Control Or Keys.S)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                     ' Only 20 is received against a 70 credit bill and it still saves, unlike a
                     ' cash bill. Account holds the customer, CashAccount holds CASH, and
                     ' CashReceipt holds the part paid.
                     Pay(screen, "20")
                     Assert.Equal(SingleInteger("Select ID From Master_Account Where Name='SM RAVI'").ToString, Header(vno, "Account"))
                     Assert.Equal(SingleInteger("Select ID From Master_Account Where Name='CASH'").ToString, Header(vno, "CashAccount"))
                     Assert.Equal("20.00", Header(vno, "CashReceipt"))
                     Assert.Equal("15", Header(vno, "Remarks6"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F1_assigns_a_points_customer_whose_points_the_saved_bill_credits()
        Desk.Run(Sub()
                     Product("SM POINTS MILK", 260)
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, FullName, Phone1, City, AccountType, IsGroup) Values ('SM MEENA', 'MEENA S', '9400000001', 'THRISSUR', 3, 'False')"))
                     ' LogIn comes before the options are set. The Finally block puts back POINTS
                     ' 0 and SPOTPOINTDISCOUNT, the values the other tests run with.
                     LogIn()
                     Main.GENERAL_OPTIONS_1("POINTS") = "1"
                     Try
                         Dim screen As MASTER_SALES_SUPERMART = Opened()
                         Scan(screen.TBatchNo, "SM POINTS MILK")
                         AnswerSearch("SM MEENA")
                         Desk.Key(screen, Keys.F1)
                         ' F1 takes the queued search answer as the points customer. The labels
                         ' join name with full name, and phone with city, using a hyphen.
                         Assert.Equal("SM MEENA-MEENA S", Part(screen, "LPointsCustomer").Text)
                         Assert.Equal("9400000001-THRISSUR", Part(screen, "LPointscustomerdetails").Text)
                         ' Every 100 of invoice value earns 1 point (the POINTS option's values 2 and 3).
                         Assert.Equal("3", Part(screen, "LCurrentpoints").Text)
                         ' 260 earns 2.6 points, shown rounded as 3. After the quantity becomes 2,
                         ' 520 earns 5.2, shown as 5, and saving credits the account with 5.00.
                         Assert.Equal("3", Part(screen, "LBalancepoint").Text)
                         screen.TQuantity.Text = "2"
                         Assert.Equal("5", Part(screen, "LCurrentpoints").Text)
                         Dim vno As String = Part(screen, "TInvoice").Text
                         Pay(screen, "600")
                         Assert.Equal(SingleInteger("Select ID From Master_Account Where Name='SM MEENA'").ToString, Header(vno, "PointsCustomer"))
                         Assert.Equal("5.00", SingleString("Select PointsCredit From Master_Account Where Name='SM MEENA'"))
                         ' Credit points add the points of the customer's other bills.
                         Main.GENERAL_OPTIONS_4("POINTS") = "CREDITPOINTDISCOUNT"
                         ' A second bill for the same customer is started on the fresh screen
                         ' after the save. This time the customer is assigned by clicking the
                         ' LPoint1 label instead of pressing F1.
                         Scan(screen.TBatchNo, "SM POINTS MILK")
                         AnswerSearch("SM MEENA")
                         Desk.Click(Part(screen, "LPoint1"))
                         Assert.Equal("5.2", Part(screen, "LOldpoints").Text)
                         ' The old points show 5.2, from the earlier 520 bill, and the balance is
                         ' 5.2 plus this bill's 3, giving 8.2.
                         Assert.Equal("8.2", Part(screen, "LBalancepoint").Text)
                         Done(screen)
                     Finally
                         Main.GENERAL_OPTIONS_1("POINTS") = "0"
                         Main.GENERAL_OPTIONS_4("POINTS") = "SPOTPOINTDISCOUNT"
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub F9_gives_an_invoice_discount_up_to_the_SUPERDISCOUNT_option()
        Desk.Run(Sub()
                     Product("SM DISC BREAD", 200)
                     LogIn()
                     ' SUPERDISCOUNT 10 caps the F9 invoice discount at 10%. The Finally block
                     ' sets it back to 0.
                     Main.GENERAL_OPTIONS_1("SUPERDISCOUNT") = "10"
                     Try
                         Dim screen As MASTER_SALES_SUPERMART = Opened()
                         Scan(screen.TBatchNo, "SM DISC BREAD")
                         ' The InputBox: 10% of the net 400.
                         AnswerInput("10%")
                         screen.TQuantity.Text = "2"
                         Desk.Key(screen, Keys.F9)
                         Assert.Equal("40", Part(screen, "LDiscount_II").Text)
                         Assert.Equal("360", Part(screen, "LInvoicevalue").Text)
                         ' More than the option allows is not given.
                         AnswerInput("15%")
                         ' 15% would take 60 off, above the 10% cap, so the value stays at 360 and
                         ' the stored discount is the earlier 40.
                         Desk.Key(screen, Keys.F9)
                         Assert.Equal("360", Part(screen, "LInvoicevalue").Text)
                         Dim vno As String = Part(screen, "TInvoice").Text
                         Pay(screen, "360")
                         Assert.Equal("40.00", Header(vno, "Discount1"))
                         Assert.Equal("360.00", Header(vno, "InvoiceValue"))
                         Done(screen)
                     Finally
                         Main.GENERAL_OPTIONS_1("SUPERDISCOUNT") = "0"
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub F2_dates_the_bill_from_the_calendar()
        Desk.Run(Sub()
                     Product("SM DATE SALT", 15)
                     Dim screen As MASTER_SALES_SUPERMART = Opened()
                     Scan(screen.TBatchNo, "SM DATE SALT")
                     ' The pick is queued before F2 opens the calendar. The VB literal is month
                     ' first, while SQL style 103 prints day first, so the two strings read the
                     ' same date.
                     PickDate(#3/5/2024#)
                     Desk.Key(screen, Keys.F2)
                     Assert.Equal("Tuesday,  05 , March,  2024", Part(screen, "TDate").Text)
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Pay(screen, "15")
                     Assert.Equal("05/03/2024", Header(vno, "Convert(nvarchar(10), Date, 103)"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_bill_put_on_hold_in_a_slot_comes_back_from_it_with_its_cash()
        Desk.Run(Sub()
                     Product("SM HOLD SUGAR", 45)
                     Product("SM HOLD FLOUR", 35)
                     Dim screen As MASTER_SALES_SUPERMART = Opened()
                     ' The number is kept to show that holding a bill does not use up its invoice
                     ' number.
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Scan(screen.TBatchNo, "SM HOLD SUGAR")
                     ' Clicking an empty slot moves the bill into it and empties the grid. The
                     ' held lines are stored with the slot name as their VNo.
                     Desk.Click(Part(screen, "hold11"))
                     Assert.Equal(0, screen.PGrid.RowCount)
                     Assert.Equal(vno, Part(screen, "TInvoice").Text)
                     Assert.Equal(1, SingleInteger("Select Count(*) From Hold_Body Where VNo='hold11'"))
                     ' This close goes through because the grid is empty; the last test shows a
                     ' close refused while lines remain.
                     screen.Close()
                     ' A screen opened later shows the held slot.
                     screen = Opened()
                     ' A reopened screen marks the filled slot in black, and its Tag starts with
                     ' the slot name and the item count.
                     Assert.Equal(Drawing.Color.Black, Part(screen, "hold11").ForeColor)
                     Assert.StartsWith("HOLD11 ; Items=1", Part(screen, "hold11").Tag.ToString)
                     Scan(screen.TBatchNo, "SM HOLD FLOUR")
                     ' A slot cannot be unheld while the current bill has lines. The status says
                     ' so, and the current line stays in the grid.
                     Desk.Click(Part(screen, "hold11"))
                     Assert.Equal("Cancel/Save Current Record and UnHold Records", screen.LStatus.Text)
                     Assert.Equal("SM HOLD FLOUR", screen.PGrid.Rows(0).Cells("Product").Value)
                     Desk.Click(screen.BTNCancel)
                     ' After Cancel the slot gives back its bill at 45, and the Hold_Header row
                     ' for the slot is removed.
                     Desk.Click(Part(screen, "hold11"))
                     Assert.Equal("SM HOLD SUGAR", screen.PGrid.Rows(0).Cells("Product").Value)
                     Assert.Equal("45", Part(screen, "LInvoicevalue").Text)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Hold_Header Where VNo='hold11'"))
                     ' A credit bill held with cash received comes back with that cash and is saved with it.
                     Desk.Click(screen.BTNCancel)
                     NewCustomer("SM HOLD RAVI")
                     AnswerSearch("SM HOLD RAVI")
                     Desk.Key(screen, Keys.F7)
                     Scan(screen.TBatchNo, "SM HOLD FLOUR")
                     ' The cash is tendered without Enter, so the bill is held rather than saved.
                     ' The first click holds it in slot 10, and the second brings it back with its
                     ' account and cash text.
                     Tender(screen, "20")
                     Desk.Click(Part(screen, "hold10"))
                     Desk.Click(Part(screen, "hold10"))
                     Assert.Equal("SM HOLD RAVI", Part(screen, "TAccount").Text)
                     Assert.Equal("20", screen.TCashreceipt.Text)
                     vno = Part(screen, "TInvoice").Text
                     ' The cash text restored from the slot is what gets paid, so the stored 20.00
                     ' proves that the slot kept the cash.
                     Pay(screen, screen.TCashreceipt.Text)
                     Assert.Equal("20.00", Header(vno, "CashReceipt"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Save_keeps_the_bill_and_its_lines_and_Print_also_prints_it()
        Desk.Run(Sub()
                     Dim soap As Integer = Product("SM SAVE SOAP", 30)
                     Product("SM PRINT COMB", 12)
                     Dim screen As MASTER_SALES_SUPERMART = Opened()
                     Scan(screen.TBatchNo, "SM SAVE SOAP")
                     screen.TQuantity.Text = "2"
                     Dim vno As String = Part(screen, "TInvoice").Text
                     ' 100 tendered covers 2 × 30 = 60, so the Save button keeps this cash bill,
                     ' with Contra set to the SALES account.
                     Tender(screen, "100")
                     Desk.Click(screen.BTNSave)
                     Assert.Equal("60.00", Header(vno, "InvoiceValue"))
                     Assert.Equal(SingleInteger("Select ID From Master_Account Where Name='SALES'").ToString, Header(vno, "Contra"))
                     ' Line quantities are stored with three decimals.
                     Assert.Equal("2.000", SingleString("Select Quantity From Sales_Body Where VNo='" & vno & "' And Product=" & soap))
                     ' After the save, the last-invoice label shows the saved number, the grid is
                     ' cleared and a new number is issued.
                     Assert.Equal(vno, Part(screen, "LLastInvoice").Text)
                     Assert.Equal(0, screen.PGrid.RowCount)
                     Dim number As String = Part(screen, "TInvoice").Text
                     Assert.NotEqual(vno, number)
                     Scan(screen.TBatchNo, "SM PRINT COMB")
                     Tender(screen, "12")
                     ' Print also saves: the captured page carries the new number and the line,
                     ' and the header is stored at 12.00.
                     Dim page As String = Text(Printed(Sub() Desk.Click(Part(screen, "BTNPrint"))))
                     Assert.Contains("No: " & number, page)
                     Assert.Contains("SM PRINT COMB", page)
                     Assert.Equal("12.00", Header(number, "InvoiceValue"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Search_loads_a_saved_bill_whose_lines_reprice_as_entered_and_save_updates_it()
        Desk.Run(Sub()
                     ' Account type 50 with TaxRate 10 is the tax used by the inclusive ghee. The
                     ' shirt's batch carries a size whose name comes back in the BSize column
                     ' after loading.
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup, TaxRate) Values ('SM TAX 10%', 50, 'False', 10)"))
                     Assert.True(Cmd_Execute("Insert Into Master_Size (Name) Values ('SM XL')"))
                     Dim shirt As Integer = Product("SM SEARCH SHIRT", 300, batched:=1)
                     Assert.True(Cmd_Execute("Insert Into Master_BatchList (Product, BatchNo, SalesRate, Size) Values (@p, 'SH-XL', 300, (Select ID From Master_Size Where Name='SM XL'))", "@p", shirt))
                     Product("SM SEARCH GHEE", 110, inclusive:=1, tax:="SM TAX 10%")
                     Dim screen As MASTER_SALES_SUPERMART = Opened()
                     ' Scanning the batch number adds the shirt line directly, without the batch
                     ' dialog, so the total is 300 + 110 = 410.
                     Scan(screen.TBatchNo, "SH-XL")
                     Scan(screen.TBatchNo, "SM SEARCH GHEE")
                     Assert.Equal("410", Part(screen, "LInvoicevalue").Text)
                     ' 110 with its 10% tax in it: tax 10 on a gross of 100.
                     Assert.Equal({10.0, 100.0}, {Val(screen.PGrid.Rows(1).Cells("TAXAmount").Value), Val(screen.PGrid.Rows(1).Cells("GROSS").Value)})
                     ' Ctrl+H searches, but not while the grid holds unsaved lines.
                     Desk.Key(screen, Keys.Control Or Keys.H)
                     Assert.Equal("Cancel/Save Current Records!, Can't Search", screen.LStatus.Text)
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Pay(screen, "410")
                     Dim fresh As String = Part(screen, "TInvoice").Text
                     ' A number that matches no bill leaves the fresh number in place and Delete
                     ' hidden. The real number then loads both lines and shows Delete.
                     For Each typed As String In {"NO SUCH BILL", vno}
                         AnswerSearch(typed)
                         Desk.Click(screen.BTNSearch)
                         If typed <> vno Then Assert.Equal(fresh, Part(screen, "TInvoice").Text) : Assert.False(screen.BTNDELETE.Visible)
                     Next
                     Assert.Equal(vno, Part(screen, "TInvoice").Text)
                     Assert.Equal(2, screen.PGrid.RowCount)
                     Assert.True(screen.BTNDELETE.Visible)
                     Assert.Equal("SM XL", screen.PGrid.Rows(0).Cells("BSize").Value)
                     ' The inclusive-rate line is repriced from its rate of 110 with tax in it.
                     screen.TQuantity.Text = "2"
                     Assert.Equal(220, Val(screen.PGrid.Rows(1).Cells("NetAmount").Value))
                     Assert.Equal("520", Part(screen, "LInvoicevalue").Text)
                     ' The cash of a loaded bill is asked for once more before it is kept.
                     Pay(screen, "520")
                     ' The first Pay on a loaded bill only asks for the cash again, so the header
                     ' still reads 410.00. The second Enter stores 520.00.
                     Assert.Equal("410.00", Header(vno, "InvoiceValue"))
                     Desk.Key(screen.TCashreceipt, Keys.Enter)
                     Assert.Equal(1, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                     Assert.Equal("520.00", Header(vno, "InvoiceValue"))
                     ' The bill is updated in place: there is still one header and two lines, and
                     ' Contra is still SALES.
                     Assert.Equal(2, SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     Assert.Equal(SingleString("Select ID From Master_Account Where Name='SALES'"), Header(vno, "Contra"))
                     ' Saved again with a line the database refuses, it fails and keeps its header and lines.
                     ' Lines stored without a tax load whole.
                     Assert.True(Cmd_Execute("Update Sales_Body Set Tax=Null Where VNo=@vno", "@vno", vno))
                     AnswerSearch(vno)
                     Desk.Click(screen.BTNSearch)
                     Assert.Equal(2, screen.PGrid.RowCount)
                     Pay(screen, "520")
                     ' The failed update shows a message naming the bill. The stored header at
                     ' 520.00 and both stored lines are left as they were.
                     Refusing("Sales_Body", screen.PGrid.Rows(1).Cells("Package"), Sub() Desk.Key(screen.TCashreceipt, Keys.Enter))
                     Assert.Contains(vno & " failed, please check the error", Desk.Messages)
                     Assert.Equal("520.00", Header(vno, "InvoiceValue"))
                     Assert.Equal(2, SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     ' A new bill whose second line the database refuses leaves none of its lines stored.
                     Desk.Click(screen.BTNCancel)
                     Scan(screen.TBatchNo, "SH-XL")
                     Scan(screen.TBatchNo, "SM SEARCH GHEE")
                     Refusing("Sales_Body", screen.PGrid.Rows(1).Cells("Package"), Sub() Pay(screen, "410"))
                     Dim refused As String = Part(screen, "TInvoice").Text
                     Assert.Contains(refused & " failed, please check the error", Desk.Messages)
                     ' The failing new bill's number is read after the attempt, and none of its
                     ' lines are found under that number.
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Body Where VNo=@vno", False, "@vno", refused))
                     ' A bill whose number, typed on another sales screen, holds a quote loads when that number is typed.
                     Desk.Click(screen.BTNCancel)
                     ' Lines are renamed before the header. The quote is doubled in the SQL
                     ' literal, so the stored number is S'1.
                     Assert.True(Cmd_Execute("Update Sales_Body Set VNo='S''1' Where VNo=@vno", "@vno", vno))
                     Assert.True(Cmd_Execute("Update Sales_Header Set VNo='S''1' Where VNo=@vno", "@vno", vno))
                     AnswerSearch("S'1")
                     Desk.Click(screen.BTNSearch)
                     Assert.Equal({"S'1", "520"}, {Part(screen, "TInvoice").Text, Part(screen, "LInvoicevalue").Text})
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Delete_removes_a_loaded_bill_only_with_an_ADMIN_or_MANAGER_password()
        Desk.Run(Sub()
                     Product("SM DELETE EGG", 6)
                     Dim screen As MASTER_SALES_SUPERMART = Opened()
                     Scan(screen.TBatchNo, "SM DELETE EGG")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Pay(screen, "6")
                     ' Each round loads the bill with Ctrl+H, queues the password answer and
                     ' presses Delete. WRONG shows only the refusal, while ADMIN asks for
                     ' confirmation and then deletes.
                     For Each password As String In {"WRONG", "ADMIN"}
                         AnswerSearch(vno)
                         Desk.Key(screen, Keys.Control Or Keys.H)
                         AnswerPassword(password, True)
                         Desk.Click(screen.BTNDELETE)
                     Next
                     ' The three messages must appear in this exact order, so the wrong password
                     ' produces no confirmation prompt.
                     Assert.Equal({"Wrong Password! Can't Delete It", "Confirm To Delete This " & vno & " Voucher?", "Deleted Successfully"}, Desk.Messages)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     ' Deleting removes both the header and its lines and hides the Delete button
                     ' again.
                     Assert.False(screen.BTNDELETE.Visible)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Reprint_and_F12_print_the_loaded_and_the_last_bill_as_duplicates()
        Desk.Run(Sub()
                     Product("SM REPRINT PEN", 10)
                     Dim screen As MASTER_SALES_SUPERMART = Opened()
                     ' F12 on a screen that has saved nothing only reports that no bill is
                     ' available.
                     Desk.Key(screen, Keys.F12)
                     Assert.Equal({"Bill No Not Available For Reprint?"}, Desk.Messages)
                     Scan(screen.TBatchNo, "SM REPRINT PEN")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Pay(screen, "10")
                     ' After a save, F12 reprints that last bill with the series marked
                     ' "(DUPLICATE)". Reprint does the same for a bill loaded by search.
                     Dim page As String = Text(Printed(Sub() Desk.Key(screen, Keys.F12)))
                     Assert.Contains("SUPERMART (DUPLICATE)", page)
                     Assert.Contains("No: " & vno, page)
                     AnswerSearch(vno)
                     Desk.Click(screen.BTNSearch)
                     page = Text(Printed(Sub() Desk.Click(screen.BTNReprint)))
                     Assert.Contains("SUPERMART (DUPLICATE)", page)
                     Assert.Contains("SM REPRINT PEN", page)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Template_keeps_the_grid_layout_the_next_screen_opens_with()
        Desk.Run(Sub()
                     Dim screen As MASTER_SALES_SUPERMART = Opened()
                     ' Only the caption is changed; the next screen must show it and keep the
                     ' column visibility the first test relies on.
                     screen.Quantity.HeaderText = "PCS"
                     screen.BTNSaveTemplate.PerformClick()
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     Done(screen)
                     screen = Opened()
                     Try
                         Assert.Equal("PCS", screen.Quantity.HeaderText)
                         Assert.True(screen.NetAmount.Visible)
                         Assert.False(screen.PurchaseRate.Visible)
                     Finally
                         ' The caption is put back and the template saved again, so other tests
                         ' open with QTY.
                         screen.Quantity.HeaderText = "QTY"
                         screen.BTNSaveTemplate.PerformClick()
                         Done(screen)
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_screen_does_not_close_on_unsaved_lines()
        Desk.Run(Sub()
                     Product("SM CLOSE NUT", 5)
                     Dim screen As MASTER_SALES_SUPERMART = Opened()
                     Scan(screen.TBatchNo, "SM CLOSE NUT")
                     ' Closing with a scanned line is refused: the form is not disposed and a
                     ' single message is shown.
                     screen.Close()
                     Assert.False(screen.IsDisposed)
                     Assert.Equal({"Please data not cleared in  "}, Desk.Messages)
                     Done(screen)
                 End Sub)
    End Sub

End Class

Imports cynetra

''' <summary>
''' The general sales bill and its return (Master_Sales), opened from MAINFORM's Sales menu and used
''' as a user does.
''' </summary>
Public Class SalesTests

    ''' <summary>
    ''' Opens a Master_Sales screen through a MAINFORM menu item. With no item given it uses the
    ''' sales bill menu, so the same helper serves both the bill and the return screens.
    ''' </summary>
    Private Shared Function Open(Optional ByVal menu As ToolStripMenuItem = Nothing) As Master_Sales
        Return Screens.Open(Of Master_Sales)(If(menu, Main.SalesBillMenu))
    End Function

    ''' <summary>The party (a new customer, or CASH for none) and the seeded salesman COUNTER picked in the header.</summary>
    Private Shared Function Party(ByVal screen As Master_Sales, Optional ByVal name As String = "CASH", Optional ByVal limit As Decimal = 0) As Integer
        ' CASH is not inserted, so it must already exist. Any other name becomes a new account of
        ' type 3 with the given credit limit (default 0), which Saving_keeps_the_credit_limit
        ' relies on with a limit of 100.
        If name <> "CASH" Then Assert.True(Cmd_Execute("Insert Into Master_Account (Name, FullName, Address1, City, Phone1, AccountType, IsGroup, CreditLimit) Values (@name, @name, 'MAIN ROAD', 'KOCHI', '9800000001', 3, 'False', @limit)", "@name", name, "@limit", limit))
        Pick(screen.TAccount, name)
        Pick(screen.TSalesman, "COUNTER")
        ' Returns the party's account ID, which the order test writes into the order and delivery
        ' headers it seeds.
        Return AccountID(name)
    End Function

    ''' <summary>A bill of a new product (rate 50) for CASH, saved; gives its number.</summary>
    Private Shared Function Saved_Bill(ByVal screen As Master_Sales, ByVal product As String) As String
        ' Builds a one-line CASH bill: the party and salesman go in first, then the product line
        ' is picked.
        NewProduct(product)
        Party(screen)
        Pick(screen.TBatchNo, product)
        ' The number is read before saving because a successful save moves the number box on to
        ' the next number, as the header test checks.
        Dim vno As String = screen.TInvoice.Text
        screen.BTNSave.PerformClick()
        Return vno
    End Function

    ''' <summary>
    ''' Covers the screen's start-up state and the rule that a screen still holding lines refuses to
    ''' close until New empties it.
    ''' </summary>
    <Fact>
    Public Sub Opens_a_bill_and_a_return_New_clears_them_and_closing_waits_for_an_empty_grid()
        Desk.Run(Sub()
                     Dim screen As Master_Sales = Open()
                     NewProduct("SV FLOUR")
                     ' On a fresh bill the number box shows the next SALES_BILL number from
                     ' SALES_Header and the title is SALES. Exactly 13 grid columns are visible,
                     ' the doctor panel is hidden and the salesman panel is shown.
                     Assert.Equal({InvoiceID("SALES_BILL", "SALES_Header"), "SALES", "13", "False", "True"}, {screen.TInvoice.Text, screen.Text, CStr(screen.PGrid.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible)), screen.PDoctor.Visible.ToString, screen.PSalesman.Visible.ToString})
                     Pick(screen.TBatchNo, "SV FLOUR")
                     ' Closing with a line still in the grid only raises the message below; the
                     ' screen stays open, as the later Close that disposes it shows.
                     screen.Close()
                     Assert.Equal({"Please data not cleared in SALES"}, Desk.Messages)
                     screen.BTNNew.PerformClick()
                     ' New leaves a single grid row and a net amount of 0, so the next Close goes
                     ' through.
                     Assert.Equal({1, 0}, {screen.PGrid.RowCount, CInt(Val(screen.NetAmountLBL.Text))})
                     screen.Close()
                     Assert.True(screen.IsDisposed)
                     screen = Open(Main.SalesBillReturnMenu)
                     ' The return menu opens the same screen titled SALES RETURN, with numbers
                     ' beginning "SR-".
                     Assert.Equal({"SR-", "SALES RETURN"}, {screen.TInvoice.Text.Substring(0, 3), screen.Text})
                     screen.Close()
                 End Sub)
    End Sub

    ''' <summary>
    ''' Checks the quick-entry boxes above the grid and the line totals they produce, including
    ''' batch lookup.
    ''' </summary>
    <Fact>
    Public Sub The_quick_entry_adds_lines_by_code_or_batch_and_sets_their_quantity_rate_MRP_and_discount()
        Desk.Run(Sub()
                     Dim screen As Master_Sales = Open()
                     NewProduct("SV SUGAR")
                     Dim tea As Integer = NewProduct("SV TEA", batch:=1)
                     NewBatch(tea, "SVT-1", 30)
                     NewBatch(tea, "SVT-2", 30)
                     Pick(screen.TBatchNo, "SV SUGAR")
                     ' Entering the quantity box fills it with 1 before anything is typed.
                     Desk.Raise(screen.TQuantity, "OnEnter", EventArgs.Empty)
                     Assert.Equal("1", screen.TQuantity.Text)
                     ' The boxes are filled in this order: quantity 3, rate 45, MRP 60, discount
                     ' 10. Each applies to the line just added.
                     For Each typed As KeyValuePair(Of TextBox, String) In {New KeyValuePair(Of TextBox, String)(screen.TQuantity, "3"), New KeyValuePair(Of TextBox, String)(screen.TRate, "45"), New KeyValuePair(Of TextBox, String)(screen.TMRP, "60"), New KeyValuePair(Of TextBox, String)(screen.TDiscount, "10")}
                         Pick(typed.Key, typed.Value)
                     Next
                     ' The discount is a percentage of quantity times rate: 3 × 45 = 135, 10% of
                     ' that is 13.5, and the net is 135 − 13.5 = 121.5.
                     Assert.Equal({3D, 45D, 60D, 13.5D, 121.5D}, {Cell(screen.PGrid, 0, "Quantity"), Cell(screen.PGrid, 0, "SalesRate"), Cell(screen.PGrid, 0, "MRPRate"), Cell(screen.PGrid, 0, "DiscountAmount"), Cell(screen.PGrid, 0, "NetAmount")})
                     ' A batch number gets its line; a product with two batches asks which.
                     Pick(screen.TBatchNo, "SVT-2")
                     ' The answer for the MASTER_BATCH dialog is registered before the pick that
                     ' opens it. It types SVT-1, presses Enter and confirms, so the product pick
                     ' adds the SVT-1 line.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      f.BATCHTXT.Text = "SVT-1"
                                                      Desk.Key(f.BATCHTXT, Keys.Enter)
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     ' A batch number (SVT-2) adds its line directly as row 1. The product name SV
                     ' TEA has two batches, so it goes through the batch dialog and lands as row
                     ' 2.
                     Pick(screen.TBatchNo, "SV TEA")
                     Assert.Equal({"SVT-2", "SVT-1"}, {screen.PGrid.Rows(1).Cells("BatchNO").Value, screen.PGrid.Rows(2).Cells("BatchNO").Value})
                     ' The footer sums all lines. Net is 121.5 + 50 + 50 = 221.5 and quantity is 3
                     ' + 1 + 1 = 5. The MRP total of 290 includes 3 × 60 = 180 from the sugar
                     ' line.
                     Assert.Equal({221.5, 5.0, 290.0}, {Val(screen.NetAmountLBL.Text), Val(screen.QuantityLBL.Text), Val(screen.MRPRateLBL.Text)})
                     ' Cancel empties the bill first, so the Close that follows is not held back
                     ' by the not-cleared message.
                     screen.BTNCancel.PerformClick()
                     screen.Close()
                 End Sub)
    End Sub

    ''' <summary>
    ''' Walks the required-field checks on the header in order (customer, then salesman) and what a
    ''' successful save stores and sends.
    ''' </summary>
    <Fact>
    Public Sub The_header_accounts_are_looked_up_by_typing_and_Enter_checked_and_saved_with_the_bill_and_its_SMS()
        Desk.Run(Sub()
                     Dim screen As Master_Sales = Open()
                     NewProduct("SV OIL")
                     ' Two salesmen (type 6) whose names both contain "kannan", so typing that
                     ' text lists two rows.
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup) Values ('SV KANNAN', 6, 'False'), ('SV KANNAN TWO', 6, 'False')"))
                     ' A type 3 customer with a full name, address and phone. The phone is what
                     ' the SMS line is matched on below.
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, FullName, Address1, City, Phone1, AccountType, IsGroup) Values ('SV CUSTOMER', 'SV CUSTOMER LTD', 'MAIN ROAD', 'KOCHI', '9800000002', 3, 'False')"))
                     Pick(screen.TBatchNo, "SV OIL")
                     screen.BTNSave.PerformClick()
                     ' Saving without a customer only sets the error label; nothing is stored.
                     Assert.Equal("Required Customer!", screen.ErrorLable.Text)
                     ' Lowercase, partial text is enough to find SV CUSTOMER.
                     Pick(screen.TAccount, "sv cust")
                     Dim party As Integer = SingleInteger("Select ID From Master_Account Where Name='SV CUSTOMER'")
                     ' The account's ID is kept in the box's Tag. The address label joins Address1
                     ' and City with a space, and a non-CASH party is shown as "Credit Bill".
                     Assert.Equal({"SV CUSTOMER", party.ToString, "SV CUSTOMER LTD", "MAIN ROAD KOCHI", "Credit Bill"}, {screen.TAccount.Text, screen.TAccount.Tag.ToString, screen.LFullName.Text, screen.LAddress.Text, screen.LCredit.Text})
                     screen.BTNSave.PerformClick()
                     Assert.Equal("Required Salesman!", screen.ErrorLable.Text)
                     ' The salesman is picked from the list with Down and Enter; a price list none has is the standard one.
                     Desk.Raise(screen.TSalesman, "OnEnter", EventArgs.Empty)
                     screen.TSalesman.Text = "kannan"
                     ' Typing after entering the salesman box filters CGrid to the names that
                     ' match.
                     Assert.Equal(2, screen.CGrid.RowCount)
                     ' Down then Enter takes the second match, which is SV KANNAN TWO in the
                     ' stored header below.
                     Desk.Key(screen.TSalesman, Keys.Down)
                     Desk.Key(screen.TSalesman, Keys.Enter)
                     ' A price list name that no list has is stored as STANDARD.
                     Pick(screen.TPricelist, "wholesale")
                     Pick(screen.TTowardsvno, "MS-REF")
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     Assert.Empty(Desk.Messages)
                     ' Contra is the SALES account. The net of 50 is the single line at rate 50
                     ' with quantity 1.
                     Assert.Equal({CObj(party), SingleInteger("Select ID From Master_Account Where Name='SV KANNAN TWO'"), SingleInteger("Select ID From Master_Account Where Name='SALES'"), "STANDARD", "MS-REF", 50D},
                                  Header(vno, "Account, Salesman, Contra, Pricelist, TowardsVNo, NetAmount"))
                     ' The SMS goes to sms.txt in the application's base folder. Exactly one line
                     ' must start with the customer's phone plus a tab and contain the bill number
                     ' followed by a space.
                     Assert.Single(IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sms.txt")).Where(Function(sms) sms.StartsWith("9800000002" & vbTab) And sms.Contains(vno & " ")))
                     ' After the save the header is cleared (empty account, Tag 0). The number
                     ' advances by one: for example, a saved SB-7 leaves SB-8 in the box, computed
                     ' as Val of the text after "SB-" plus 1.
                     Assert.Equal({"", "0", "SB-" & (Val(vno.Substring(3)) + 1)}, {screen.TAccount.Text, screen.TAccount.Tag.ToString, screen.TInvoice.Text})
                     screen.Close()
                 End Sub)
    End Sub

    ''' <summary>
    ''' Checks that editing inside the grid, deleting a row, or editing a line's product or batch
    ''' recomputes the line and footer totals.
    ''' </summary>
    <Fact>
    Public Sub Lines_are_worked_out_again_when_typed_in_the_grid_deleted_and_their_product_or_batch_edited()
        Desk.Run(Sub()
                     Dim screen As Master_Sales = Open()
                     NewProduct("SV RICE")
                     ' SV LEAF gets one batch, SVL-1, so picking the product adds that batch's
                     ' line without asking.
                     NewBatch(NewProduct("SV LEAF", batch:=1), "SVL-1", 30)
                     Pick(screen.TBatchNo, "SV RICE")
                     Pick(screen.TBatchNo, "SV LEAF")
                     Assert.Equal("SVL-1", screen.PGrid.Rows(1).Cells("BatchNO").Value)
                     ' Quantity 4 on the rice line gives 4 × 50 = 200, plus 50 for the leaf line,
                     ' for 250.
                     Type(screen.PGrid, 0, "Quantity", "4")
                     Assert.Equal(250.0, Val(screen.NetAmountLBL.Text))
                     ' A net amount typed gives the rate back.
                     Type(screen.PGrid, 0, "NetAmount", "220")
                     ' The rate is the typed net divided by quantity: 220 / 4 = 55. The footer
                     ' becomes 220 + 50 = 270.
                     Assert.Equal({55D, 270D}, {Cell(screen.PGrid, 0, "SalesRate"), CDec(Val(screen.NetAmountLBL.Text))})
                     ' The salesman cell lists the salesmen.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(1).Cells("Salesman")
                     Assert.Contains("COUNTER", screen.CGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value)))
                     Dim edited As String = ""
                     ' The first MASTER_EDITOR answer only reads the product name and cancels. The
                     ' second, registered before EditBatch, saves a sales rate of 65 to the batch.
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                       edited = f.PFields.Controls("TName").Text
                                                       f.BTNCancel.PerformClick()
                                                   End Sub)
                     screen.EditProduct.PerformClick()
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                       f.PFields.Controls("TSalesRate").Text = "65"
                                                       f.BTNSave.PerformClick()
                                                   End Sub)
                     screen.EditBatch.PerformClick()
                     ' The product editor opened on SV LEAF, the current row's product, and the
                     ' batch edit reached Master_BatchList for SVL-1.
                     Assert.Equal({CObj("SV LEAF"), 65D}, {edited, SingleDecimal("Select SalesRate From Master_BatchList Where BatchNo='SVL-1'")})
                     ' Deleting the current row removes the leaf line. One line remains (RowCount
                     ' counts one extra row) and the net falls back to 220.
                     Delete_Row(screen.PGrid, screen.CMSDelete)
                     Assert.Equal({1, 220}, {screen.PGrid.RowCount - 1, CInt(Val(screen.NetAmountLBL.Text))})
                     screen.BTNCancel.PerformClick()
                     screen.Close()
                 End Sub)
    End Sub

    ''' <summary>
    ''' Checks that net charges from the charges dialog join the bill total and are stored apart
    ''' from the header, including a save whose charge the database refuses.
    ''' </summary>
    <Fact>
    Public Sub Net_charges_are_added_to_the_bill_and_saved()
        Desk.Run(Sub()
                     Dim screen As Master_Sales = Open()
                     NewProduct("SV JAM")
                     Party(screen)
                     Pick(screen.TBatchNo, "SV JAM")
                     ' Registers the charges dialog's answer, with remarks PACKING, before the
                     ' button opens it.
                     AnswerCharges("Remarks1", "PACKING")
                     screen.BTNNetcharges.PerformClick()
                     ' 50 for the line plus the 15 charge gives 65.
                     Assert.Equal(65.0, Val(screen.NetAmountLBL.Text))
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     Assert.Equal({CObj(15D), 65D}, Header(vno, "Netcharges, NetAmount"))
                     ' An added charge is stored as type Add with its amount in Credit and 0 in
                     ' Debit.
                     Assert.Equal({CObj("Add"), 0D, 15D, "PACKING"}, Get_Datatable("Select Type, Debit, Credit, Remarks1 From Netcharges_Body Where VNo=@vno", "@vno", vno).Rows(0).ItemArray)
                     ' Saved again with a charge whose amount the database refuses (15/-), it says so and keeps the stored charge.
                     Reopen(vno, screen.BTNSearch, screen.BTNEdit)
                     AnswerCharges("Amount", "15/-")
                     screen.BTNNetcharges.PerformClick()
                     screen.BTNSave.PerformClick()
                     ' The failure is reported with the bill number, and the one stored charge row
                     ' keeps its earlier values.
                     Assert.Contains(vno & " net charges storing failed, please check the error", Desk.Messages)
                     Assert.Equal({CObj("Add"), 0D, 15D, "PACKING"}, Get_Datatable("Select Type, Debit, Credit, Remarks1 From Netcharges_Body Where VNo=@vno", "@vno", vno).Rows.Cast(Of DataRow).Single().ItemArray)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_points_customer_picked_with_F1_or_Ctrl_F1_earns_points_and_their_discount_on_the_saved_bill()
        Desk.Run(Sub()
                     Dim screen As Master_Sales = Open()
                     NewProduct("SV BREAD")
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, FullName, Phone1, City, AccountType, IsGroup) Values ('SV LOYAL', 'LOYAL', '9800000003', 'KOCHI', 3, 'False')"))
                     ' The three point settings are saved here and put back in Finally, so a
                     ' failed assert cannot leave them changed for other tests.
                     Dim was As Object() = {Main.GENERAL_OPTIONS_2("POINTS"), Main.GENERAL_OPTIONS_3("POINTS"), Main.GENERAL_OPTIONS_1("POINTSDISCOUNT")}
                     ' The numbers below fit these values. 4 × 50 = 200 earns 2 points with 100
                     ' and 1 set, and 2 points at 0.5 each give a discount of 1, for a net of 199.
                     Main.GENERAL_OPTIONS_2("POINTS") = "100" : Main.GENERAL_OPTIONS_3("POINTS") = "1" : Main.GENERAL_OPTIONS_1("POINTSDISCOUNT") = "0.5"
                     Try
                         ' WithOption turns POINTS on only while the block runs.
                         WithOption("POINTS", "1",
                                    Sub()
                                        Party(screen)
                                        Pick(screen.TBatchNo, "SV BREAD")
                                        Pick(screen.TQuantity, "4")
                                        ' Ctrl+F1 opens POINTSCUSTOMER, which is answered by
                                        ' typing the customer's name as the points ID.
                                        Desk.Answer(Of POINTSCUSTOMER)(Sub(f)
                                                                           f.TPOINTSID.Text = "SV LOYAL"
                                                                           f.BTNOK.PerformClick()
                                                                       End Sub)
                                        Desk.CtrlKey(screen, Keys.F1)
                                        ' The ID label joins name and full name with "-", and the
                                        ' info label joins phone and city the same way.
                                        Assert.Equal({"SV LOYAL-LOYAL", "9800000003-KOCHI", "2", "199"}, {screen.PointsIDLbl.Text, screen.PointsInfoLBL.Text, screen.CPointLbl.Text, screen.NetAmountLBL.Text})
                                        ' New clears the first bill so that the F1 route, through
                                        ' the search dialog, can be checked on a second bill that
                                        ' is actually saved.
                                        screen.BTNNew.PerformClick()
                                        Party(screen)
                                        Pick(screen.TBatchNo, "SV BREAD")
                                        Pick(screen.TQuantity, "4")
                                        AnswerSearch("SV LOYAL", Sub() Desk.Key(screen, Keys.F1))
                                        Dim vno As String = screen.TInvoice.Text
                                        screen.BTNSave.PerformClick()
                                        Dim loyal As Integer = SingleInteger("Select ID From Master_Account Where Name='SV LOYAL'")
                                        Assert.Equal({CObj(loyal), 1D, 199D}, Header(vno, "PointsCustomer, PointDiscount, NetAmount"))
                                        ' The points issue row stores 2 in both Credit and Debit,
                                        ' with 1 as the amount.
                                        Assert.Equal({CObj(loyal), 2D, 2D, 1D}, Get_Datatable("Select PointsCustomer, Credit, Debit, Amount From PointsIssue Where VNo=@vno", "@vno", vno).Rows(0).ItemArray)
                                    End Sub)
                     Finally
                         Main.GENERAL_OPTIONS_2("POINTS") = was(0) : Main.GENERAL_OPTIONS_3("POINTS") = was(1) : Main.GENERAL_OPTIONS_1("POINTSDISCOUNT") = was(2)
                     End Try
                     screen.Close()
                 End Sub)
    End Sub

    ''' <summary>
    ''' For both a sales order and a delivery note, seeds one of the party's documents, pulls it
    ''' into a bill and checks that billing it brings its open quantity to 0.
    ''' </summary>
    <Fact>
    Public Sub A_sales_order_or_delivery_note_of_the_party_is_pulled_in_and_billed_against_it()
        Desk.Run(Sub()
                     Dim screen As Master_Sales = Open()
                     Dim cumin As Integer = NewProduct("SV CUMIN")
                     ' Both kinds run the same steps; only the table names, the document number
                     ' and the button differ.
                     For Each kind As String In {"SalesOrder", "DeliveryNote"}
                         Dim no As String = If(kind = "SalesOrder", "SO-716", "DN-716")
                         ' Each kind gets its own new party, so each lookup finds only that
                         ' party's document.
                         Dim account As Integer = Party(screen, "SV ORDER PARTY " & kind)
                         Assert.True(Cmd_Execute("Insert Into " & kind & "_Header (VNo, Account, Salesman, Pricelist, TowardsVNo, Date) Values (@vno, @party, (Select ID From Master_Account Where Name='COUNTER'), 'STANDARD', '', '01/10/2024')", "@vno", no, "@party", account))
                         ' The seeded document has 2.5 units at 50, so the pulled-in bill shows
                         ' 2.5 × 50 = 125.
                         Assert.True(Cmd_Execute("Insert Into " & kind & "_Body (VNo, Product, Unit, Quantity, SalesRate, Tax, Inclrate) Values (@vno, @product, (Select DefaultUnit From Master_Product Where ID=@product), 2.5, 50, (Select Tax From Master_Product Where ID=@product), 0)", "@vno", no, "@product", cumin))
                         ' The search dialog's answer is registered before the button that opens
                         ' it.
                         AnswerSearch(no, Sub() If kind = "SalesOrder" Then screen.BTNOrder.PerformClick() Else screen.BTNDelivery.PerformClick())
                         ' The pulled-in line carries the document number, and the salesman comes
                         ' from the document's header.
                         Assert.Equal({"SV CUMIN", "2.5", no, "COUNTER", "125"}, {screen.PGrid.Rows(0).Cells("Product").Value, CStr(Cell(screen.PGrid, 0, "Quantity")), screen.PGrid.Rows(0).Cells("OrderDeliveryVNo").Value, screen.TSalesman.Text, screen.NetAmountLBL.Text})
                         Dim vno As String = screen.TInvoice.Text
                         screen.BTNSave.PerformClick()
                         ' The document number is stored in lowercase: in OrderNo for a sales
                         ' order and in DeliveryNo for a delivery note. The other column is empty.
                         Assert.Equal({CObj(If(kind = "SalesOrder", "so-716", "")), If(kind = "SalesOrder", "", "dn-716"), 2.5D}, Lines(vno, "OrderNo, DeliveryNo, Quantity").Rows(0).ItemArray)
                         ' Billing the full 2.5 units leaves a quantity of 0 for the document in
                         ' Orderreport.
                         Assert.Equal(0D, SingleDecimal("Select Quantity From Orderreport Where VNo='" & no & "'"))
                     Next
                     ' A material receipt's number typed on a line is kept with it as well.
                     Party(screen)
                     Pick(screen.TBatchNo, "SV CUMIN")
                     ' A number typed into a line's OrderDeliveryVNo cell is stored in lowercase
                     ' in MaterialNo, not in OrderNo.
                     Type(screen.PGrid, 0, "OrderDeliveryVNo", "MR-5")
                     Dim mr As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     Assert.Equal({CObj(""), "mr-5"}, Lines(mr, "OrderNo, MaterialNo").Rows(0).ItemArray)
                     screen.Close()
                 End Sub)
    End Sub

    ''' <summary>
    ''' Checks, in order, that the credit limit stops a save, that the prescription prompt and the
    ''' cash dialog are answered, and that the printed bill is the one that was saved.
    ''' </summary>
    <Fact>
    Public Sub Saving_keeps_the_credit_limit_asks_the_prescription_and_with_the_cash_dialog_prints_once()
        Desk.Run(Sub()
                     Dim screen As Master_Sales = Open()
                     NewProduct("SV SYRUP")
                     ' A limit of 100 against 3 × 50 = 150 exceeds it. The message shows the prior
                     ' balance 0 plus this bill's 150.
                     Party(screen, "SV CREDIT PARTY", 100)
                     Pick(screen.TBatchNo, "SV SYRUP")
                     Pick(screen.TQuantity, "3")
                     Dim vno As String = screen.TInvoice.Text
                     screen.BTNSave.PerformClick()
                     Assert.Contains("Credit Limit Exceeded Including This Bill (0 + 150)", Desk.Messages.Single)
                     ' The refused bill writes no header.
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                     ' Dropping to quantity 1 gives 50, which is inside the limit.
                     Pick(screen.TQuantity, "1")
                     WithOption("MEDICAL_PRESCRIPTION_SALES", "1",
                                Sub()
                                    WithOption("SALESCASHDIALOG", "1",
                                               Sub()
                                                   ' Both answers are registered before printing. The
                                                   ' prescription prompt gets RX-9, which is stored as
                                                   ' Remarks1, and the cash dialog gets 100.
                                                   AnswerInput("RX-9")
                                                   Desk.Answer(Of INVOICE_BILL)(Sub(f)
                                                                                    f.TCash.Text = "100"
                                                                                    f.BTNOK.PerformClick()
                                                                                End Sub)
                                                   ' Print saves the bill, and the printed text carries
                                                   ' its number.
                                                   Assert.Contains("No: " & vno, Text(Printed(Sub() screen.BTNPrint.PerformClick())))
                                               End Sub)
                                End Sub)
                     ' CashReceipt is stored as 50, the bill's net, although 100 was typed in the
                     ' cash dialog.
                     Assert.Equal({CObj("RX-9"), 50D, 50D}, Header(vno, "Remarks1, CashReceipt, NetAmount"))
                     screen.Close()
                 End Sub)
    End Sub

    ''' <summary>
    ''' Covers loading a saved bill, password-guarded edit and delete, and the reprint tools.
    ''' </summary>
    <Fact>
    Public Sub A_saved_bill_loads_by_search_or_its_number_is_edited_reprinted_and_deleted_with_a_password()
        Desk.Run(Sub()
                     Dim screen As Master_Sales = Open()
                     Dim vno As String = Saved_Bill(screen, "SV SOAP")
                     AnswerSearch(vno, Sub() screen.BTNSearch.PerformClick())
                     Assert.Equal({"SV SOAP", "CASH", "COUNTER", vno}, {screen.PGrid.Rows(0).Cells("Product").Value, screen.TAccount.Text, screen.TSalesman.Text, screen.TInvoice.Text})
                     ' A loaded bill is read-only: Save is hidden and Edit is shown.
                     Assert.Equal({False, True, True}, {screen.BTNSave.Visible, screen.BTNEdit.Visible, screen.PGrid.ReadOnly})
                     ' A wrong password leaves the grid read-only; only ADMIN unlocks it.
                     AnswerPassword("WRONG", True)
                     screen.BTNEdit.PerformClick()
                     Assert.True(screen.PGrid.ReadOnly)
                     AnswerPassword("ADMIN", True)
                     screen.BTNEdit.PerformClick()
                     Assert.False(screen.PGrid.ReadOnly)
                     Type(screen.PGrid, 0, "Quantity", "3")
                     screen.BTNSave.PerformClick()
                     ' 3 × 50 = 150 is stored, and the bill still has exactly one line.
                     Assert.Equal({CObj(150D), 3D}, {Header(vno, "NetAmount")(0), Lines(vno, "Quantity").Rows.Cast(Of DataRow).Single()(0)})
                     ' Saved again with a line the database refuses, it fails and keeps its header and line.
                     Reopen(vno, screen.BTNSearch, screen.BTNEdit)
                     Type(screen.PGrid, 0, "Quantity", "4")
                     ' Refusing wraps the save with the Sales_Body table and the line's Package
                     ' cell, so the line cannot be stored.
                     Refusing("Sales_Body", screen.PGrid.Rows(0).Cells("Package"), Sub() screen.BTNSave.PerformClick())
                     Assert.Contains(vno & " failed, please check the error", Desk.Messages)
                     ' The failed save changes neither the stored header nor its line.
                     Assert.Equal({CObj(150D), 3D}, {Header(vno, "NetAmount")(0), Lines(vno, "Quantity").Rows.Cast(Of DataRow).Single()(0)})

                     ' The number typed in the number box, and Enter; a line stored without a tax loads.
                     Assert.True(Cmd_Execute("Update Sales_Body Set Tax=Null Where VNo=@vno", "@vno", vno))
                     ' A number typed into the box and confirmed with Enter loads that bill, even
                     ' one whose line has a null Tax.
                     screen.TInvoice.Text = vno
                     Desk.Key(screen.TInvoice, Keys.Enter)
                     Assert.Equal({"SV SOAP", "3", "True"}, {screen.PGrid.Rows(0).Cells("Product").Value, CStr(Cell(screen.PGrid, 0, "Quantity")), screen.BTNEdit.Visible.ToString})
                     ' A reprint is marked "(DUPLICATE)".
                     Assert.Contains("(DUPLICATE)", Text(Printed(Sub() screen.BTNReprint.PerformClick())))
                     Dim dialogs As Integer = 0
                     ' Each of these two buttons opens one form. Each form is cancelled, and the
                     ' counter proves both opened.
                     For Each button As ToolStripItem In {screen.BTNSetreprint, screen.BTN_Multiprint}
                         Desk.Answer(Of Form)(Sub(f)
                                                  dialogs += 1
                                                  f.DialogResult = DialogResult.Cancel
                                              End Sub)
                         button.PerformClick()
                     Next
                     Assert.Equal(2, dialogs)
                     ' The old messages are cleared so that the delete sequence below is compared
                     ' alone.
                     Desk.Messages.Clear()
                     For Each word As String In {"WRONG", "ADMIN"}
                         AnswerPassword(word, True)
                         screen.BTNDELETE.PerformClick()
                         ' After the refused delete, Ctrl+H with the search answer loads the bill
                         ' again before the ADMIN attempt.
                         If word = "WRONG" Then AnswerSearch(vno, Sub() Desk.CtrlKey(screen, Keys.H))
                     Next
                     ' A wrong password gives only the refusal. The right one asks for
                     ' confirmation and then reports the deletion.
                     Assert.Equal({"Wrong Password! Can't Delete It", "Confirm To Delete This " & vno & " Voucher?", "Deleted Successfully"}, Desk.Messages)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'") + SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     ' After deleting, the screen is back to a blank bill with Save shown.
                     Assert.Equal({1, 1}, {screen.PGrid.RowCount, If(screen.BTNSave.Visible, 1, 0)})
                     ' Cancel drops a bill half made.
                     NewProduct("SV SPONGE")
                     Pick(screen.TBatchNo, "SV SPONGE")
                     screen.BTNCancel.PerformClick()
                     ' Cancel drops the half-made line, leaving the single blank row.
                     Assert.Equal(1, screen.PGrid.RowCount)
                     screen.Close()
                 End Sub)
    End Sub

    ''' <summary>
    ''' Saves the return screen's layout, then edits that stored layout to show how it drives the
    ''' next opening.
    ''' </summary>
    <Fact>
    Public Sub The_template_saves_the_grid_and_header_layout_which_then_shows_the_doctor_and_patient_a_bill_needs()
        Desk.Run(Sub()
                     Dim screen As Master_Sales = Open(Main.SalesBillReturnMenu)
                     screen.BTNSaveTemplate.PerformClick()
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     ' The template stores one GridAdjustment row per grid column and 13
                     ' HeaderAdjustment rows under SALESRETURN_BILL.
                     Assert.Equal(screen.PGrid.ColumnCount, SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALESRETURN_BILL'"))
                     Assert.Equal(13, SingleInteger("Select Count(*) From HeaderAdjustment Where HeaderName='SALESRETURN_BILL'"))
                     screen.Close()
                     Dim vno As String = ""
                     Try
                         ' Renames the account label and shows the doctor and patient fields in
                         ' the stored layout. The screen reads this on its next opening.
                         Assert.True(Cmd_Execute("Update HeaderAdjustment Set LabelName='CUSTOMER' Where HeaderName='SALESRETURN_BILL' And Field='TAccount'"))
                         Assert.True(Cmd_Execute("Update HeaderAdjustment Set Visiblity='True' Where HeaderName='SALESRETURN_BILL' And Field In ('TDoctor', 'TPatient')"))
                         ' A doctor account (type 7) and a patient account (type 8) for the
                         ' now-visible fields.
                         Assert.True(Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup) Values ('SV DOCTOR', 7, 'False'), ('SV PATIENT', 8, 'False')"))
                         screen = Open(Main.SalesBillReturnMenu)
                         Assert.Equal({"CUSTOMER", "True"}, {screen.LAccount.Text, screen.PDoctor.Visible.ToString})
                         NewProduct("SV PILL")
                         Party(screen)
                         Pick(screen.TBatchNo, "SV PILL")
                         screen.BTNSave.PerformClick()
                         ' Once the patient field is visible it is required, and the save stops
                         ' there.
                         Assert.Equal("Required Patient!", screen.ErrorLable.Text)
                         Pick(screen.TPatient, "sv pat")
                         Pick(screen.TDoctor, "sv doc")
                         vno = screen.TInvoice.Text
                         screen.BTNSave.PerformClick()
                         ' The header is read from the SALESRETURN tables, and its Contra is the
                         ' SALESRETURN account.
                         Assert.Equal({CObj(SingleInteger("Select ID From Master_Account Where Name='SV DOCTOR'")), SingleInteger("Select ID From Master_Account Where Name='SV PATIENT'"), SingleInteger("Select ID From Master_Account Where Name='SALESRETURN'")}, Header(vno, "Doctor, Patient, Contra", "SALESRETURN"))
                         screen.Close()
                     Finally
                         ' Removes the layout rows added by the template, except TDoctor and
                         ' TPatient, and hides every field again.
                         Cmd_Execute("Delete From HeaderAdjustment Where HeaderName='SALESRETURN_BILL' And Field Not In ('TDoctor', 'TPatient')")
                         Cmd_Execute("Update HeaderAdjustment Set Visiblity='False' Where HeaderName='SALESRETURN_BILL'")
                         ' Other tests look for no sales return.
                         Cmd_Execute("Delete From SalesReturn_Body Where VNo=@vno", "@vno", vno)
                         ' Deleting by vno removes this return's rows; vno stays empty if the save
                         ' was never reached.
                         Cmd_Execute("Delete From SalesReturn_Header Where VNo=@vno", "@vno", vno)
                     End Try
                 End Sub)
    End Sub

    ''' <summary>
    ''' Checks that a return lowers the party's balance shown in the header of later bills.
    ''' </summary>
    <Fact>
    Public Sub A_sales_return_lowers_the_customers_balance_the_next_bill_shows()
        Desk.Run(Sub()
                     Dim screen As Master_Sales = Open()
                     NewProduct("SV LENTIL")
                     ' The bill is 3 × 50 = 150 on the new party's account.
                     Party(screen, "SV RETURNER")
                     Pick(screen.TBatchNo, "SV LENTIL")
                     Pick(screen.TQuantity, "3")
                     screen.BTNSave.PerformClick()
                     screen.Close()
                     Dim vno As String = ""
                     Try
                         screen = Open(Main.SalesBillReturnMenu)
                         Pick(screen.TAccount, "SV RETURNER")
                         Pick(screen.TSalesman, "COUNTER")
                         ' The balance label shows the party's 150.00 once the header is filled.
                         Assert.Equal("150.00", screen.LBalance.Text)
                         Pick(screen.TBatchNo, "SV LENTIL")
                         vno = screen.TInvoice.Text
                         ' The return holds one line of 50.
                         screen.BTNSave.PerformClick()
                         screen.Close()
                         screen = Open()
                         Pick(screen.TAccount, "SV RETURNER")
                         ' The next bill shows 150 − 50 = 100.00.
                         Assert.Equal("100.00", screen.LBalance.Text)
                         screen.Close()
                     Finally
                         ' Other tests look for no sales return.
                         Cmd_Execute("Delete From SalesReturn_Body Where VNo=@vno", "@vno", vno)
                         ' Removes the return so that other tests find none.
                         Cmd_Execute("Delete From SalesReturn_Header Where VNo=@vno", "@vno", vno)
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_local_user_Ctrl_U_the_date_unlock_Ctrl_I_and_the_temp_settings()
        Desk.Run(Sub()
                     Dim screen As Master_Sales = Open()
                     Assert.True(Cmd_Execute("Insert Into Master_User (Name, Password, UserType) Values ('SV CLERK', 'MS', 'USER')"))
                     ' The Logon_Search answer is registered before Ctrl+U opens it.
                     Desk.Answer(Of Logon_Search)(Sub(f)
                                                      f.SEARCHTXT.Text = "SV CLERK"
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Desk.CtrlKey(screen, Keys.U)
                     Assert.Equal("SV CLERK", screen.BTN_Local_UserID.Text)
                     Dim vno As String = Saved_Bill(screen, "SV CANDLE")
                     ' Username in the saved header holds the chosen user's ID.
                     Assert.Equal(SingleInteger("Select ID From Master_User Where Name='SV CLERK'"), CInt(Header(vno, "Username")(0)))
                     ' The date goes back to today on a new bill, unless an admin unlocked it.
                     For Each word As String In {"WRONG", "ADMIN"}
                         screen.TDate.Value = New Date(2024, 3, 1)
                         screen.BTNNew.PerformClick()
                         Assert.Equal(Today, screen.TDate.Value.Date)
                         AnswerPassword(word)
                         Desk.CtrlKey(screen, Keys.I)
                     Next
                     screen.TDate.Value = New Date(2024, 3, 1)
                     screen.BTNNew.PerformClick()
                     ' Only the ADMIN attempt enables the date, so the back date set after it
                     ' survives New.
                     Assert.Equal({"Sorry,password failed", "Date option enabled temporary"}, Desk.Messages)
                     Assert.Equal(New Date(2024, 3, 1), screen.TDate.Value.Date)
                     ' Benefit_Shown is given the temp settings button and the BENEFIT control.
                     Benefit_Shown(screen.BTN_TEMP_SETTINGS, screen.BENEFIT)
                     screen.Close()
                 End Sub)
    End Sub

End Class

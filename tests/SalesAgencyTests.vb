Imports cynetra
Imports P = cynetra.Tests.PhysicalstockTests

''' <summary>MASTER_SALES_AGENCY, the agency sales bill, opened from MAINFORM's Sales menu and used as a user does.</summary>
Public Class SalesAgencyTests
    Implements IDisposable

    ''' <summary>After each test its products and accounts go again, so the other screens' lookup lists are as they expect.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each condition As String In {"Master_Pricelist Where ProductName In (Select ID From Master_Product Where Name Like 'AGY %')", "Master_BatchList Where Product In (Select ID From Master_Product Where Name Like 'AGY %')",
                                          "Master_Product Where Name Like 'AGY %'", "Master_Account Where Name Like 'AGY %'"}
            Cmd_Execute("Delete From " & condition)
        Next
    End Sub

    Private Shared Function Open() As MASTER_SALES_AGENCY
        LogIn()
        Main.AgencyMenu.PerformClick()
        Return DirectCast(Main.ActiveMdiChild, MASTER_SALES_AGENCY)
    End Function

    ''' <summary>Cancels the bill (Ctrl+L), which the close guard asks for, and closes the screen.</summary>
    Private Shared Sub Done(ByVal screen As MASTER_SALES_AGENCY)
        Desk.CtrlKey(screen, Keys.L)
        screen.Close()
        Assert.True(screen.IsDisposed)
    End Sub

    Private Shared Function Ctl(ByVal screen As Form, ByVal name As String) As String
        Return P.Part(screen, name).Text
    End Function

    Private Shared Function Cell(ByVal screen As MASTER_SALES_AGENCY, ByVal row As Integer, ByVal column As String) As String
        Return C_String(screen.PGrid.Rows(row).Cells(column).Value)
    End Function

    ''' <summary>PhysicalstockTests' product (NOS at rate 50, TAX 0%), sold at rate.</summary>
    Private Shared Function NewProduct(ByVal name As String, Optional ByVal batch As Integer = 0, Optional ByVal rate As Decimal = 50) As Integer
        Dim id As Integer = P.NewProduct(name, batch)
        Assert.True(Cmd_Execute("Update Master_Pricelist Set SalesRate=@rate Where ProductName=@id", "@id", id, "@rate", rate))
        Return id
    End Function

    ''' <summary>An account of the type; a tax account (type 50) is 5%.</summary>
    Private Shared Function NewAccount(ByVal name As String, ByVal type As Integer) As Integer
        Assert.True(Cmd_Execute("Insert Into Master_Account (Name, FullName, AccountType, IsGroup, TaxRate) Values (@n, @n, @t, 'False', 5)", "@n", name, "@t", type))
        Return SingleInteger("Select ID From Master_Account Where Name='" & name & "'")
    End Function

    Private Shared Function Header(ByVal vno As String, ByVal columns As String) As Object()
        Return Get_Datatable("Select " & columns & " From Sales_Header Where VNo=@vno", "@vno", vno).Rows(0).ItemArray
    End Function

    Private Shared Sub AnswerInput(ByVal text As String)
        Desk.Answer(Of Form)(Sub(f)
                                 f.Controls.OfType(Of TextBox).First.Text = text
                                 DirectCast(f.AcceptButton, Button).PerformClick()
                             End Sub)
    End Sub

    Private Shared Sub AnswerPassword(ByVal password As String)
        Desk.Answer(Of PASSWORDFORM)(Sub(f)
                                         f.TextBox1.Text = password
                                         f.BTNOK.PerformClick()
                                     End Sub)
    End Sub

    ''' <summary>A bill of the product (1 at 50) saved with Home; gives its number.</summary>
    Private Shared Function Saved(ByVal screen As MASTER_SALES_AGENCY, ByVal product As String) As String
        P.Type(screen.PGrid, 0, "Product", product)
        Dim vno As String = Ctl(screen, "TInvoice")
        Desk.Key(screen, Keys.Home)
        Return vno
    End Function

    <Fact>
    Public Sub A_bill_opens_numbered_in_its_series_for_cash_and_new_clears_it()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim vno As String = Ctl(screen, "TInvoice")
                     Assert.StartsWith("AG-", vno)
                     Assert.Equal({"CASH", Format(Now, "dddd, dd,MMMM,yyyy"), "SALES_AGENCY", "STANDARD"}, {Ctl(screen, "TAccount"), Ctl(screen, "TDate"), Ctl(screen, "Salestype"), Ctl(screen, "TPricelist")})
                     NewProduct("AGY TEAPOT")
                     P.Type(screen.PGrid, 0, "Product", "AGY TEAPOT")
                     Assert.Equal({"AGY TEAPOT", "50"}, {Cell(screen, 0, "Product"), Ctl(screen, "LInvoicevalue")})
                     screen.Close()
                     Assert.False(screen.IsDisposed)
                     Assert.Equal({"Please data not cleared in AGENCY SALES"}, Desk.Messages)
                     Desk.CtrlKey(screen, Keys.N)
                     Assert.Equal({1, vno, "0"}, {screen.PGrid.RowCount, Ctl(screen, "TInvoice"), Ctl(screen, "LInvoicevalue")})
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_product_typed_fills_its_line_a_batch_product_takes_the_batch_picked_and_the_quantity_totals_it()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("AGY GREEN TEA")
                     Dim lens = NewProduct("AGY LENS", 1)
                     P.NewBatch(lens, "AGL-1", 40)
                     Dim second = P.NewBatch(lens, "AGL-2", 40)
                     P.Type(screen.PGrid, 0, "Product", "green t")
                     Assert.Equal({"AGY GREEN TEA", "BASE", "NOS", "TAX 0%"}, {Cell(screen, 0, "Product"), Cell(screen, 0, "BatchNO"), Cell(screen, 0, "Unit"), Cell(screen, 0, "TAX")})
                     P.Type(screen.PGrid, 0, "Quantity", "3")
                     Assert.Equal({"150", "3"}, {Ctl(screen, "LInvoicevalue"), Ctl(screen, "LQty")})
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      f.DGV.ClearSelection()
                                                      f.DGV.Rows(1).Selected = True
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     P.Type(screen.PGrid, 1, "Product", "AGY LENS")
                     Assert.Equal({"AGY LENS", "AGL-2"}, {Cell(screen, 1, "Product"), Cell(screen, 1, "BatchNO")})
                     Assert.Equal(second, CInt(screen.PGrid.Rows(1).Cells("BatchNO").Tag))
                     Assert.Equal("200", Ctl(screen, "LInvoicevalue"))
                     ' A name that matches nothing leaves the line empty.
                     P.Type(screen.PGrid, 2, "Product", "AGY NOTHING SUCH")
                     Assert.Equal({"", "200"}, {Cell(screen, 2, "Product"), Ctl(screen, "LInvoicevalue")})
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_lines_unit_tax_and_salesman_come_from_the_lookup_and_an_inclusive_rate_is_rounded()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim glass = NewProduct("AGY TUMBLER")
                     Assert.True(Cmd_Execute("Insert Into Master_Unit (Name) Values ('BOXAG')"))
                     Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, Type, SalesRate, PurchaseRate, MRPRate) Values (@id, (Select ID From Master_Unit Where Name='BOXAG'), 12, 'BOX', 110, 90, 120)", "@id", glass))
                     Dim tax = NewAccount("AGY VAT 5", 50)
                     Dim salesman = NewAccount("AGY RAMU", 6)
                     P.Type(screen.PGrid, 0, "Product", "AGY TUMBLER")
                     ' Picked in the lookup list with Enter.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("Unit")
                     screen.CGrid.CurrentCell = screen.CGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = "BOXAG").Cells(1)
                     Desk.Key(screen.CGrid, Keys.Enter)
                     Assert.Equal({"BOXAG", "110"}, {Cell(screen, 0, "Unit"), CStr(Val(Cell(screen, 0, "SalesRate")))})
                     P.Type(screen.PGrid, 0, "TAX", "AGY VAT")
                     Assert.Equal({12.0, 5.5}, {Val(Cell(screen, 0, "UnitQty")), Val(Cell(screen, 0, "TAXAmount"))})
                     P.Type(screen.PGrid, 0, "Salesman", "AGY RA")
                     Assert.Equal({tax, salesman}, {CInt(screen.PGrid.Rows(0).Cells("TAX").Tag), CInt(screen.PGrid.Rows(0).Cells("Salesman").Tag)})
                     Assert.Equal({"AGY RAMU", "115.5"}, {Cell(screen, 0, "Salesman"), Ctl(screen, "LInvoiceamount")})
                     Dim kettle = NewProduct("AGY KETTLE", rate:=99.99D)
                     Assert.True(Cmd_Execute("Update Master_Product Set InclRate=1, Tax=@tax Where ID=@id", "@id", kettle, "@tax", tax))
                     P.Type(screen.PGrid, 1, "Product", "AGY KETTLE")
                     ' 99.99 with 5% tax in it: both rounded to two places.
                     Assert.Equal({94.99, 5.0}, {Val(Cell(screen, 1, "SalesRate")), Val(Cell(screen, 1, "TAXAmount"))})
                     Assert.Equal("215", Ctl(screen, "LInvoicevalue"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_row_menu_deletes_a_row_edits_its_product_or_batch_and_prints_its_labels()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("AGY CUP")
                     P.NewBatch(NewProduct("AGY PEN", 1), "AGP-9", 40)
                     P.Type(screen.PGrid, 0, "Product", "AGY CUP")
                     P.Type(screen.PGrid, 1, "Product", "AGY PEN")
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("Product")
                     screen.CMSDelete.PerformClick()
                     Assert.Equal({2, "50", "AGY PEN"}, {screen.PGrid.RowCount, Ctl(screen, "LInvoicevalue"), Cell(screen, 0, "Product")})
                     Dim edited As New List(Of String)
                     For Each item As ToolStripItem In {screen.EditProduct, screen.EditBatch}
                         Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                           edited.Add(f.Text & ":" & f.Value(If(item Is screen.EditBatch, "BatchNo", "Name")))
                                                           f.BTNCancel.PerformClick()
                                                       End Sub)
                         item.PerformClick()
                     Next
                     Assert.Equal({"PRODUCT:AGY PEN", "BATCH:AGP-9"}, edited)
                     Dim labels As String = ""
                     Desk.Answer(Of BARCODE_PRINT)(Sub(f)
                                                       labels = f.TITLELabel.Text & ":" & String.Join(",", f.LGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "x" & r.Cells(3).Value))
                                                       f.BTNCancel.PerformClick()
                                                   End Sub)
                     screen.BTNBarcodePrint.PerformClick()
                     Assert.Equal("SALES_AGENCY:AGY PENx1", labels)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F7_or_the_customer_label_puts_a_credit_customer_with_its_price_list_and_discount_or_makes_a_new_one()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim customer = NewAccount("AGY GOPAL", 3)
                     Assert.True(Cmd_Execute("Update Master_Account Set PRICELIST='PRICE1', DISCOUNT=10, City='MADURAI' Where ID=@id", "@id", customer))
                     Dim lamp = NewProduct("AGY LAMP")
                     Assert.True(Cmd_Execute("Update Master_Pricelist Set SalesRate1=40 Where ProductName=@id", "@id", lamp))
                     Desk.Answer(Of SEARCHDIALOG)(Sub(f)
                                                      f.SEARCHTXT.Text = "AGY GOPAL"
                                                      Desk.Key(f.SEARCHTXT, Keys.Enter)
                                                  End Sub)
                     Desk.Key(screen, Keys.F7)
                     Assert.Equal({"AGY GOPAL", "PRICE1"}, {Ctl(screen, "TAccount"), Ctl(screen, "TPricelist")})
                     Assert.Contains("MADURAI", Ctl(screen, "LAcccountinformation"))
                     P.Type(screen.PGrid, 0, "Product", "AGY LAMP")
                     Assert.Equal({"40", "4", "36"}, {Cell(screen, 0, "SalesRate"), Ctl(screen, "LDiscount_II"), Ctl(screen, "LInvoicevalue")})
                     Dim vno As String = Ctl(screen, "TInvoice")
                     Desk.Key(screen, Keys.Home)
                     Assert.Equal({CObj(customer), 0D, "PRICE1"}, Header(vno, "Account, CashReceipt, Pricelist"))
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f) f.BTNSave.PerformClick())
                     P.Load(screen, P.Part(screen, "LAccount"), "AGY NEWCOMER")
                     Assert.Equal({"AGY NEWCOMER", "STANDARD"}, {Ctl(screen, "TAccount"), Ctl(screen, "TPricelist")})
                     Assert.Equal(3, SingleInteger("Select AccountType From Master_Account Where Name='AGY NEWCOMER'"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F9_or_its_label_gives_the_invoice_discount_as_a_percent_or_an_amount_up_to_superdiscount()
        Desk.Run(Sub()
                     LogIn()
                     Main.GENERAL_OPTIONS_1("SUPERDISCOUNT") = "10"
                     Try
                         Dim screen = Open()
                         NewProduct("AGY VASE")
                         P.Type(screen.PGrid, 0, "Product", "AGY VASE")
                         AnswerInput("5%")
                         Desk.Key(screen, Keys.F9)
                         Assert.Equal({"2.5", "48"}, {Ctl(screen, "LDiscount_II"), Ctl(screen, "LInvoicevalue")})
                         AnswerInput("5")
                         Desk.Click(P.Part(screen, "Label1"))
                         Assert.Equal("45", Ctl(screen, "LInvoicevalue"))
                         AnswerInput("20%")
                         Desk.Key(screen, Keys.F9)
                         Assert.Equal("45", Ctl(screen, "LInvoicevalue"))
                         Done(screen)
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
                     P.Type(screen.PGrid, 0, "Product", "AGY BOWL")
                     Desk.Answer(Of MASTER_NETCHARGES)(Sub(f)
                                                           Dim i As Integer = f.DGV.Rows.Add()
                                                           f.DGV.Rows(i).Cells("type").Value = "Add"
                                                           f.DGV.Rows(i).Cells("Account").Value = "CASH"
                                                           f.DGV.Rows(i).Cells("Amount").Value = "15"
                                                           f.DGV.Rows(i).Cells("Remarks1").Value = "PACKING"
                                                           f.BTNOK.PerformClick()
                                                       End Sub)
                     Desk.Click(P.Part(screen, "BTNNetcharges"))
                     Assert.Equal("65", Ctl(screen, "LInvoicevalue"))
                     Dim vno As String = Ctl(screen, "TInvoice")
                     Desk.Key(screen, Keys.Home)
                     Assert.Equal({CObj(15D), 65D}, Header(vno, "Netcharges, InvoiceValue"))
                     Assert.Equal({CObj("Add"), 15D, 0D, "PACKING"}, Get_Datatable("Select Type, Debit, Credit, Remarks1 From Netcharges_Body Where VNo=@vno", "@vno", vno).Rows(0).ItemArray)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Home_and_ctrl_s_save_the_bill_with_its_gross_and_end_saves_and_prints_it()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim kettle = NewProduct("AGY JUG")
                     Desk.CtrlKey(screen, Keys.S)
                     Assert.Equal({"No Rows Found"}, Desk.Messages)
                     P.Type(screen.PGrid, 0, "Product", "AGY JUG")
                     P.Type(screen.PGrid, 0, "Quantity", "3")
                     Dim vno As String = Ctl(screen, "TInvoice")
                     Desk.Key(screen, Keys.Home)
                     Dim cash As Integer = SingleInteger("Select ID From Master_Account Where Name='CASH'")
                     Dim agent As Integer = SingleInteger("Select ID From Master_Account Where Name='DISCOUNT'")
                     Assert.Equal({CObj(cash), cash, 150D, 150D, 150D, agent, 1}, Header(vno, "Account, CashAccount, CashReceipt, Gross, InvoiceValue, DiscountID, Contra"))
                     Assert.Equal({CObj(kettle), 3D, 150D}, Get_Datatable("Select Product, Quantity, NetAmount From Sales_Body Where VNo=@vno", "@vno", vno).Rows(0).ItemArray)
                     Assert.Equal({1, vno, "150"}, {screen.PGrid.RowCount, Ctl(screen, "LLastInvoice"), Ctl(screen, "LBAmount")})
                     Assert.NotEqual(vno, Ctl(screen, "TInvoice"))
                     vno = Ctl(screen, "TInvoice")
                     P.Type(screen.PGrid, 0, "Product", "AGY JUG")
                     Desk.CtrlKey(screen, Keys.S)
                     Assert.Equal(50D, CDec(Header(vno, "InvoiceValue")(0)))
                     vno = Ctl(screen, "TInvoice")
                     P.Type(screen.PGrid, 0, "Product", "AGY JUG")
                     Dim bill As String = PrintTests.Text(PrintTests.Printed(Sub() Desk.Key(screen, Keys.End)))
                     Assert.Contains("No: " & vno, bill)
                     Assert.Equal(50D, CDec(Header(vno, "InvoiceValue")(0)))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_saved_bill_is_searched_loaded_with_its_lines_and_saved_again()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("AGY PLATE")
                     Dim bowl = NewProduct("AGY DISH", 1)
                     Dim batch = P.NewBatch(bowl, "AGD-7", 40)
                     Assert.True(Cmd_Execute("Update Master_BatchList Set Companyname=1 Where ID=@id", "@id", batch))
                     Assert.True(Cmd_Execute("Update Master_Product Set Company=1 Where Name='AGY PLATE'"))
                     P.Type(screen.PGrid, 0, "Product", "AGY PLATE")
                     P.Type(screen.PGrid, 1, "Product", "AGY DISH")
                     Dim vno As String = Ctl(screen, "TInvoice")
                     Desk.Key(screen, Keys.Home)
                     P.Load(screen, P.Part(screen, "BTNSearch"), vno)
                     Assert.Equal({vno, "CASH", "100"}, {Ctl(screen, "TInvoice"), Ctl(screen, "TAccount"), Ctl(screen, "LInvoicevalue")})
                     Assert.Equal({"AGY PLATE", "BASE", "CYNETRA"}, {Cell(screen, 0, "Product"), Cell(screen, 0, "BatchNO"), Cell(screen, 0, "Company")})
                     Assert.Equal({"AGY DISH", "AGD-7", "CYNETRA"}, {Cell(screen, 1, "Product"), Cell(screen, 1, "BatchNO"), Cell(screen, 1, "Company")})
                     Assert.True(screen.BTNReprint.Visible And screen.BTNDELETE.Visible)
                     ' A bill on the screen is not left for another.
                     Desk.Click(P.Part(screen, "BTNSearch"))
                     Assert.Equal("Cancel/Save Current Records!, Can't Search", Ctl(screen, "LStatus"))
                     P.Type(screen.PGrid, 0, "Quantity", "2")
                     Desk.Key(screen, Keys.Home)
                     Assert.Equal(150D, CDec(Header(vno, "InvoiceValue")(0)))
                     Assert.Equal(2, SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_loaded_bill_is_deleted_by_the_button_or_ctrl_d_on_an_admin_or_manager_password()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("AGY SPOON")
                     Dim vno As String = Saved(screen, "AGY SPOON")
                     P.Load(screen, P.Part(screen, "BTNSearch"), vno)
                     AnswerPassword("WRONG")
                     Desk.CtrlKey(screen, Keys.D)
                     Assert.Equal({"Wrong Password! Can't Delete It"}, Desk.Messages)
                     Assert.Equal({1, 1}, {SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"), screen.PGrid.RowCount})
                     P.Load(screen, P.Part(screen, "BTNSearch"), vno)
                     AnswerPassword("ADMIN")
                     Desk.Reply(DialogResult.Yes)
                     Desk.CtrlKey(screen, Keys.D)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     vno = Saved(screen, "AGY SPOON")
                     P.Load(screen, P.Part(screen, "BTNSearch"), vno)
                     AnswerPassword("ADMIN")
                     Desk.Reply(DialogResult.Yes)
                     Desk.Click(screen.BTNDELETE)
                     Assert.Equal({0, 1}, {SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"), screen.PGrid.RowCount})
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_loaded_bill_is_reprinted_and_F12_prints_the_last_bill_saved_as_duplicates()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("AGY FORK")
                     Dim vno As String = Saved(screen, "AGY FORK")
                     Dim last As String = PrintTests.Text(PrintTests.Printed(Sub() Desk.Key(screen, Keys.F12)))
                     Assert.Contains("No: " & vno, last)
                     Assert.Contains("(DUPLICATE)", last)
                     P.Load(screen, P.Part(screen, "BTNSearch"), vno)
                     Dim again As String = PrintTests.Text(PrintTests.Printed(Sub() Desk.Click(screen.BTNReprint)))
                     Assert.Contains("No: " & vno, again)
                     Assert.Contains("(DUPLICATE)", again)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_template_menu_saves_the_grids_layout_and_refresh_reads_it_again_on_a_new_bill()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Assert.Equal(14, screen.PGrid.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible))
                     screen.BTNSaveTemplate.PerformClick()
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     Assert.Equal({screen.PGrid.ColumnCount, 14}, {SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALES_AGENCY'"), SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALES_AGENCY' And Visiblity=1")})
                     NewProduct("AGY MUG")
                     P.Type(screen.PGrid, 0, "Product", "AGY MUG")
                     Assert.True(Cmd_Execute("Update GridAdjustment Set Visiblity='False' Where GridName='SALES_AGENCY' And Field='Inclrate'"))
                     Try
                         Desk.Click(P.Part(screen, "BTN_Refresh"))
                         Assert.False(screen.PGrid.Columns("Inclrate").Visible)
                         Assert.Equal(1, screen.PGrid.RowCount)
                     Finally
                         Cmd_Execute("Update GridAdjustment Set Visiblity='True' Where GridName='SALES_AGENCY' And Field='Inclrate'")
                     End Try
                     Done(screen)
                 End Sub)
    End Sub

End Class

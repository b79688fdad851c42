Imports System.Windows.Forms
Imports cynetra

''' <summary>MASTER_SALES_RETAIL, the retail bill, opened from MAINFORM's Sales menu as a user opens it.</summary>
Public Class SalesRetailTests

    Private Shared Function Open() As MASTER_SALES_RETAIL
        LogIn()
        Main.RetailMenu.PerformClick()
        Return DirectCast(Main.ActiveMdiChild, MASTER_SALES_RETAIL)
    End Function

    ''' <summary>Starts a new bill (Ctrl+N), which the close guard asks for, and closes the screen.</summary>
    Private Shared Sub Done(ByVal screen As MASTER_SALES_RETAIL)
        Desk.CtrlKey(screen, Keys.N)
        screen.Close()
        Assert.True(screen.IsDisposed)
    End Sub

    ''' <summary>PhysicalstockTests' product (barcode its name, rate 50), of company 1, sold at rate.</summary>
    Private Shared Function NewProduct(ByVal name As String, Optional ByVal batch As Integer = 0, Optional ByVal weighed As Integer = 0, Optional ByVal rate As Decimal = 50) As Integer
        Dim id As Integer = PhysicalstockTests.NewProduct(name, batch, weighed)
        Assert.True(Cmd_Execute("Update Master_Product Set IsGroup='False', Company=1 Where ID=@id", "@id", id))
        Assert.True(Cmd_Execute("Update Master_Pricelist Set SalesRate=@rate Where ProductName=@id", "@id", id, "@rate", rate))
        Return id
    End Function

    Private Shared Function Ctl(ByVal screen As Form, ByVal name As String) As String
        Return PhysicalstockTests.Part(screen, name).Text
    End Function

    ''' <summary>Types text into a grid cell as a user does: the cell is entered (its lookup list shows), edited and left.</summary>
    Private Shared Sub Type(ByVal screen As MASTER_SALES_RETAIL, ByVal row As Integer, ByVal column As String, ByVal text As String)
        screen.PGrid.CurrentCell = screen.PGrid.Rows(row).Cells(column)
        screen.PGrid.BeginEdit(True)
        screen.PGrid.EditingControl.Text = text
        screen.PGrid.NotifyCurrentCellDirty(True)
        screen.PGrid.EndEdit()
    End Sub

    Private Shared Function Cell(ByVal screen As MASTER_SALES_RETAIL, ByVal row As Integer, ByVal column As String) As String
        Return C_String(screen.PGrid.Rows(row).Cells(column).Value)
    End Function

    ''' <summary>The next InputBox is answered with text.</summary>
    Private Shared Sub AnswerInput(ByVal text As String)
        Desk.Answer(Of Form)(Sub(f)
                                 f.Controls.OfType(Of TextBox).First.Text = text
                                 DirectCast(f.AcceptButton, Button).PerformClick()
                             End Sub)
    End Sub

    Private Shared Sub AnswerSearch(ByVal name As String)
        Desk.Answer(Of SEARCHDIALOG)(Sub(f)
                                         f.SEARCHTXT.Text = name
                                         Desk.Key(f.SEARCHTXT, Keys.Enter)
                                     End Sub)
    End Sub

    ''' <summary>An account of the type; a tax account (type 50) is 5%.</summary>
    Private Shared Function NewAccount(ByVal name As String, ByVal type As Integer) As Integer
        Assert.True(Cmd_Execute("Insert Into Master_Account (Name, FullName, AccountType, IsGroup, TaxRate) Values (@n, @n, @t, 'False', 5)", "@n", name, "@t", type))
        Return SingleInteger("Select ID From Master_Account Where Name='" & name & "'")
    End Function

    <Fact>
    Public Sub A_bill_opens_numbered_in_its_series_new_clears_it_and_it_closes_only_when_cleared()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Assert.Equal({"RT-1", "CASH", Format(Now, "dddd, dd,MMMM,yyyy")}, {Ctl(screen, "TInvoice"), Ctl(screen, "TAccount"), Ctl(screen, "TDate")})
                     NewProduct("RTL TEAPOT")
                     Type(screen, 0, "Barcode", "RTL TEAPOT")
                     Assert.Equal({"RTL TEAPOT", "50"}, {Cell(screen, 0, "Product"), Ctl(screen, "LInvoicevalue")})
                     Desk.Key(screen, Keys.F8)
                     Assert.Equal({"SALES", screen.Tag}, {Main.Current_Grid_Form, Main.SalesFNO})
                     screen.Close()
                     Assert.False(screen.IsDisposed)
                     Assert.Equal({"Please data not cleared in SALES"}, Desk.Messages)
                     Desk.CtrlKey(screen, Keys.N)
                     Assert.Equal({1, "RT-1", "0"}, {screen.PGrid.RowCount, Ctl(screen, "TInvoice"), Ctl(screen, "LInvoicevalue")})
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Items_come_by_barcode_typed_name_or_group_and_a_batch_product_takes_its_picked_batch()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Assert.True(Cmd_Execute("Update Master_Product Set Parent='RTL DRINKS' Where ID=@id", "@id", NewProduct("RTL GREEN TEA")))
                     NewProduct("RTL OOLONG")
                     Assert.True(Cmd_Execute("Insert Into Master_Product (Name, ShortName, IsGroup) Values ('RTL DRINKS', 'RTDR', 'True')"))
                     Dim lens = NewProduct("RTL LENS", 1)
                     PhysicalstockTests.NewBatch(lens, "RL-1", 40)
                     Dim second = PhysicalstockTests.NewBatch(lens, "RL-2", 40)
                     Type(screen, 0, "Product", "oolong")
                     Assert.Equal("RTL OOLONG", Cell(screen, 0, "Product"))
                     Type(screen, 1, "Groupname", "RTL DRI")
                     Assert.Equal("RTL DRINKS", Cell(screen, 1, "Groupname"))
                     Type(screen, 1, "Product", "tea")
                     Assert.Equal("RTL GREEN TEA", Cell(screen, 1, "Product"))
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      f.DGV.ClearSelection()
                                                      f.DGV.Rows(1).Selected = True
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Type(screen, 2, "Barcode", "RTL LENS")
                     Assert.Equal({"RTL LENS", "RL-2"}, {Cell(screen, 2, "Product"), Cell(screen, 2, "BatchNO")})
                     Assert.Equal(second, CInt(screen.PGrid.Rows(2).Cells("BatchNO").Tag))
                     Assert.Equal({"150", "3"}, {Ctl(screen, "LInvoicevalue"), Ctl(screen, "LQty")})
                     ' A code that names nothing leaves the row empty.
                     Type(screen, 3, "Barcode", "RTL-NONE")
                     Assert.Equal("", Cell(screen, 3, "Product"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_lines_unit_tax_salesman_and_free_product_come_from_the_lookup()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim glass = NewProduct("RTL TUMBLER")
                     Dim coaster = NewProduct("RTL COASTER")
                     Assert.True(Cmd_Execute("Insert Into Master_Unit (Name) Values ('BOXRT')"))
                     Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, Type, SalesRate, PurchaseRate, MRPRate) Values (@id, (Select ID From Master_Unit Where Name='BOXRT'), 12, 'BOX', 110, 90, 120)", "@id", glass))
                     Dim tax = NewAccount("RTL VAT 5", 50)
                     Dim salesman = NewAccount("RTL RAMU", 6)
                     Type(screen, 0, "Product", "RTL TUMBLER")
                     Type(screen, 0, "Unit", "BOXRT")
                     Assert.Equal({"BOXRT", "110", "12"}, {Cell(screen, 0, "Unit"), Cell(screen, 0, "SalesRate"), Cell(screen, 0, "UnitQty")})
                     ' Picked in the lookup list with Enter.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("Unit")
                     screen.CGrid.CurrentCell = screen.CGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = "NOS").Cells(1)
                     Desk.Key(screen.CGrid, Keys.Enter)
                     Assert.Equal({"NOS", "50"}, {Cell(screen, 0, "Unit"), CStr(Val(Cell(screen, 0, "SalesRate")))})
                     Type(screen, 0, "TAX", "RTL VAT")
                     Assert.Equal(2.5, Val(Cell(screen, 0, "TAXAmount")))
                     Type(screen, 0, "Salesman", "RTL RA")
                     Type(screen, 0, "FreeProduct", "RTL COASTER")
                     Assert.Equal({tax, salesman, coaster}, {CInt(screen.PGrid.Rows(0).Cells("TAX").Tag), CInt(screen.PGrid.Rows(0).Cells("Salesman").Tag), CInt(screen.PGrid.Rows(0).Cells("FreeProduct").Tag)})
                     Assert.Equal({"RTL RAMU", "52.5"}, {Cell(screen, 0, "Salesman"), Ctl(screen, "LInvoiceamount")})
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_weighed_line_is_charged_by_weight_and_scale_and_an_inclusive_rate_is_rounded()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("RTL RICE", weighed:=1)
                     Dim kettle = NewProduct("RTL KETTLE", rate:=99.99D)
                     Assert.True(Cmd_Execute("Update Master_Product Set InclRate=1, Tax=@tax Where ID=@id", "@id", kettle, "@tax", NewAccount("RTL GST 5", 50)))
                     Type(screen, 0, "Barcode", "RTL RICE")
                     Type(screen, 0, "Weightscale", "1.5")
                     Type(screen, 0, "Weight", "2")
                     Assert.Equal(150.0, Val(Cell(screen, 0, "NetAmount")))
                     Type(screen, 1, "Barcode", "RTL KETTLE")
                     ' 99.99 with 5% tax on top of its 94.99: both rounded to two places.
                     Assert.Equal({94.99, 5.0}, {Val(Cell(screen, 1, "SalesRate")), Val(Ctl(screen, "LTax"))})
                     Assert.Equal("250", Ctl(screen, "LInvoicevalue"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_row_menu_deletes_a_row_edits_its_product_or_batch_and_prints_labels_and_the_delete_key_asks_first()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("RTL CUP")
                     PhysicalstockTests.NewBatch(NewProduct("RTL PEN", 1), "RP-9", 40)
                     Type(screen, 0, "Barcode", "RTL CUP")
                     Type(screen, 1, "Barcode", "RTL PEN")
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("Product")
                     PhysicalstockTests.Delete_Row(screen.PGrid, screen.CMSDelete)
                     Assert.Equal({"Confirm To Delete This Row?"}, Desk.Messages)
                     Assert.Equal({2, "50"}, {screen.PGrid.RowCount, Ctl(screen, "LInvoicevalue")})
                     Dim edited As New List(Of String)
                     For Each item As ToolStripItem In {screen.EditProduct, screen.EditBatch}
                         Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                           edited.Add(f.Text & ":" & f.Value(If(item Is screen.EditBatch, "BatchNo", "Name")))
                                                           f.BTNCancel.PerformClick()
                                                       End Sub)
                         item.PerformClick()
                     Next
                     Assert.Equal({"PRODUCT:RTL PEN", "BATCH:RP-9"}, edited)
                     Dim labels As String = ""
                     Desk.Answer(Of BARCODE_PRINT)(Sub(f)
                                                       labels = f.TITLELabel.Text & ":" & String.Join(",", f.LGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "x" & r.Cells(3).Value))
                                                       f.BTNCancel.PerformClick()
                                                   End Sub)
                     screen.BTNBarcodePrint.PerformClick()
                     Assert.Equal("SALES_RETAIL:RTL PENx1", labels)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F9_or_label4_gives_the_invoice_discount_as_a_percent_or_an_amount_up_to_superdiscount()
        Desk.Run(Sub()
                     LogIn()
                     Main.GENERAL_OPTIONS_1("SUPERDISCOUNT") = "10"
                     Try
                         Dim screen = Open()
                         NewProduct("RTL LAMP")
                         Type(screen, 0, "Barcode", "RTL LAMP")
                         AnswerInput("5%")
                         Desk.Key(screen, Keys.F9)
                         Assert.Equal({"2.5", "48"}, {Ctl(screen, "LDiscount_II"), Ctl(screen, "LInvoicevalue")})
                         AnswerInput("5")
                         Desk.Click(screen.Label4)
                         Assert.Equal("45", Ctl(screen, "LInvoicevalue"))
                         AnswerInput("20%")
                         Desk.Key(screen, Keys.F9)
                         Assert.Equal("45", Ctl(screen, "LInvoicevalue"))
                         ' A new bill has no discount.
                         Desk.CtrlKey(screen, Keys.N)
                         Type(screen, 0, "Barcode", "RTL LAMP")
                         Assert.Equal("50", Ctl(screen, "LInvoicevalue"))
                         Done(screen)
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
                     Assert.True(Cmd_Execute("Update Master_Account Set PRICELIST='PRICE1', City='MADURAI' Where ID=@id", "@id", customer))
                     Assert.True(Cmd_Execute("Insert Into Sales_Header (VNo, Account, InvoiceValue, CashReceipt) Values ('RTL-OLD-1', @a, 250, 0)", "@a", customer))
                     AnswerSearch("RTL GOPAL")
                     Desk.Key(screen, Keys.F7)
                     Assert.Equal({"RTL GOPAL", "250.00", "PRICE1"}, {Ctl(screen, "TAccount"), Ctl(screen, "LBalance"), Ctl(screen, "TPricelist")})
                     Assert.Contains("MADURAI", Ctl(screen, "LAcccountinformation"))
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f) f.BTNSave.PerformClick())
                     AnswerSearch("RTL NEWCOMER")
                     Desk.Click(PhysicalstockTests.Part(screen, "LAccount"))
                     Assert.Equal({"RTL NEWCOMER", "0.00", "STANDARD"}, {Ctl(screen, "TAccount"), Ctl(screen, "LBalance"), Ctl(screen, "TPricelist")})
                     Assert.Equal(3, SingleInteger("Select AccountType From Master_Account Where Name='RTL NEWCOMER'"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_template_menu_saves_the_grids_layout_for_the_voucher_type()
        Desk.Run(Sub()
                     Dim screen = Open()
                     screen.BTNSaveTemplate.PerformClick()
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     Assert.Equal(screen.PGrid.ColumnCount, SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALES_RETAIL'"))
                     Assert.Equal(screen.PGrid.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible), SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALES_RETAIL' And Visiblity=1"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_saved_bill_picked_from_the_menu_opens_with_its_lines_batch_details_discount_and_customer()
        Desk.Run(Sub()
                     Dim customer = NewAccount("RTL VIEWER", 3)
                     Dim plate = NewProduct("RTL PLATE")
                     Dim bowl = NewProduct("RTL BOWL", 1)
                     Dim batch = PhysicalstockTests.NewBatch(bowl, "RB-7", 40)
                     Assert.True(Cmd_Execute("Update Master_BatchList Set Companyname=1 Where ID=@id", "@id", batch))
                     Dim tax As Integer = SingleInteger("Select ID From Master_Account Where Name='TAX 0%'")
                     Assert.True(Cmd_Execute("Insert Into Sales_Header (VNo, Account, Date, NetAmount, Discount1, InvoiceValue, Message) Values ('RTLV-1', @a, '03/04/2025', 300, 30, 270, 'HELLO')", "@a", customer))
                     For Each line As Object() In {New Object() {plate, DBNull.Value, 2, ""}, New Object() {bowl, batch, 1, "GIFT"}}
                         Assert.True(Cmd_Execute("Insert Into Sales_Body (VNo, Product, BatchNo, Unit, UnitQty, Quantity, SalesRate, Inclrate, Gross, Tax, TaxAmount, NetAmount, Remarks1) Values ('RTLV-1', @p, @b, (Select DefaultUnit From Master_Product Where ID=@p), @q, @q, 100, 100, 100 * @q, @t, 0, 100 * @q, @r)", "@p", line(0), "@b", line(1), "@q", line(2), "@t", tax, "@r", line(3)))
                     Next
                     LogIn()
                     AnswerSearch("RTLV-1")
                     Main.RetailViewMenu.PerformClick()
                     Dim screen = DirectCast(Main.ActiveMdiChild, MASTER_SALES_RETAIL)
                     Assert.Equal({"RTLV-1", "RTL VIEWER", "HELLO", Format(New Date(2025, 3, 4), "dddd, dd,MMMM,yyyy")}, {Ctl(screen, "TInvoice"), Ctl(screen, "TAccount"), Ctl(screen, "TMessage"), Ctl(screen, "TDate")})
                     Assert.Equal({"RTL PLATE", "BASE", "CYNETRA", ""}, {Cell(screen, 0, "Product"), Cell(screen, 0, "BatchNO"), Cell(screen, 0, "Company"), Cell(screen, 0, "Remarks1")})
                     Assert.Equal({"RTL BOWL", "RB-7", "CYNETRA", "GIFT"}, {Cell(screen, 1, "Product"), Cell(screen, 1, "BatchNO"), Cell(screen, 1, "Company"), Cell(screen, 1, "Remarks1")})
                     Assert.Equal({"300", "30", "270"}, {Ctl(screen, "LNetAmount"), Ctl(screen, "LDiscount_II"), Ctl(screen, "LInvoicevalue")})
                     ' The user starts a new bill to close it; cancelling the pick opens nothing.
                     Done(screen)
                     Desk.Answer(Of SEARCHDIALOG)(Sub(f) Desk.Key(f.SEARCHTXT, Keys.Escape))
                     Main.RetailViewMenu.PerformClick()
                     Assert.Empty(Main.MdiChildren.OfType(Of MASTER_SALES_RETAIL))
                 End Sub)
    End Sub

End Class

Imports System.Windows.Forms
Imports cynetra

''' <summary>
''' The production voucher (Master_Manufacture_II), opened from MAINFORM's Stock menu as a user
''' opens it: loading a saved voucher, entering product and raw-material lines, deleting lines,
''' saving the grid templates and the close guard.
''' </summary>
Public Class ManufactureTests

    ''' <summary>
    ''' Opens the screen through MAINFORM's production menu item, the way a user reaches it, and
    ''' returns the open form.
    ''' </summary>
    Private Shared Function Open() As Master_Manufacture_II
        Return Screens.Open(Of Master_Manufacture_II)(Main.ProductionMenu)
    End Function

    ''' <summary>Clears the lines (the screen's New has no code yet) and closes the screen.</summary>
    Private Shared Sub Done(ByVal M As Master_Manufacture_II)
        ' Both grids are emptied before closing because a typed line holds the form open, as the
        ' close test shows; IsDisposed then confirms the close went through.
        M.RGrid.Rows.Clear()
        M.PGrid.Rows.Clear()
        M.Close()
        Assert.True(M.IsDisposed)
    End Sub

    ''' <summary>A product sold in the base unit at these rates, with a batch when batch is given.</summary>
    Private Shared Function Product(ByVal name As String, ByVal barcode As String, ByVal rate As Decimal, Optional ByVal batch As String = "") As Integer
        ' Master_Product.Batch is stored as 1 when a batch number is given and 0 otherwise; the
        ' products with 1 are the ones the tests expect to open the batch dialog.
        Dim flag As Integer = If(batch = "", 0, 1)
        ' The rates follow one pattern: purchase = rate, sales = rate + 2, MRP = rate + 5, so rate
        ' 10 gives 10, 12 and 15.
        Cmd_Execute("Insert Into Master_Product (Name, Barcode, PurchaseRate, SalesRate, MRP, Batch, IsGroup) Values (@name, @barcode, @rate, @rate + 2, @rate + 5, @flag, 'False')", "@name", name, "@barcode", barcode, "@rate", rate, "@flag", flag)
        ' The ID is read back by name, so names must not repeat across tests; each test uses its
        ' own prefix (ZMA, ZMB, ...) to keep them apart.
        Dim id As Integer = SingleInteger("Select ID From Master_Product Where Name='" & name & "'")
        ' One BASE price row in the lowest-numbered unit, quantity 1, at the same three rates; the
        ' grids later show this unit as NOS.
        Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, Type, PurchaseRate, SalesRate, MRPRate) Values (@id, (Select MIN(ID) From Master_Unit), 1, 'BASE', @rate, @rate + 2, @rate + 5)", "@id", id, "@rate", rate)
        ' DefaultUnit points at the product's lowest price-list ID, which is the row just inserted
        ' because the product is new.
        Cmd_Execute("Update Master_Product Set DefaultUnit = (Select MIN(ID) From Master_Pricelist Where ProductName = @id) Where ID = @id", "@id", id)
        ' The batch row carries package BAG and description FINE, which the grid assertions check
        ' on batch lines.
        If batch <> "" Then Cmd_Execute("Insert Into Master_BatchList (Product, BatchNo, Package, BDescription, PurchaseRate, SalesRate, MRP) Values (@id, @batch, 'BAG', 'FINE', @rate, @rate + 2, @rate + 5)", "@id", id, "@batch", batch, "@rate", rate)
        Return id
    End Function

    ''' <summary>Saves voucher name/1: flour (no batch) and a sugar batch used, a bread batch made.</summary>
    Private Shared Sub SavedVoucher(ByVal name As String)
        ' The voucher number is name/1; the tests answer the search with the name alone and expect
        ' name/1 to load.
        Dim vno As String = name & "/1"
        Dim flour As Integer = Product(name & " FLOUR", "", 10)
        Dim sugar As Integer = Product(name & " SUGAR", "", 5, name & "-SU")
        Dim bread As Integer = Product(name & " BREAD", "", 4.5D, name & "-BR")
        ' The loading test expects this literal back as 05/03/2024, with its first two parts
        ' swapped, so it depends on the date formats of the database and the screen.
        Cmd_Execute("Insert Into Production_Header (VNo, Date) Values (@vno, '03/05/2024')", "@vno", vno)
        ' One body template serves all three lines: BatchNo is the product's newest batch (null
        ' for flour, which has none), Unit is the default unit, UnitQty equals Quantity, NetAmount
        ' is quantity times rate and Package is PKT.
        Dim body As String = " (VNo, Product, BatchNo, Unit, UnitQty, Quantity, SalesRate, PurchaseRate, MRPRate, NetAmount, Package) Values (@vno, @p, (Select MAX(ID) From Master_BatchList Where Product = @p), (Select DefaultUnit From Master_Product Where ID = @p), @q, @q, 0, @rate, 6, @q * @rate, 'PKT')"
        ' Flour gives 2 x 10 = 20 and sugar 3 x 5 = 15, for a raw total of 35; bread gives 10 x
        ' 4.5 = 45, the production total.
        Cmd_Execute("Insert Into Rawmaterial_Body" & body, "@vno", vno, "@p", flour, "@q", 2, "@rate", 10)
        Cmd_Execute("Insert Into Rawmaterial_Body" & body, "@vno", vno, "@p", sugar, "@q", 3, "@rate", 5)
        Cmd_Execute("Insert Into Production_Body" & body, "@vno", vno, "@p", bread, "@q", 10, "@rate", 4.5D)
    End Sub

    <Fact>
    Public Sub Search_loads_a_saved_voucher_into_both_grids_with_its_totals_read_only()
        Desk.Run(Sub()
                     SavedVoucher("ZMA")
                     Dim M As Master_Manufacture_II = Open()
                     AnswerSearch("ZMA", Sub() M.BTNSearch.PerformClick())
                     Assert.Equal("ZMA/1", M.TInvoice.Text)
                     Assert.Equal("05/03/2024", M.TDate.Text)
                     ' This count is the two saved raw lines plus the grid's empty new row.
                     Assert.Equal(3, M.RGrid.RowCount)
                     ' Flour has no batch, so its batch cell shows BASE; 2 x 10 gives the 20.00.
                     Assert.Equal({"ZMA FLOUR", "BASE", "NOS", "2.000", "20.00"}, {"RProduct", "RBatchNO", "RUnit", "RQuantity", "RNetAmount"}.Select(Function(c) M.RGrid.Rows(0).Cells(c).Value.ToString))
                     ' The sugar line's description and package come from its batch (FINE, BAG),
                     ' not from the PKT stored on the body row.
                     Assert.Equal({"ZMA SUGAR", "ZMA-SU", "FINE", "BAG"}, {"RProduct", "RBatchNO", "RDESCRIPTION", "RPACKAGE"}.Select(Function(c) M.RGrid.Rows(1).Cells(c).Value.ToString))
                     ' On the made product the package is the body's PKT, the MRP the stored 6,
                     ' and the amount 10 x 4.5.
                     Assert.Equal({"ZMA BREAD", "ZMA-BR", "10.000", "45.00", "6.00", "PKT", "FINE"}, {"PProduct", "PBatchNO", "PQuantity", "PNetAmount", "PMRPRate", "PPackageName", "PDescription"}.Select(Function(c) M.PGrid.Rows(0).Cells(c).Value.ToString))
                     Assert.Equal(35.0, Val(M.RawAmount.Text))
                     Assert.Equal(45.0, Val(M.ProAmount.Text))
                     ' A loaded voucher puts the screen in read mode with the product grid locked.
                     Assert.Equal("READ MODE", M.lstatus.Text)
                     Assert.True(M.PGrid.ReadOnly)
                     ' A saved voucher shown read-only holds nothing unsaved, so the screen closes.
                     M.Close()
                     Assert.True(M.IsDisposed)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Product_lines_by_barcode_take_the_product_or_its_picked_batch_and_are_summed_and_checked()
        Desk.Run(Sub()
                     Product("ZMB CAKE", "ZMB-1", 20, "ZMB-CK")
                     Product("ZMB SALT", "ZMB-2", 8)
                     Dim M As Master_Manufacture_II = Open()
                     ' The production tab is selected first, as a user would before typing into
                     ' the product grid.
                     M.TabControl1.SelectedTab = M.Protab
                     ' A batch product's barcode opens its batches; the picked one fills the line.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      ' The first batch row is made current before OK, so
                                                      ' that batch is the one taken into the line.
                                                      f.DGV.CurrentCell = f.DGV.Rows(0).Cells("BatchNo")
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Type(M.PGrid, 0, "PBarcode", "ZMB-1")
                     Assert.Equal({"ZMB CAKE", "ZMB-CK", "FINE", "NOS"}, {"PProduct", "PBatchNO", "PDescription", "PUnit"}.Select(Function(c) M.PGrid.Rows(0).Cells(c).Value.ToString))
                     ' No quantity yet: the row is marked.
                     Assert.Equal("Invalid PNetAmount", M.PGrid.Rows(0).ErrorText)
                     Type(M.PGrid, 0, "PQuantity", "2")
                     ' Rate 20 x quantity 2 = 40, and the row error clears once the amount is
                     ' valid.
                     Assert.Equal(40D, M.PGrid.Rows(0).Cells("PNetAmount").Value)
                     Assert.Equal("", M.PGrid.Rows(0).ErrorText)
                     ' A product without batches fills the next line at once.
                     Type(M.PGrid, 1, "PBarcode", "ZMB-2")
                     ' A product without batches shows BASE as its batch and its purchase rate of
                     ' 8.
                     Assert.Equal({"ZMB SALT", "BASE", "8"}, {"PProduct", "PBatchNO", "PPurchaseRate"}.Select(Function(c) M.PGrid.Rows(1).Cells(c).Value.ToString))
                     ' Filling the second line must leave the first line untouched.
                     Assert.Equal("ZMB CAKE", M.PGrid.Rows(0).Cells("PProduct").Value)
                     Type(M.PGrid, 1, "PQuantity", "3")
                     ' 3 x 8 = 24, so the production total is 40 + 24 = 64.
                     Assert.Equal(24D, M.PGrid.Rows(1).Cells("PNetAmount").Value)
                     Assert.Equal(64.0, Val(M.ProAmount.Text))
                     Done(M)
                 End Sub)
    End Sub

    <Fact>
    Public Sub By_batch_or_product_a_batch_number_fills_the_line_and_a_new_name_makes_the_product()
        Desk.Run(Sub()
                     Product("ZMC JAM", "", 6, "ZMC-LOT")
                     ' A new product may share its name with an account.
                     Cmd_Execute("Insert Into Master_Account (Name) Values ('ZMC LOAF')")
                     Dim M As Master_Manufacture_II = Open()
                     ' Main's options are changed for this test only; the Finally puts them back
                     ' even when an assertion fails, so later tests see the defaults.
                     Main.GENERAL_OPTIONS_1("BARCODESEARCH") = "BATCH/PRODUCT"
                     Try
                         ' In BATCH/PRODUCT mode a scanned batch number fills in its product and
                         ' batch without any dialog being answered.
                         Type(M.PGrid, 0, "PBarcode", "ZMC-LOT")
                         Assert.Equal({"ZMC JAM", "ZMC-LOT"}, {"PProduct", "PBatchNO"}.Select(Function(c) M.PGrid.Rows(0).Cells(c).Value.ToString))
                         ' With ALTERNATEBARCODE the scanned number starts a new batch of that product,
                         ' with the quantity typed in the batch dialog.
                         Main.GENERAL_OPTIONS_1("ALTERNATEBARCODE") = "1"
                         Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                          ' Enter is pressed in the batch box, then the
                                                          ' current row's BQty is set to 5 before OK.
                                                          Desk.Key(f.BATCHTXT, Keys.Enter)
                                                          f.DGV.CurrentRow.Cells("BQty").Value = "5"
                                                          f.BTNOK.PerformClick()
                                                      End Sub)
                         Type(M.PGrid, 1, "PBarcode", "ZMC-LOT")
                         ' The original ZMC-LOT batch plus the one just made gives 2.
                         Assert.Equal(2, SingleInteger("Select Count(*) From Master_BatchList Where BatchNo = 'ZMC-LOT'"))
                         Assert.Equal(5.0, Val(M.PGrid.Rows(1).Cells("PQuantity").Value))
                         ' 5 x 6 = 30, at the jam's purchase rate.
                         Assert.Equal(30D, M.PGrid.Rows(1).Cells("PNetAmount").Value)
                         ' Anything else is searched by name; a new name is made a product.
                         AnswerSearch("ZMC LOAF")
                         Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                           f.PFields.Controls("TPurchaseRate").Text = "7"
                                                           f.BTNSave.PerformClick()
                                                       End Sub)
                         ' LOAF matches no barcode or batch, so it goes to the name search.
                         Type(M.PGrid, 2, "PBarcode", "LOAF")
                         Assert.Equal({"ZMC LOAF", "BASE", "7"}, {"PProduct", "PBatchNO", "PPurchaseRate"}.Select(Function(c) M.PGrid.Rows(2).Cells(c).Value.ToString))
                         ' Exactly one product has this name, so the account with the same name
                         ' neither blocked nor doubled it.
                         Assert.Equal(1, SingleInteger("Select Count(*) From Master_Product Where Name = 'ZMC LOAF'"))
                     Finally
                         Main.GENERAL_OPTIONS_1("BARCODESEARCH") = "BARCODE"
                         Main.GENERAL_OPTIONS_1("ALTERNATEBARCODE") = "0"
                     End Try
                     Done(M)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Raw_material_lines_are_picked_by_name_and_batch_and_summed_and_checked()
        Desk.Run(Sub()
                     Product("ZMD SUGAR", "", 5, "ZMD-SU")
                     Cmd_Execute("Insert Into Master_Account (Name) Values ('ZMD WATER')")
                     Dim M As Master_Manufacture_II = Open()
                     ' The search answer and the batch pick are set up in the order the screen
                     ' asks for them: the search first, then the batch dialog for this batch
                     ' product.
                     AnswerSearch("ZMD SUGAR")
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      f.DGV.CurrentCell = f.DGV.Rows(0).Cells("BatchNo")
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     ' Typing S in the barcode column opens the search, which is answered with ZMD
                     ' SUGAR.
                     Type(M.RGrid, 0, "RBarcode", "S")
                     ' The description and package come from the batch; the rate is the product's
                     ' purchase rate of 5.
                     Assert.Equal({"ZMD SUGAR", "ZMD-SU", "FINE", "BAG", "NOS", "5.000"}, {"RProduct", "RBatchNO", "RDESCRIPTION", "RPACKAGE", "RUnit", "RPurchaseRate"}.Select(Function(c) M.RGrid.Rows(0).Cells(c).Value.ToString))
                     Assert.Equal("Invalid RNetAmount", M.RGrid.Rows(0).ErrorText)
                     Type(M.RGrid, 0, "RQuantity", "4")
                     ' 4 x 5 = 20, and the row error clears.
                     Assert.Equal(20D, M.RGrid.Rows(0).Cells("RNetAmount").Value)
                     Assert.Equal("", M.RGrid.Rows(0).ErrorText)
                     ' A new name (here also an account's) is made a product without batches.
                     AnswerSearch("ZMD WATER")
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                       f.PFields.Controls("TPurchaseRate").Text = "1.5"
                                                       f.BTNSave.PerformClick()
                                                   End Sub)
                     ' W starts the search that is answered with ZMD WATER, and the editor makes
                     ' it a product at 1.5.
                     Type(M.RGrid, 1, "RBarcode", "W")
                     ' The new product has no batches, so BASE shows.
                     Assert.Equal({"ZMD WATER", "BASE", "1.5"}, {"RProduct", "RBatchNO", "RPurchaseRate"}.Select(Function(c) M.RGrid.Rows(1).Cells(c).Value.ToString))
                     Type(M.RGrid, 1, "RQuantity", "10")
                     ' 20 from sugar plus 10 x 1.5 = 15 from water gives 35.
                     Assert.Equal(35.0, Val(M.RawAmount.Text))
                     Done(M)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_line_is_deleted_but_not_in_read_mode()
        Desk.Run(Sub()
                     ' The saved voucher is loaded only after the unsaved line has been deleted.
                     SavedVoucher("ZME")
                     Dim M As Master_Manufacture_II = Open()
                     ' One typed line plus the new row makes the count 2.
                     Type(M.RGrid, 0, "RQuantity", "1")
                     Assert.Equal(2, M.RGrid.RowCount)
                     M.RGrid.Rows(0).Selected = True
                     Desk.Key(M.RGrid, Keys.Delete)
                     ' In edit mode Delete removes the selected line, leaving only the new row.
                     Assert.Equal(1, M.RGrid.RowCount)
                     ' Loading the saved voucher switches the screen to read mode.
                     AnswerSearch("ZME", Sub() M.BTNSearch.PerformClick())
                     For Each grid As DataGridView In {M.RGrid, M.PGrid}
                         Dim count As Integer = grid.RowCount
                         ' ClearSelection leaves only row 0 selected, so Delete is tried on a
                         ' single saved line, and the row count must not change in either grid.
                         grid.ClearSelection()
                         grid.Rows(0).Selected = True
                         Desk.Key(grid, Keys.Delete)
                         Assert.Equal(count, grid.RowCount)
                     Next
                     Done(M)
                 End Sub)
    End Sub

    <Fact>
    Public Sub TEMPLATE_saves_the_layout_of_both_grids()
        Desk.Run(Sub()
                     Dim M As Master_Manufacture_II = Open()
                     ' A changed width shows that the template stores the current layout.
                     M.RGrid.Columns("RProduct").Width = 210
                     M.TEMPLATEToolStripMenuItem.PerformClick()
                     ' The message text is compared exactly, including its leading space.
                     Assert.Equal({" BothTemplate Saved"}, Desk.Messages)
                     ' 14 rows are saved for the raw-material grid and 19 for the production grid,
                     ' under the names RAWMATERIAL and PRODUCTION.
                     Assert.Equal(14, SingleInteger("Select Count(*) From GridAdjustment Where GridName = 'RAWMATERIAL'"))
                     Assert.Equal(19, SingleInteger("Select Count(*) From GridAdjustment Where GridName = 'PRODUCTION'"))
                     Assert.Equal(210, SingleInteger("Select Width From GridAdjustment Where GridName = 'RAWMATERIAL' And Field = 'RProduct'"))
                     Done(M)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_screen_closes_only_without_lines()
        Desk.Run(Sub()
                     Dim M As Master_Manufacture_II = Open()
                     ' One typed quantity is enough to count as lines on the screen.
                     Type(M.RGrid, 0, "RQuantity", "1")
                     M.Close()
                     ' The refusal shows one message and leaves the form open.
                     Assert.Equal({"Please data not cleared in SALES"}, Desk.Messages)
                     Assert.False(M.IsDisposed)
                     ' Done clears both grids, after which the close goes through without adding a
                     ' second message.
                     Done(M)
                     Assert.Single(Desk.Messages)
                 End Sub)
    End Sub

End Class

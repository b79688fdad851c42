Imports cynetra

''' <summary>The stock count screen (Master_Physicalstock), opened from the Stock menu and used as a user does.</summary>
Public Class PhysicalstockTests

    Private Shared Function Open() As Master_Physicalstock
        ' Opens the stock count screen through MAINFORM's physical-stock menu item and returns it.
        Return Screens.Open(Of Master_Physicalstock)(Main.PhysicalstockMenu)
    End Function

    <Fact>
    Public Sub Opens_a_new_count_New_clears_it_and_closing_waits_for_an_empty_grid()
        Desk.Run(Sub()
                     Dim screen As Master_Physicalstock = Open()
                     NewProduct("PS FLOUR")
                     ' A new count takes the number InvoiceID gives for PHYSICALSTOCK against
                     ' PHYSICALSTOCK_Header, with the prefix PS-, and the account CASH.
                     Assert.Equal(InvoiceID("PHYSICALSTOCK", "PHYSICALSTOCK_Header"), Part(screen, "TInvoice").Text)
                     Assert.StartsWith("PS-", Part(screen, "TInvoice").Text)
                     Assert.Equal("CASH", Part(screen, "TAccount").Text)
                     ' Exactly 13 columns are visible on a new count.
                     Assert.Equal(13, screen.PGrid.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible))
                     Fill(screen.PGrid, 0, "Product", "PS FLOUR")
                     ' With a product filled in, closing is refused with one message and the form
                     ' stays open.
                     screen.Close()
                     Assert.Equal({"Please data not cleared in PHYSICAL STOCK"}, Desk.Messages)
                     Assert.False(screen.IsDisposed)
                     ' New clears the grid down to its single empty row, after which Close
                     ' disposes the form.
                     Desk.Click(screen.BTNNew)
                     Assert.Equal(1, screen.PGrid.RowCount)
                     screen.Close()
                     Assert.True(screen.IsDisposed)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Saves_the_count_with_the_supplier_and_date_picked_and_refuses_an_empty_or_wrong_grid()
        Desk.Run(Sub()
                     Dim screen As Master_Physicalstock = Open()
                     NewProduct("PS OIL")
                     ' F1: a name on file is taken; a new name is made a supplier in the account editor.
                     AnswerSearch("CREDITCASHIER")
                     Desk.Key(screen, Keys.F1)
                     Assert.Equal("CREDITCASHIER", Part(screen, "TAccount").Text)
                     ' The information label starts with the account's display text, which differs
                     ' in spacing from the name searched.
                     Assert.StartsWith("CREDIT CASHIER", Part(screen, "LAcccountinformation").Text)
                     AnswerSearch("PS NEW SUPPLIER")
                     ' The new name goes through the account editor, saved unchanged, and ends up
                     ' as an account of type 4 whose ID sits in TAccount's Tag.
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f) f.BTNSave.PerformClick())
                     Desk.Key(screen, Keys.F1)
                     Dim supplier As Integer = SingleInteger("Select ID From Master_Account Where Name='PS NEW SUPPLIER' And AccountType=4")
                     Assert.Equal(supplier, CInt(Part(screen, "TAccount").Tag))
                     ' F9: the date.
                     PickDate(#3/5/2024#)
                     Desk.Key(screen, Keys.F9)
                     ' The expected text is built with the screen's long pattern, which has
                     ' doubled spaces after the commas.
                     Assert.Equal(Format(#3/5/2024#, "dddd,  dd , MMMM,  yyyy"), Part(screen, "TDate").Text)

                     ' Saving the empty grid gives No Rows Found; saving a line with quantity 0
                     ' then gives Error In 1 Row.
                     Desk.Click(screen.BTNSave)
                     Fill(screen.PGrid, 0, "Product", "PS OIL")
                     Fill(screen.PGrid, 0, "Quantity", "0")
                     Desk.Click(screen.BTNSave)
                     Assert.Equal({"No Rows Found", "Error In 1 Row."}, Desk.Messages)
                     Fill(screen.PGrid, 0, "Quantity", "2.5")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Desk.Click(screen.BTNSave)
                     ' The valid save adds no message, so the count stays at the two from before.
                     Assert.Equal(2, Desk.Messages.Count)
                     Dim head As DataRow = Get_Datatable("Select Account, Date, Quantity, NetAmount, InvoiceValue From PhysicalStock_Header Where VNo=@vno", "@vno", vno).Rows(0)
                     ' The header holds the supplier picked with F1, the F9 date, quantity 2.5,
                     ' and 2.5 x 40 = 100 as both net amount and invoice value.
                     Assert.Equal({CObj(supplier), #3/5/2024#, 2.5D, 100D, 100D}, head.ItemArray)
                     Dim line As DataRow = Get_Datatable("Select Product, Quantity, PurchaseRate, NetAmount From PhysicalStock_Body Where VNo=@vno", "@vno", vno).Rows(0)
                     ' The line keeps the product ID, 2.5 at purchase rate 40, and the same 100.
                     Assert.Equal({CObj(SingleInteger("Select ID From Master_Product Where Name='PS OIL'")), 2.5D, 40D, 100D}, line.ItemArray)
                     ' The screen is ready for the next count.
                     Assert.Equal(1, screen.PGrid.RowCount)
                     ' A fresh number is taken for the next count.
                     Assert.NotEqual(vno, Part(screen, "TInvoice").Text)
                     ' The count is the stock the next count shows.
                     Fill(screen.PGrid, 0, "Product", "PS OIL")
                     ' BALANCEQTY shows the 2.5 just counted as the product's stock.
                     Assert.Equal(2.5D, Cell(screen.PGrid, 0, "BALANCEQTY"))
                     ' Cancel comes before Close because a filled grid holds the form open.
                     Desk.Click(screen.BTNCancel)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Items_take_their_unit_tax_and_weight_and_a_row_is_deleted_after_asking()
        Desk.Run(Sub()
                     Dim screen As Master_Physicalstock = Open()
                     ' Rice's ID is kept for the box price row below; cheese is a weighed product.
                     Dim rice As Integer = NewProduct("PS RICE")
                     NewProduct("PS CHEESE", weighed:=1)
                     Assert.True(Cmd_Execute("Insert Into Master_Unit (Name) Values ('PSBOX')"))
                     ' The PSBOX price row holds 12 units at purchase 400, sales 480 and MRP 500.
                     Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, PurchaseRate, SalesRate, MRPRate, DiscountRate) Values (@id, (Select ID From Master_Unit Where Name='PSBOX'), 12, 400, 480, 500, 0)", "@id", rice))
                     ' A tax account of type 50 with rate 5, found later by typing part of its
                     ' name.
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup, TaxRate) Values ('PS VAT 5', 50, 'False', 5)"))
                     Fill(screen.PGrid, 0, "Product", "PS RICE")
                     Fill(screen.PGrid, 0, "Unit", "PSBOX")
                     Assert.Equal("PSBOX", screen.PGrid.Rows(0).Cells("Unit").Value)
                     ' Picking PSBOX takes its unit quantity of 12 and its rate of 400; one box
                     ' makes the amount 400.
                     Assert.Equal({12D, 400D, 400D}, {Cell(screen.PGrid, 0, "UnitQty"), Cell(screen.PGrid, 0, "PurchaseRate"), Cell(screen.PGrid, 0, "NetAmount")})
                     Fill(screen.PGrid, 0, "TAX", "PS VAT")
                     Assert.Equal("PS VAT 5", screen.PGrid.Rows(0).Cells("TAX").Value)
                     ' 5% of 400 is 20, and the tax is added into the net amount: 400 + 20 = 420.
                     Assert.Equal({20D, 420D}, {Cell(screen.PGrid, 0, "TAXAmount"), Cell(screen.PGrid, 0, "NetAmount")})

                     ' The weight scale option is on only while the weighed line is entered, and
                     ' the Finally restores it.
                     Main.GENERAL_OPTIONS_1("WEIGHTSCALE") = "1"
                     Try
                         Fill(screen.PGrid, 1, "Product", "PS CHEESE")
                         ' 2*1.5 entered in the weight scale cell gives a weight of 3, and the
                         ' amount 3 x 40 = 120.
                         Fill(screen.PGrid, 1, "Weightscale", "2*1.5")
                     Finally
                         Main.GENERAL_OPTIONS_1("WEIGHTSCALE") = "0"
                     End Try
                     Assert.Equal({3D, 120D}, {Cell(screen.PGrid, 1, "Weight"), Cell(screen.PGrid, 1, "NetAmount")})
                     ' The invoice value is 420 for rice plus 120 for cheese, which makes 540.
                     Assert.Equal(540.0, Val(Part(screen, "InvoiceValueLBL").Text))
                     ' A tax picked in the lookup list with Enter.
                     screen.PGrid.Rows(1).Cells("TAX").Value = ""
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(1).Cells("TAX")
                     screen.CGrid.CurrentCell = screen.CGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Name").Value = "PS VAT 5").Cells("Name")
                     ' Enter on the PS VAT 5 row of CGrid writes that name into the current tax
                     ' cell.
                     Desk.Key(screen.CGrid, Keys.Enter)
                     Assert.Equal("PS VAT 5", screen.PGrid.Rows(1).Cells("TAX").Value)

                     ' The cheese line goes: two rows remain (rice and the new row) and the value
                     ' falls back to rice's 420.
                     Delete_Row(screen.PGrid, screen.CMSDelete)
                     Assert.Equal(2, screen.PGrid.RowCount)
                     Assert.Equal(420.0, Val(Part(screen, "InvoiceValueLBL").Text))
                     Desk.Click(screen.BTNCancel)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Items_by_batch_and_barcode_are_saved_with_their_batches()
        Desk.Run(Sub()
                     Dim screen As Master_Physicalstock = Open()
                     Dim tea As Integer = NewProduct("PS TEA", batch:=1)
                     ' Two tea batches, at 30 and 32.
                     Dim first As Integer = NewBatch(tea, "PST-1", 30)
                     Dim second As Integer = NewBatch(tea, "PST-2", 32)
                     NewProduct("PS SALT")
                     ' Both batches picked in the batch dialog: a row each.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      ' Both rows are selected before OK, so both batches
                                                      ' come in, one grid row each.
                                                      f.DGV.Rows(0).Selected = True
                                                      f.DGV.Rows(1).Selected = True
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Fill(screen.PGrid, 0, "Product", "PS TEA")
                     Assert.Equal({"PST-1", "PST-2"}, {screen.PGrid.Rows(0).Cells("BatchNO").Value, screen.PGrid.Rows(1).Cells("BatchNO").Value})
                     ' Each batch line takes its own rate, 30 and 32, at quantity 1.
                     Assert.Equal({30D, 32D}, {Cell(screen.PGrid, 0, "NetAmount"), Cell(screen.PGrid, 1, "NetAmount")})
                     ' A product name typed into the barcode column also finds the product.
                     Fill(screen.PGrid, 2, "Barcode", "PS SALT")
                     Assert.Equal("PS SALT", screen.PGrid.Rows(2).Cells("Product").Value)
                     Fill(screen.PGrid, 2, "Quantity", "4")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Desk.Click(screen.BTNSave)
                     ' This save raises no message at all.
                     Assert.Empty(Desk.Messages)
                     Dim lines As DataTable = Get_Datatable("Select Product, BatchNo, NetAmount From PhysicalStock_Body Where VNo=@vno Order By ID", "@vno", vno)
                     ' The body stores the batch's ID rather than its number, together with that
                     ' batch's amount.
                     Assert.Equal({CObj(tea), first, 30D}, lines.Rows(0).ItemArray)
                     Assert.Equal({CObj(tea), second, 32D}, lines.Rows(1).ItemArray)
                     ' There are three lines: the two tea batches and the salt.
                     Assert.Equal(3, lines.Rows.Count)
                     ' Each batch keeps its inclusive rate.
                     Assert.Equal(32D, SingleDecimal("Select SPLInclRate From Master_BatchList Where ID=" & second))
                     ' Loaded again, a batch line shows its batch number and the batch's stock, a line
                     ' without a batch the product's barcode and stock.
                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     ' The tea batch line shows its batch number in the barcode column and a stock
                     ' of 1.
                     Assert.Equal({"PST-1", "1.000"}, {CellText(screen.PGrid, 0, "Barcode"), CellText(screen.PGrid, 0, "BalanceQty")})
                     Assert.Equal({"PS SALT", "4.000"}, {CellText(screen.PGrid, 2, "Barcode"), CellText(screen.PGrid, 2, "BalanceQty")})
                     ' New clears the loaded count so the form can close.
                     Desk.Click(screen.BTNNew)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_row_menu_edits_the_product_or_batch_and_prints_barcode_labels()
        Desk.Run(Sub()
                     Dim screen As Master_Physicalstock = Open()
                     ' Row_Menu drives the row menu's product edit, batch edit and barcode print
                     ' for PS JAM.
                     Row_Menu(screen.PGrid, screen.EditProduct, screen.EditBatch, screen.BTNBarcodePrint, "PS JAM")
                     Desk.Click(screen.BTNCancel)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_saved_count_prints_loads_again_for_editing_reprints_and_is_deleted_with_an_admin_password()
        Desk.Run(Sub()
                     Dim screen As Master_Physicalstock = Open()
                     NewProduct("PS SOAP")
                     Fill(screen.PGrid, 0, "Product", "PS SOAP")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     ' Print saves the count, since the search below finds it, and the page
                     ' carries its number.
                     Dim page As String = Text(Printed(Sub() Desk.Click(Part(screen, "BTNPrint"))))
                     Assert.Contains("No: " & vno, page)
                     ' The line's rate is the purchase rate its amount is made of.
                     Assert.Matches("PS SOAP +1\.000 +40\.00 +40\.00", page)

                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     Assert.Equal(vno, Part(screen, "TInvoice").Text)
                     Assert.Equal("PS SOAP", screen.PGrid.Rows(0).Cells("Product").Value)
                     ' A loaded count can be deleted, so the delete button shows.
                     Assert.True(screen.BTNDELETE.Visible)
                     Fill(screen.PGrid, 0, "Quantity", "3")
                     ' Saving over the loaded count updates it in place: 3 x 40 = 120.
                     Desk.Click(screen.BTNSave)
                     Assert.Equal(120D, SingleDecimal("Select NetAmount From PhysicalStock_Header Where VNo='" & vno & "'"))
                     Assert.Equal(3D, SingleDecimal("Select Quantity From PhysicalStock_Body Where VNo='" & vno & "'"))
                     ' Saved again with a line the database refuses, it fails and keeps its header and line.
                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     Fill(screen.PGrid, 0, "Quantity", "4")
                     ' The Package cell holds the value the body table refuses during this save.
                     Refusing("PhysicalStock_Body", screen.PGrid.Rows(0).Cells("Package"), Sub() Desk.Click(screen.BTNSave))
                     Assert.Equal({vno & " failed, please check the error"}, Desk.Messages)
                     ' The header and line still hold 120 and 3, so the failed save changed
                     ' neither.
                     Assert.Equal(120D, SingleDecimal("Select NetAmount From PhysicalStock_Header Where VNo='" & vno & "'"))
                     Assert.Equal(3D, SingleDecimal("Select Quantity From PhysicalStock_Body Where VNo='" & vno & "'"))
                     Desk.Click(screen.BTNCancel)
                     ' The messages are cleared so the delete sequence below is checked on its
                     ' own.
                     Desk.Messages.Clear()

                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     ' Reprint prints the loaded count again.
                     Assert.Contains("No: " & vno, Text(Printed(Sub() Desk.Click(screen.BTNReprint))))
                     AnswerPassword("WRONG")
                     ' With the wrong password the voucher stays, and it is loaded again before
                     ' the next try.
                     Desk.Click(screen.BTNDELETE)
                     Assert.Equal(1, SingleInteger("Select Count(*) From PhysicalStock_Header Where VNo='" & vno & "'"))
                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     ' With ADMIN the delete asks for confirmation and succeeds, after the earlier
                     ' refusal.
                     AnswerPassword("ADMIN", True)
                     Desk.Click(screen.BTNDELETE)
                     Assert.Equal({"Wrong Password! Can't Delete It", "Confirm To Delete This " & vno & " Voucher?", "Deleted Successfully"}, Desk.Messages)
                     ' Both the header rows and the body rows are gone.
                     Assert.Equal(0, SingleInteger("Select Count(*) From PhysicalStock_Header Where VNo='" & vno & "'") + SingleInteger("Select Count(*) From PhysicalStock_Body Where VNo='" & vno & "'"))
                     ' The grid is back to its single empty row.
                     Assert.Equal(1, screen.PGrid.RowCount)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_template_saves_the_grid_layout()
        Desk.Run(Sub()
                     Dim screen As Master_Physicalstock = Open()
                     screen.BTNSaveTemplate.PerformClick()
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     ' The saved row count under PHYSICALSTOCK equals the grid's column count.
                     Assert.Equal(screen.PGrid.ColumnCount, SingleInteger("Select Count(*) From GridAdjustment Where GridName='PHYSICALSTOCK'"))
                     screen.Close()
                 End Sub)
    End Sub

End Class

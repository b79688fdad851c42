Imports cynetra

''' <summary>
''' The supermarket purchase (GRN) and purchase return screen (Master_Purchase_SUPERMART), opened
''' from the Purchase menu and used as a user does.
''' </summary>
Public Class PurchaseSupermartTests

    ''' <summary>
    ''' The screen opens from the Purchase menu item by default; passing the return menu item opens
    ''' the same form as a purchase return.
    ''' </summary>
    Private Shared Function Open(Optional ByVal menu As ToolStripMenuItem = Nothing) As Master_Purchase_SUPERMART
        Return Screens.Open(Of Master_Purchase_SUPERMART)(If(menu, Main.PurchaseSupermartMenu))
    End Function

    <Fact>
    Public Sub Opens_a_new_GRN_New_clears_it_and_closing_waits_for_an_empty_grid()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase_SUPERMART = Open()
                     NewProduct("SM FLOUR")
                     ' The expected number comes from InvoiceID with the PI prefix for
                     ' PURCHASE_Header, so a new GRN shows the next free PI- number.
                     Assert.Equal(InvoiceID("PURCHASE", "PURCHASE_Header", "", "", 0, "", "PI"), screen.TInvoice.Text)
                     Assert.StartsWith("PI-", screen.TInvoice.Text)
                     ' A new GRN starts with the CASH account as its party.
                     Assert.Equal("CASH", Part(screen, "TAccount").Text)
                     ' Only visible columns are counted; hidden ones in the grid do not count
                     ' toward the 14.
                     Assert.Equal(14, screen.PGrid.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible))
                     Fill(screen.PGrid, 0, "Product", "SM FLOUR")
                     ' Closing with a filled row is refused with a message, and the form stays
                     ' open.
                     screen.Close()
                     Assert.Equal({"Please data not cleared in PURCHASE"}, Desk.Messages)
                     ' New clears the grid down to its single empty row, after which closing
                     ' succeeds and disposes the form.
                     Desk.Click(screen.BTNNew)
                     Assert.Equal(1, screen.PGrid.RowCount)
                     screen.Close()
                     Assert.True(screen.IsDisposed)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_header_keys_set_supplier_date_GRN_reference_estimate_and_remarks_and_the_GRN_saves_them()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase_SUPERMART = Open()
                     NewProduct("SM OIL")
                     ' Answers are queued before the key that opens their dialog: the search
                     ' answers with a supplier name, and the editor that follows saves it as a new
                     ' account.
                     AnswerSearch("SM SUPPLIER")
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f) f.BTNSave.PerformClick())
                     Desk.Key(screen, Keys.F1)
                     ' The F1 pick must set the account Tag to the ID of the supplier account
                     ' (AccountType 4) just created.
                     Dim supplier As Integer = SingleInteger("Select ID From Master_Account Where Name='SM SUPPLIER' And AccountType=4")
                     Assert.Equal(supplier, CInt(Part(screen, "TAccount").Tag))
                     ' The picked date answers the date dialog opened by the next key and becomes
                     ' the header Date.
                     PickDate(#4/2/2024#)
                     Desk.Key(screen, Keys.F9)
                     ' The reference number and the picked reference date answer the dialogs
                     ' opened by the next key; the reference date is stored as day-first text.
                     AnswerInput("G-77")
                     PickDate(#3/30/2024#)
                     Desk.Key(screen, Keys.F3)
                     ' The estimate 80 and the remark CC-9 answer the dialogs of the next key and
                     ' go to ESTIMATEVALUE and Remarks5.
                     AnswerInput("80")
                     AnswerInput("CC-9")
                     Desk.Key(screen, Keys.F4)
                     ' This text answers the next key's input and is stored as the header Message.
                     AnswerInput("FIRST LOT")
                     Desk.Key(screen, Keys.F6)
                     Fill(screen.PGrid, 0, "Product", "SM OIL")
                     ' Two at the product's purchase rate of 40 gives 80, equal to the estimate,
                     ' so saving raises no mismatch message.
                     Fill(screen.PGrid, 0, "Quantity", "2")
                     Dim vno As String = screen.TInvoice.Text
                     Desk.Click(screen.BTNSave)
                     Assert.Empty(Desk.Messages)
                     ' NetAmount and InvoiceValue are both 80, the value of the single line.
                     Assert.Equal({CObj(supplier), #4/2/2024#, "G-77", "30/03/2024", 80D, "CC-9", "FIRST LOT", 80D, 80D},
                                  Header(vno, "Account, Date, RefVNo, RefDate, ESTIMATEVALUE, Remarks5, Message, NetAmount, InvoiceValue", "PURCHASE"))
                     Assert.Equal({CObj(SingleInteger("Select ID From Master_Product Where Name='SM OIL'")), 2D, 40D, 80D},
                                  Get_Datatable("Select Product, Quantity, PurchaseRate, NetAmount From PURCHASE_Body Where VNo=@vno", "@vno", vno).Rows(0).ItemArray)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Saving_a_GRN_asks_for_its_reference_and_estimate_and_a_mismatched_estimate_is_saved_only_when_confirmed()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase_SUPERMART = Open()
                     NewProduct("SM RICE")
                     ' Saving an empty grid stops with "No Rows Found" and stores nothing.
                     Desk.Click(screen.BTNSave)
                     Fill(screen.PGrid, 0, "Product", "SM RICE")
                     Dim vno As String = screen.TInvoice.Text
                     AnswerInput("G-78")
                     PickDate(#3/31/2024#)
                     ' Reference G-78, its date, estimate 45 and an empty remark answer the save's
                     ' prompts in order.
                     AnswerInput("45")
                     AnswerInput("")
                     ' The estimate of 45 differs from the bill's 40, so saving asks whether to
                     ' continue; answering No leaves no header row.
                     Desk.Reply(DialogResult.No)
                     Desk.Click(screen.BTNSave)
                     Assert.Equal({"No Rows Found", "Estimate Amount Mis-Matched!Continue..."}, Desk.Messages)
                     Assert.Equal(0, SingleInteger("Select Count(*) From PURCHASE_Header Where VNo='" & vno & "'"))
                     ' Answering Yes stores the header with the entered estimate of 45, while
                     ' NetAmount stays at the line value of 40.
                     Desk.Reply(DialogResult.Yes)
                     Desk.Click(screen.BTNSave)
                     Assert.Equal({CObj("G-78"), 45D, 40D}, Header(vno, "RefVNo, ESTIMATEVALUE, NetAmount", "PURCHASE"))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Net_charges_are_added_to_the_bill_and_saved_with_it()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase_SUPERMART = Open(Main.PurchaseReturnSupermartMenu)
                     NewProduct("SM SUGAR")
                     Fill(screen.PGrid, 0, "Product", "SM SUGAR")
                     ' The charge is entered with FREIGHT as its remark, and F7 opens the net
                     ' charges dialog this answer fills.
                     AnswerCharges("Remarks6", "FREIGHT")
                     Desk.Key(screen, Keys.F7)
                     ' One sugar line at 40 plus a charge of 15 gives a net of 55.
                     Assert.Equal(55.0, Val(Part(screen, "NetAmountLBL").Text))
                     Dim vno As String = screen.TInvoice.Text
                     Desk.Click(screen.BTNSave)
                     Assert.Equal({CObj(15D), 55D}, Header(vno, "Netcharges, NetAmount", "PURCHASERETURN"))
                     ' An added charge is stored as a credit of 15 with no debit.
                     Assert.Equal({CObj("Add"), 0D, 15D, 15D, "FREIGHT"}, Get_Datatable("Select Type, Debit, Credit, Amount, Remarks6 From Netcharges_Body Where VNo=@vno", "@vno", vno).Rows(0).ItemArray)
                     ' Saved again with a charge whose amount the database refuses (15/-), it says so and keeps the stored charge.
                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     ' The amount "15/-" is not a number, so storing the charge fails on save.
                     AnswerCharges("Amount", "15/-")
                     Desk.Key(screen, Keys.F7)
                     Desk.Click(screen.BTNSave)
                     Assert.Contains(vno & " net charges storing failed, please check the error", Desk.Messages)
                     ' Single() proves the failed save left exactly one charge row, the stored
                     ' one, instead of replacing or duplicating it.
                     Assert.Equal({CObj("Add"), 0D, 15D, 15D, "FREIGHT"}, Get_Datatable("Select Type, Debit, Credit, Amount, Remarks6 From Netcharges_Body Where VNo=@vno", "@vno", vno).Rows.Cast(Of DataRow).Single().ItemArray)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Items_take_a_new_batch_a_unit_a_tax_and_a_weight_scale_rows_are_inserted_and_deleted_and_all_are_saved()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase_SUPERMART = Open(Main.PurchaseReturnSupermartMenu)
                     ' batch:=1 makes the tea a batch product; a batch with rate 30 already
                     ' exists, so the line must take the new batch chosen in the dialog.
                     Dim tea As Integer = NewProduct("SM TEA", batch:=1)
                     NewBatch(tea, "SMT-OLD", 30)
                     Dim rice As Integer = NewProduct("SM BASMATI")
                     NewProduct("SM CHEESE", weighed:=1)
                     NewProduct("SM SALT")
                     Assert.True(Cmd_Execute("Insert Into Master_Unit (Name) Values ('SMBOX')"))
                     Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, PurchaseRate, SalesRate, MRPRate, DiscountRate) Values (@id, (Select ID From Master_Unit Where Name='SMBOX'), 12, 400, 480, 500, 0)", "@id", rice))
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup, TaxRate) Values ('SM VAT 5', 50, 'False', 5)"))
                     ' A batch new to the shop, made in the batch dialog with its quantity.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      f.BATCHTXT.Text = "SMT-NEW"
                                                      Desk.Key(f.BATCHTXT, Keys.Enter)
                                                      f.DGV.CurrentRow.Cells("BQty").Value = "5"
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Fill(screen.PGrid, 0, "Product", "SM TEA")
                     Dim batch As Integer = SingleInteger("Select ID From Master_BatchList Where BatchNo='SMT-NEW' And Product=" & tea)
                     ' The new batch's quantity of 5 at rate 40 gives 200.
                     Assert.Equal({"SMT-NEW", "5", "200"}, {screen.PGrid.Rows(0).Cells("BatchNO").Value, CStr(Cell(screen.PGrid, 0, "Quantity")), CStr(Cell(screen.PGrid, 0, "NetAmount"))})
                     Fill(screen.PGrid, 1, "Product", "SM BASMATI")
                     ' The typed text "smb" matches the SMBOX unit, so the line switches to a box
                     ' of 12.
                     Fill(screen.PGrid, 1, "Unit", "smb")
                     Fill(screen.PGrid, 1, "TAX", "SM VAT")
                     ' One box at 400 with the 5 percent tax of "SM VAT 5" gives tax 20 and a net
                     ' of 420.
                     Assert.Equal({12D, 400D, 20D, 420D}, {Cell(screen.PGrid, 1, "UnitQty"), Cell(screen.PGrid, 1, "PurchaseRate"), Cell(screen.PGrid, 1, "TAXAmount"), Cell(screen.PGrid, 1, "NetAmount")})
                     Fill(screen.PGrid, 2, "Product", "SM CHEESE")
                     ' The weight-scale entry 2+3 adds up to 5, and 5 at 40 gives 200.
                     Fill(screen.PGrid, 2, "Weightscale", "2+3")
                     Assert.Equal(200D, Cell(screen.PGrid, 2, "NetAmount"))
                     ' A row inserted above the cheese, filled from the lookup list with Enter.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(2).Cells("Product")
                     ' Insert adds an empty row at the current row, so the cheese moves down to
                     ' row 3.
                     screen.BTNInsert.PerformClick()
                     ' The list holds the first TOPSEARCH products by short name, whatever other
                     ' tests have made.
                     Main.GENERAL_OPTIONS_1("TOPSEARCH") = "100000"
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(2).Cells("Product")
                     Main.GENERAL_OPTIONS_1("TOPSEARCH") = "50"
                     ' The salt is chosen in the lookup grid by its short name, and Enter puts it
                     ' in the inserted row.
                     screen.CGrid.CurrentCell = screen.CGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("SN").Value = "SM SALT").Cells("Name")
                     Desk.Key(screen.CGrid, Keys.Enter)
                     Assert.Equal({"SM SALT", "SM CHEESE"}, {screen.PGrid.Rows(2).Cells("Product").Value, screen.PGrid.Rows(3).Cells("Product").Value})
                     ' Lines total 200 + 420 + 40 + 200 = 860.
                     Assert.Equal(860.0, Val(Part(screen, "NetAmountLBL").Text))
                     Delete_Row(screen.PGrid, screen.CMSDelete)
                     ' Deleting the 40 salt line leaves 820.
                     Assert.Equal(820.0, Val(Part(screen, "NetAmountLBL").Text))

                     Dim vno As String = screen.TInvoice.Text
                     Desk.Click(screen.BTNSave)
                     ' The only message collected is the delete confirmation, so saving raised
                     ' none.
                     Assert.Equal({"Confirm To Delete This Row?"}, Desk.Messages)
                     Dim lines As DataTable = Get_Datatable("Select BatchNo, Quantity, UnitQty, NetAmount, Weightscale, Remarks3 From PURCHASERETURN_Body Where VNo=@vno Order By ID", "@vno", vno)
                     ' The batch line stores the new batch's ID, with quantity and UnitQty both 5.
                     Assert.Equal({CObj(batch), 5D, 5D, 200D}, lines.Rows(0).ItemArray.Take(4))
                     ' The box line has no batch, a quantity of 1 box, UnitQty 12 and a net of
                     ' 420.
                     Assert.Equal({CObj(DBNull.Value), 1D, 12D, 420D}, lines.Rows(1).ItemArray.Take(4))
                     Assert.Equal({"2+3", "2"}, {lines.Rows(2)("Weightscale"), lines.Rows(2)("Remarks3")})
                     ' The batch product keeps its inclusive rate.
                     Assert.Equal(40D, SingleDecimal("Select PInclRate From Master_Product Where ID=" & tea))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_row_menu_edits_the_product_or_batch_and_prints_barcode_labels()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase_SUPERMART = Open()
                     ' Row_Menu works through the row menu's product edit, batch edit and barcode
                     ' print for a new product line.
                     Row_Menu(screen.PGrid, screen.EditProduct, screen.EditBatch, screen.BTNBarcodePrint, "SM JAM")
                     ' Cancel clears the line so the screen can close.
                     Desk.Click(screen.BTNCancel)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_saved_return_prints_loads_again_for_editing_reprints_and_is_deleted_with_an_admin_password()
        Desk.Run(Sub()
                     ' A return to the cash account is set against no bills.
                     Dim screen As Master_Purchase_SUPERMART = Open(Main.PurchaseReturnSupermartMenu)
                     NewProduct("SM SOAP")
                     Fill(screen.PGrid, 0, "Product", "SM SOAP")
                     Dim vno As String = screen.TInvoice.Text
                     ' A return takes the PR- prefix, not PI-.
                     Assert.StartsWith("PR-", vno)
                     Assert.Contains("No: " & vno, Text(Printed(Sub() Desk.Click(Part(screen, "BTNPrint")))))

                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     Assert.Equal("SM SOAP", screen.PGrid.Rows(0).Cells("Product").Value)
                     Fill(screen.PGrid, 0, "Quantity", "3")
                     Desk.Click(screen.BTNSave)
                     ' Three at 40 is 120, and against the cash account the whole value is stored
                     ' as CashReceipt.
                     Assert.Equal({CObj(120D), 120D}, Header(vno, "NetAmount, CashReceipt", "PURCHASERETURN"))
                     ' Saved again with a line the database refuses, it fails and keeps its header and line.
                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     Fill(screen.PGrid, 0, "Quantity", "5")
                     ' Refusing makes the database reject the line on save, so the save fails.
                     Refusing("PurchaseReturn_Body", screen.PGrid.Rows(0).Cells("Package"), Sub() Desk.Click(screen.BTNSave))
                     Assert.Equal({vno & " failed, please check the error"}, Desk.Messages)
                     ' After the failed save the header still holds 120 and the single line still
                     ' has quantity 3, so nothing was half written.
                     Assert.Equal({CObj(120D), 3D}, {Header(vno, "NetAmount", "PURCHASERETURN")(0), Lines(vno, "Quantity", "PURCHASERETURN").Rows.Cast(Of DataRow).Single()(0)})
                     ' Cancel drops the edited lines, and the collected messages are cleared so
                     ' the delete's messages can be checked alone.
                     Desk.Click(screen.BTNCancel)
                     Desk.Messages.Clear()

                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     Assert.Contains("No: " & vno, Text(Printed(Sub() Desk.Click(screen.BTNReprint))))
                     ' The delete needs an admin password, queued here as accepted, before its
                     ' confirmation.
                     AnswerPassword("ADMIN", True)
                     Desk.Click(screen.BTNDELETE)
                     Assert.Equal({"Confirm To Delete This " & vno & " Voucher?", "Deleted Successfully"}, Desk.Messages)
                     ' The sum of both counts is zero only if the header and its lines are both
                     ' gone.
                     Assert.Equal(0, SingleInteger("Select Count(*) From PURCHASERETURN_Header Where VNo='" & vno & "'") + SingleInteger("Select Count(*) From PURCHASERETURN_Body Where VNo='" & vno & "'"))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_suppliers_return_is_set_against_the_bills_picked()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase_SUPERMART = Open(Main.PurchaseReturnSupermartMenu)
                     NewProduct("SM BEANS")
                     Assert.True(Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup) Values ('SM RETURN SUPPLIER', 4, 'False')"))
                     Dim supplier As Integer = SingleInteger("Select ID From Master_Account Where Name='SM RETURN SUPPLIER'")
                     ' The supplier has a bill of 500 with nothing received, so the return can be
                     ' set against it.
                     Assert.True(Cmd_Execute("Insert Into Purchase_Header (VNo, Account, Date, InvoiceValue, CashReceipt) Values ('SM-BILL-1', @supplier, '01/10/2024', 500, 0)", "@supplier", supplier))
                     AnswerSearch("SM RETURN SUPPLIER")
                     Desk.Key(screen, Keys.F1)
                     Fill(screen.PGrid, 0, "Product", "SM BEANS")
                     Dim listed As String = ""
                     ' The adjustment dialog lists the supplier's open bills; the handler records
                     ' the first bill's number and sets 40 against it.
                     Desk.Answer(Of MASTER_RETURNADJUSTMENTS)(Sub(f)
                                                                  listed = f.PGrid.Rows(0).Cells("VNo").Value
                                                                  f.PGrid.Rows(0).Cells("Amount").Value = "40"
                                                                  f.BTNOK.PerformClick()
                                                              End Sub)
                     Dim vno As String = screen.TInvoice.Text
                     Desk.Click(screen.BTNSave)
                     Assert.Equal("SM-BILL-1", listed)
                     ' The adjustment row stores the supplier, the bill, the 40 set against it and
                     ' the mode DEBIT.
                     Assert.Equal({CObj(supplier), "SM-BILL-1", 40D, "DEBIT"}, Get_Datatable("Select Account, TowardsVNo, Amount, Mode From ReturnBillAdjustment_Body Where VNo=@vno", "@vno", vno).Rows(0).ItemArray)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_template_saves_the_grid_layout()
        Desk.Run(Sub()
                     Dim screen As Master_Purchase_SUPERMART = Open()
                     screen.BTNSaveTemplate.PerformClick()
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     ' The template stores one GridAdjustment row per grid column under the name
                     ' SM_PURCHASE.
                     Assert.Equal(screen.PGrid.ColumnCount, SingleInteger("Select Count(*) From GridAdjustment Where GridName='SM_PURCHASE'"))
                     screen.Close()
                 End Sub)
    End Sub

End Class

Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports cynetra

''' <summary>
''' MASTER_SALES_RETAIL_SMARTAGENT, the fullest retail bill, opened from MAINFORM's Sales menu as a
''' user opens it, and its billing details dialog (Billingdialog).
''' </summary>
Public Class RetailSmartagentTests

    ''' <summary>
    ''' Sales bills and sales returns are the same form class, opened from two different menu items.
    ''' </summary>
    Private Shared Function Open(Optional ByVal returns As Boolean = False) As MASTER_SALES_RETAIL_SMARTAGENT
        Return Screens.Open(Of MASTER_SALES_RETAIL_SMARTAGENT)(If(returns, Main.RetailSmartagentReturnMenu, Main.RetailSmartagentMenu))
    End Function

    ''' <summary>Presses a key with Ctrl held down, as My.Computer.Keyboard sees the keyboard under Mono.</summary>
    Private Shared Sub CtrlKey(ByVal target As Control, ByVal key As Keys)
        ' Reflection reaches the keyboard state kept by Mono's X11 driver: the static Keyboard
        ' field of XplatUIX11 and its key_state_table byte array, indexed by key code.
        Dim keyboard As Object = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim state As Byte() = DirectCast(keyboard.GetType().GetField("key_state_table", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(keyboard), Byte())
        ' Setting the high bit marks Ctrl as held in that table, so code reading the keyboard
        ' state while the key is handled sees Ctrl down.
        state(Keys.ControlKey) = &H80
        Try
            Desk.Key(target, key)
        Finally
            ' The byte is cleared in Finally so that a key handler that throws does not leave Ctrl
            ' held for the keys pressed afterwards.
            state(Keys.ControlKey) = 0
        End Try
    End Sub

    ''' <summary>A product sold in NOS at rate (PRICE1: rate1), with its barcode, batch flag and tax.</summary>
    Private Shared Function NewProduct(ByVal name As String, ByVal rate As Decimal, Optional ByVal barcode As String = "", Optional ByVal batch As Integer = 0, Optional ByVal tax As String = "TAX 0%", Optional ByVal rate1 As Decimal = 0) As Integer
        ' Each product is stocked at 50 with company 1, and its tax is looked up by account name.
        Assert.True(Cmd_Execute("Insert Into Master_Product (Name, Barcode, Batch, Tax, InclRate, Weightscale, Quantity, Company, IsGroup) Values (@name, @barcode, @batch, (Select ID From Master_Account Where Name=@tax), 0, 0, 50, 1, 'False')", "@name", name, "@barcode", barcode, "@batch", batch, "@tax", tax))
        Dim id As Integer = SingleInteger("Select ID From Master_Product Where Name='" & name & "'")
        ' Each product gets one BASE price row with unit 1 and quantity 1. The row holds the sales
        ' rate, the PRICE1 rate, a purchase rate of 80% of the rate and an MRP equal to the rate;
        ' for example, rate 100 gives purchase 80.
        Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, Type, SalesRate, SalesRate1, PurchaseRate, MRPRate) Values (@id, 1, 1, 'BASE', @rate, @rate1, @rate * 0.8, @rate)", "@id", id, "@rate", rate, "@rate1", rate1))
        ' DefaultUnit points at the lowest price-list ID of the product. For a new product that is
        ' the BASE row just inserted.
        Assert.True(Cmd_Execute("Update Master_Product Set DefaultUnit = (Select Min(ID) From Master_Pricelist Where ProductName = @id) Where ID = @id", "@id", id))
        Return id
    End Function

    Private Shared Function NewBatch(ByVal product As Integer, ByVal number As String, ByVal rate As Decimal) As Integer
        ' Each batch is stocked at 10, with a purchase rate of 80% of its rate; for example, 120
        ' gives 96.
        Assert.True(Cmd_Execute("Insert Into Master_BatchList (Product, BatchNo, SalesRate, PurchaseRate, MRP, Quantity, Companyname) Values (@p, @n, @rate, @rate * 0.8, @rate, 10, 1)", "@p", product, "@n", number, "@rate", rate))
        ' Max(ID) returns the newest batch if the same number is used again.
        Return SingleInteger("Select Max(ID) From Master_BatchList Where BatchNo='" & number & "'")
    End Function

    ''' <summary>Whether action printed a page with all the texts on it: the stand-in printer's PDF file of it, in ~/PDF.</summary>
    Private Shared Function Printed(ByVal action As Action, ByVal ParamArray texts As String()) As Boolean
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim files As Func(Of String()) = Function() If(Directory.Exists(folder), Directory.GetFiles(folder), New String() {})
        ' The files already in the folder are noted first so that an older PDF can never satisfy
        ' the check.
        Dim before As String() = files()
        action()
        Dim deadline As Date = Now.AddSeconds(60)
        ' The loop polls every 250 ms for up to 60 seconds and reads each new file with Text. A
        ' file matches when it contains every text; with no texts, any new file matches. A timeout
        ' returns False instead of throwing.
        Do
            For Each pdf As String In files().Except(before)
                Dim page As String = Text(pdf)
                If texts.All(Function(t) page.Contains(t)) Then Return True
            Next
            Thread.Sleep(250)
        Loop Until Now > deadline
        Return False
    End Function

    <Fact>
    Public Sub A_bill_opens_numbered_in_its_series_and_new_clears_it()
        Desk.Run(Sub()
                     Dim returns = Open(True)
                     ' The return menu numbers its bills in the RR- series and titles the form
                     ' SALES RETURN.
                     Assert.StartsWith("RR-", Part(returns, "TInvoice").Text)
                     Assert.Equal("SALES RETURN", returns.Text)
                     Done(returns)
                     Dim screen = Open()
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Assert.StartsWith("RB-", vno)
                     Assert.Equal("SALES", screen.Text)
                     ' A fresh sales bill starts on the CASH party with the CASH term.
                     Assert.Equal("CASH", Part(screen, "TAccount").Text)
                     Assert.Equal("CASH", Part(screen, "LTERM").Text)
                     ' The date box uses this exact long format, double spaces included, so the
                     ' string must match it character for character.
                     Assert.Equal(Format(Now, "dddd,  dd , MMMM,  yyyy"), Part(screen, "TDate").Text)
                     NewProduct("RSA TEAPOT", 45, "RSA-111")
                     ' The barcode finds the product, and its rate of 45 becomes the invoice
                     ' value.
                     Type(screen.PGrid, 0, "Barcode", "RSA-111")
                     Assert.Equal("RSA TEAPOT", screen.PGrid.Rows(0).Cells("Product").Value)
                     Assert.Equal("45", Part(screen, "LInvoicevalue").Text)
                     Desk.Click(screen.BTNNew)
                     Assert.Equal(1, screen.PGrid.RowCount)
                     ' Nothing was saved, so New clears the lines but keeps the same number.
                     Assert.Equal(vno, Part(screen, "TInvoice").Text)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_batch_products_barcode_adds_its_batch_picked_in_the_batch_list_when_it_has_several()
        Desk.Run(Sub()
                     Dim screen = Open()
                     ' Both products are created with rate 0, so their prices come from their
                     ' batches.
                     Dim one = NewProduct("RSA LENS", 0, "RSA-222", 1)
                     Dim lens = NewBatch(one, "L-1", 120)
                     Dim several = NewProduct("RSA FILM", 0, "RSA-333", 1)
                     NewBatch(several, "F-1", 20)
                     Dim second = NewBatch(several, "F-2", 25)
                     ' A product with a single batch takes it without any dialog, and the BatchNO
                     ' cell's Tag holds the batch ID.
                     Type(screen.PGrid, 0, "Barcode", "RSA-222")
                     Assert.Equal("RSA LENS", screen.PGrid.Rows(0).Cells("Product").Value)
                     Assert.Equal("L-1", screen.PGrid.Rows(0).Cells("BatchNO").Value)
                     Assert.Equal(lens, CInt(screen.PGrid.Rows(0).Cells("BatchNO").Tag))
                     ' With two batches the batch list opens. The handler moves the selection to
                     ' the second row, F-2, before pressing OK.
                     Desk.Answer(Of MASTER_BATCH)(Sub(f)
                                                      f.DGV.ClearSelection()
                                                      f.DGV.Rows(1).Selected = True
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Type(screen.PGrid, 1, "Barcode", "RSA-333")
                     Assert.Equal("F-2", screen.PGrid.Rows(1).Cells("BatchNO").Value)
                     Assert.Equal(second, CInt(screen.PGrid.Rows(1).Cells("BatchNO").Tag))
                     ' The lens at 120 and film batch F-2 at 25 make 120 + 25 = 145.
                     Assert.Equal("145", Part(screen, "LInvoicevalue").Text)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub With_batch_or_product_barcodes_a_batch_number_adds_its_batch_and_an_unknown_code_makes_a_new_product()
        Desk.Run(Sub()
                     Dim screen = Open()
                     ' BARCODESEARCH set to BATCH/PRODUCT lets the barcode column match batch
                     ' numbers too. Finally sets it back to BARCODE even if an assertion fails.
                     Main.GENERAL_OPTIONS_1("BARCODESEARCH") = "BATCH/PRODUCT"
                     Try
                         NewBatch(NewProduct("RSA TORCH", 0, "", 1), "T-77", 60)
                         Type(screen.PGrid, 0, "Barcode", "T-77")
                         Assert.Equal("RSA TORCH", screen.PGrid.Rows(0).Cells("Product").Value)
                         Assert.Equal("T-77", screen.PGrid.Rows(0).Cells("BatchNO").Value)
                         ' An unknown code opens the search with that code already typed. Typing a
                         ' new name there leads to the product editor, where sales rate 30 is
                         ' saved, and the new product is put on the line.
                         Desk.Answer(Of SEARCHDIALOG)(Sub(f)
                                                          Assert.Equal("RSA-NEW-9", f.SEARCHTXT.Text)
                                                          f.SEARCHTXT.Text = "RSA KETTLE"
                                                          Desk.Key(f.SEARCHTXT, Keys.Enter)
                                                      End Sub)
                         Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                           Part(f, "TSalesRate").Text = "30"
                                                           f.BTNSave.PerformClick()
                                                       End Sub)
                         Type(screen.PGrid, 1, "Barcode", "RSA-NEW-9")
                         Assert.Equal("RSA KETTLE", screen.PGrid.Rows(1).Cells("Product").Value)
                         ' The torch batch at 60 and the new kettle at 30 make 90.
                         Assert.Equal("90", Part(screen, "LInvoicevalue").Text)
                     Finally
                         Main.GENERAL_OPTIONS_1("BARCODESEARCH") = "BARCODE"
                     End Try
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_product_picked_from_the_lookup_takes_the_unit_and_the_tax_picked_for_it()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim glass = NewProduct("RSA GLASS", 10, tax:="")
                     Assert.True(Cmd_Execute("Insert Into Master_Unit (Name) Values ('BOXRSA')"))
                     ' This gives the glass a second unit, BOXRSA: 12 per box at a sales rate of
                     ' 110.
                     Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, Type, SalesRate, PurchaseRate, MRPRate) Values (@id, (Select ID From Master_Unit Where Name='BOXRSA'), 12, 'BOX', 110, 90, 120)", "@id", glass))
                     NewAccount("RSA VAT 5", 50, "STANDARD")
                     ' The lookup form of Type types "glass" and then picks the RSA GLASS row in
                     ' CGrid. The line starts in the base unit NOS.
                     Type(screen.PGrid, 0, "Product", "glass", screen.CGrid, "RSA GLASS")
                     Assert.Equal(glass, CInt(screen.PGrid.Rows(0).Cells("Product").Tag))
                     Assert.Equal("NOS", screen.PGrid.Rows(0).Cells("Unit").Value)
                     ' Changing the unit brings that unit's sales rate of 110 and quantity of 12
                     ' onto the line.
                     Type(screen.PGrid, 0, "Unit", "BOXRSA")
                     Assert.Equal("BOXRSA", screen.PGrid.Rows(0).Cells("Unit").Value)
                     Assert.Equal(110.0, Val(screen.PGrid.Rows(0).Cells("SalesRate").Value))
                     Assert.Equal(12.0, Val(screen.PGrid.Rows(0).Cells("UnitQty").Value))
                     ' With the TAX cell current, making the RSA VAT 5 row current in CGrid's
                     ' second column and pressing Enter sets the line's tax.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("TAX")
                     screen.CGrid.CurrentCell = screen.CGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = "RSA VAT 5").Cells(1)
                     Desk.Key(screen.CGrid, Keys.Enter)
                     Assert.Equal("RSA VAT 5", screen.PGrid.Rows(0).Cells("TAX").Value)
                     ' 5% of 110 is 5.5. The invoice value of 115.5 is shown rounded as 116.
                     Assert.Equal(5.5, Val(screen.PGrid.Rows(0).Cells("TAXAmount").Value))
                     Assert.Equal("116", Part(screen, "LInvoicevalue").Text)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_weighed_line_is_charged_by_weight_and_scale_and_a_zzz_line_takes_the_name_typed()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim rice = NewProduct("RSA RICE", 10, "RSA-444")
                     ' Weightscale 1 marks the rice as sold by weight.
                     Assert.True(Cmd_Execute("Update Master_Product Set Weightscale=1 Where ID=@id", "@id", rice))
                     NewProduct("zzz", 5)
                     Type(screen.PGrid, 0, "Barcode", "RSA-444")
                     Type(screen.PGrid, 0, "Weightscale", "1.5")
                     Type(screen.PGrid, 0, "Weight", "2")
                     ' The net is scale 1.5 × weight 2 × rate 10 = 30.
                     Assert.Equal(30.0, Val(screen.PGrid.Rows(0).Cells("NetAmount").Value))
                     ' The line is first taken from the list as zzz. Entering zzz again asks for a
                     ' name, answered by AnswerInput and stored in Remarks2.
                     Type(screen.PGrid, 1, "Product", "zzz", screen.CGrid, "zzz")
                     AnswerInput("RSA HAND MADE BOWL")
                     Type(screen.PGrid, 1, "Product", "zzz")
                     Assert.Equal("RSA HAND MADE BOWL", screen.PGrid.Rows(1).Cells("Remarks2").Value)
                     ' The weighed 30 plus the zzz line's 5 makes 35.
                     Assert.Equal("35", Part(screen, "LInvoicevalue").Text)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_row_is_deleted_from_the_grid_menu_and_the_delete_key_asks_first()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewProduct("RSA CUP", 12, "RSA-555")
                     NewProduct("RSA PLATE", 30, "RSA-556")
                     Type(screen.PGrid, 0, "Barcode", "RSA-555")
                     Type(screen.PGrid, 1, "Barcode", "RSA-556")
                     ' Answering No to the confirmation cancels the raised row deletion, and the
                     ' question is asked exactly once.
                     Desk.Reply(DialogResult.No)
                     Dim asked As New DataGridViewRowCancelEventArgs(screen.PGrid.Rows(0))
                     Desk.Raise(screen.PGrid, "OnUserDeletingRow", asked)
                     Assert.True(asked.Cancel)
                     Assert.Equal({"Confirm To Delete This Row?"}, Desk.Messages)
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("Product")
                     ' The menu item deletes the current row. The total falls from 12 + 30 = 42 to
                     ' 30, and only the plate line and the new row remain.
                     screen.CMSDelete.PerformClick()
                     Assert.Equal(2, screen.PGrid.RowCount)
                     Assert.Equal("RSA PLATE", screen.PGrid.Rows(0).Cells("Product").Value)
                     Assert.Equal("30", Part(screen, "LInvoicevalue").Text)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_grid_menu_edits_the_rows_product_or_batch_and_prints_its_barcode_labels()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewBatch(NewProduct("RSA PEN", 0, "RSA-666", 1), "P-9", 8)
                     Type(screen.PGrid, 0, "Barcode", "RSA-666")
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(0).Cells("Product")
                     ' Edited presses each menu item and returns what the editor showed for the
                     ' current row: the product, then the batch.
                     Assert.Equal({"PRODUCT:RSA PEN", "BATCH:P-9"}, Edited(screen.EditProduct, screen.EditBatch))
                     ' Labels reports the grid name with the product and its label count of 1.
                     Assert.Equal("SALES_SMARTRETAIL:RSA PENx1", Labels(Sub() screen.BTNBarcodePrint.PerformClick()))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_bill_is_held_with_ctrl_and_a_number_or_a_hold_label_and_recalled_with_its_label()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim user As String = Main.Username.Tag.ToString
                     ' The logged-in user's held bills are removed first so that every slot starts
                     ' empty. Hold rows are keyed by the user ID, then "hold", then the slot
                     ' number.
                     Cmd_Execute("Delete From Hold_Body Where Username=@u", "@u", CInt(user))
                     Cmd_Execute("Delete From Hold_Header Where Username=@u", "@u", CInt(user))
                     NewProduct("RSA JUG", 40, "RSA-777")
                     NewProduct("RSA BOWL", 15, "RSA-778")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Type(screen.PGrid, 0, "Barcode", "RSA-777")
                     ' Ctrl+1 holds the bill in slot 1. The grid empties, the bill number stays,
                     ' the held value is 40, and the slot label turns black.
                     CtrlKey(screen, Keys.D1)
                     Assert.Equal(1, screen.PGrid.RowCount)
                     Assert.Equal(vno, Part(screen, "TInvoice").Text)
                     Assert.Equal(40.0, SingleDouble("Select InvoiceValue From Hold_Header Where VNo='" & user & "hold1'"))
                     Assert.Equal(Color.Black, Part(screen, "hold1").ForeColor)
                     Type(screen.PGrid, 0, "Barcode", "RSA-778")
                     ' Clicking an empty slot label holds the current bill in that slot.
                     Desk.Click(Part(screen, "hold11"))
                     Assert.Equal(1, SingleInteger("Select Count(*) From Hold_Body Where VNo='" & user & "hold11'"))
                     ' A screen opened now shows which slots hold bills.
                     Dim other = Open()
                     Assert.Equal(Color.Black, Part(other, "hold11").ForeColor)
                     Assert.StartsWith(user.ToUpper & "HOLD11 ; Items=", C_String(Part(other, "hold11").Tag))
                     Done(other)
                     ' Clicking a filled slot recalls its bill onto the grid and removes that
                     ' slot's hold header.
                     Desk.Click(Part(screen, "hold1"))
                     Assert.Equal("RSA JUG", screen.PGrid.Rows(0).Cells("Product").Value)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Hold_Header Where VNo='" & user & "hold1'"))
                     Part(screen, "TCashreceipt").Text = "40"
                     ' Ctrl+S saves the recalled bill with 40 paid in cash.
                     CtrlKey(screen, Keys.S)
                     Assert.Equal(40.0, SingleDouble("Select InvoiceValue From Sales_Header Where VNo='" & vno & "'"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F7_puts_a_customer_on_the_bill_and_a_new_name_makes_the_account()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim customer = NewAccount("RSA ANITHA", 3, "STANDARD")
                     ' An earlier bill of 250 for this customer is what shows as the balance of
                     ' 250.00 once the customer is picked.
                     Assert.True(Cmd_Execute("Insert Into Sales_Header (VNo, Account, InvoiceValue) Values ('RSA-OLD-1', @a, 250)", "@a", customer))
                     AnswerSearch("RSA ANITHA")
                     ' F7 opens the customer search. The found account becomes the party with its
                     ' ID in the Tag, and the term turns to CREDIT.
                     Desk.Key(screen, Keys.F7)
                     Assert.Equal("RSA ANITHA", Part(screen, "TAccount").Text)
                     Assert.Equal(customer, CInt(Part(screen, "TAccount").Tag))
                     Assert.Equal("CREDIT", Part(screen, "LTERM").Text)
                     Assert.Equal("250.00", Part(screen, "LBalance").Text)
                     ' A name that is not found opens the editor to create the account. Clicking
                     ' LAccount starts the same search as F7, and the saved account has type 3.
                     AnswerSearch("RSA NEW CUSTOMER")
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f) f.BTNSave.PerformClick())
                     Desk.Click(Part(screen, "LAccount"))
                     Assert.Equal("RSA NEW CUSTOMER", Part(screen, "TAccount").Text)
                     Assert.Equal(3, SingleInteger("Select AccountType From Master_Account Where Name='RSA NEW CUSTOMER'"))
                     Done(screen)
                 End Sub)
    End Sub

    ''' <summary>Answers the billing details dialog with a salesman, an attender and a customer name.</summary>
    Private Shared Sub AnswerBilling(ByVal salesman As String, ByVal attender As String, ByVal name As String)
        Desk.Answer(Of Billingdialog)(Sub(f)
                                          ' OnLeave is raised after each code so that the dialog
                                          ' resolves the code before the next field is filled or
                                          ' OK is pressed.
                                          f.SManID.Text = salesman
                                          Desk.Raise(f.SManID, "OnLeave", EventArgs.Empty)
                                          f.AManID.Text = attender
                                          Desk.Raise(f.AManID, "OnLeave", EventArgs.Empty)
                                          f.CName.Text = name
                                          f.BTNOK.PerformClick()
                                      End Sub)
    End Sub

    <Fact>
    Public Sub Billing_details_come_from_ctrl_x_or_when_attenders_must_be_entered_from_the_save()
        Desk.Run(Sub()
                     LogIn()
                     ' Sales_Attendar_Must_Enter is on only while the screen opens, so the form
                     ' reads it at load time. It is turned off at once so that other screens are
                     ' not affected.
                     Main.GENERAL_OPTIONS_1("Sales_Attendar_Must_Enter") = "1"
                     Dim screen = Open()
                     Main.GENERAL_OPTIONS_1("Sales_Attendar_Must_Enter") = "0"
                     Dim salesman = NewAccount("RSA-SM1", 6, "STANDARD")
                     Dim attender = NewAccount("RSA-AT1", 6, "STANDARD")
                     NewProduct("RSA VASE", 75, "RSA-888")
                     AnswerBilling("RSA-SM1", "RSA-AT1", "MEERA")
                     ' Ctrl+X opens the billing details dialog, and the salesman's account ID ends
                     ' up in LSalesman's Tag.
                     CtrlKey(screen, Keys.X)
                     Assert.Equal(salesman, CInt(Part(screen, "LSalesman").Tag))
                     Type(screen.PGrid, 0, "Barcode", "RSA-888")
                     Part(screen, "TCashreceipt").Text = "75"
                     Dim vno As String = Part(screen, "TInvoice").Text
                     CtrlKey(screen, Keys.S)
                     Dim bill As DataRow = HeaderRow(vno)
                     ' The bill stores the salesman in Salesman, the attender in Doctor and the
                     ' customer name in Remarks2.
                     Assert.Equal({salesman, attender}, {CInt(bill("Salesman")), CInt(bill("Doctor"))})
                     Assert.Equal("MEERA", bill("Remarks2"))
                     ' A bill saved with no salesman asks for them.
                     AnswerBilling("RSA-SM1", "RSA-AT1", "RAVI")
                     Type(screen.PGrid, 0, "Barcode", "RSA-888")
                     Part(screen, "TCashreceipt").Text = "75"
                     vno = Part(screen, "TInvoice").Text
                     Desk.Click(screen.BTNSave)
                     Assert.Equal("RAVI", HeaderRow(vno)("Remarks2"))
                     Assert.Equal(attender, CInt(HeaderRow(vno)("Doctor")))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Billingdialog_refuses_ok_without_both_codes_and_cancel_leaves_the_details_as_they_were()
        Desk.Run(Sub()
                     LogIn()
                     Main.GENERAL_OPTIONS_1("Sales_Attendar_Must_Enter") = "1"
                     Dim screen = Open()
                     Main.GENERAL_OPTIONS_1("Sales_Attendar_Must_Enter") = "0"
                     NewAccount("RSA-SM2", 6, "STANDARD")
                     Dim refused As Boolean
                     Desk.Answer(Of Billingdialog)(Sub(f)
                                                       f.SManID.Text = "RSA-SM2"
                                                       Desk.Raise(f.SManID, "OnLeave", EventArgs.Empty)
                                                       f.BTNOK.PerformClick()
                                                       ' OK with only the salesman code leaves the dialog
                                                       ' open with no result. This is recorded before
                                                       ' Cancel closes it.
                                                       refused = f.Visible And f.DialogResult = DialogResult.None
                                                       f.BTNCancel.PerformClick()
                                                   End Sub)
                     CtrlKey(screen, Keys.X)
                     Assert.True(refused)
                     Assert.Empty(Desk.Messages)
                     ' After the cancel no message is shown and no salesman is set.
                     Assert.Equal(0, CInt(Part(screen, "LSalesman").Tag))
                     ' Saved while the new row is in edit (a click on it put it there), the details
                     ' cancelled: the bill is saved and cleared, and the grid still paints.
                     NewProduct("RSA BELL", 20, "RSA-889")
                     Type(screen.PGrid, 0, "Barcode", "RSA-889")
                     Part(screen, "TCashreceipt").Text = "20"
                     ' The new row's barcode cell is put in edit before saving, and the billing
                     ' details asked for by the save are cancelled. The bill is still saved and
                     ' cleared, and drawing the grid to a bitmap checks that it still paints.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(1).Cells("Barcode")
                     screen.PGrid.BeginEdit(True)
                     Desk.Answer(Of Billingdialog)(Sub(f) f.BTNCancel.PerformClick())
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Desk.Click(screen.BTNSave)
                     Assert.Equal(20D, CDec(HeaderRow(vno)("InvoiceValue")))
                     Assert.Equal(1, screen.PGrid.RowCount)
                     Using picture As New Bitmap(screen.PGrid.Width, screen.PGrid.Height)
                         screen.PGrid.DrawToBitmap(picture, New Rectangle(Point.Empty, picture.Size))
                     End Using
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Ctrl_u_e_and_x_pressed_in_the_new_row_leave_it_as_it_was_and_the_bill_saves()
        Desk.Run(Sub()
                     LogIn()
                     Dim screen As MASTER_SALES_RETAIL_SMARTAGENT = Nothing
                     ' WithOption keeps the option on only while the screen opens.
                     WithOption("Sales_Attendar_Must_Enter", "1", Sub() screen = Open())
                     ' Ctrl+X's billing details are cancelled with Ctrl let go.
                     Desk.Answer(Of Billingdialog)(Sub(f)
                                                       ' Ctrl is let go inside the handler so that the
                                                       ' cancel is handled without Ctrl down.
                                                       Desk.Ctrl(False)
                                                       f.BTNCancel.PerformClick()
                                                   End Sub)
                     NewProduct("RSA SPOON", 10, "RSA-907")
                     Type(screen.PGrid, 0, "Barcode", "RSA-907")
                     For Each command As Keys In {Keys.U, Keys.E, Keys.X}
                         ' Each command is pressed on the grid while its new row follows the spoon
                         ' line; none of them may change that row.
                         Desk.CtrlKey(screen.PGrid, command, pressed:=True)
                     Next
                     ' Leaving the grid ends an edit.
                     Desk.Raise(screen.PGrid, "OnLeave", EventArgs.Empty)
                     ' The spoon line and the new row are all that remain.
                     Assert.Equal(2, screen.PGrid.RowCount)
                     Part(screen, "TCashreceipt").Text = "10"
                     Dim vno As String = Part(screen, "TInvoice").Text
                     Desk.Answer(Of Billingdialog)(Sub(f) f.BTNCancel.PerformClick())
                     CtrlKey(screen, Keys.S)
                     Assert.Empty(Desk.Messages)
                     ' Exactly one line is saved, so the new row was not written as a line.
                     Assert.Equal(1, Lines(vno, "Product").Rows.Count)
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F3_turns_the_term_and_ctrl_e_or_its_label_the_tax_type_both_saved_with_the_bill()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Dim customer = NewAccount("RSA GOPAL", 3, "STANDARD")
                     NewProduct("RSA DESK", 100, "RSA-901")
                     ' F3 steps the term from CASH to CREDITCARD and back to CASH.
                     Desk.Key(screen, Keys.F3)
                     Assert.Equal("CREDITCARD", Part(screen, "LTERM").Text)
                     Desk.Key(screen, Keys.F3)
                     Assert.Equal("CASH", Part(screen, "LTERM").Text)
                     ' Ctrl+E turns the tax type to INTER STATE TAX and a click on Label30 turns
                     ' it back. The second Ctrl+E leaves INTER STATE TAX for the save.
                     CtrlKey(screen, Keys.E)
                     Assert.Equal("INTER STATE TAX", Part(screen, "LTaxType").Text)
                     Desk.Click(Part(screen, "Label30"))
                     Assert.Equal("STATE TAX", Part(screen, "LTaxType").Text)
                     CtrlKey(screen, Keys.E)
                     AnswerSearch("RSA GOPAL")
                     Desk.Key(screen, Keys.F7)
                     ' F3 is pressed after the customer is picked, and the term still becomes
                     ' CREDITCARD.
                     Desk.Key(screen, Keys.F3)
                     Assert.Equal("CREDITCARD", Part(screen, "LTERM").Text)
                     Type(screen.PGrid, 0, "Barcode", "RSA-901")
                     ' Paid 30 in cash; the card pays the rest.
                     Part(screen, "TCashreceipt").Text = "30"
                     Dim vno As String = Part(screen, "TInvoice").Text
                     ' End saves the bill, as the header read right after shows.
                     Desk.Key(screen, Keys.End)
                     Dim bill As DataRow = HeaderRow(vno)
                     Assert.Equal({"CREDITCARD", "INTER STATE TAX"}, {bill("TERM"), bill("TaxType")})
                     Assert.Equal({30D, 70D, 100D}, {CDec(bill("CashReceipt")), CDec(bill("BankReceipt")), CDec(bill("InvoiceValue"))})
                     Assert.Equal(SingleInteger("Select ID From Master_Account Where Name='CREDITCARD'"), CInt(bill("BankAccount")))
                     Assert.Equal(customer, CInt(bill("Account")))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F6_the_price_list_F5_the_additional_percent_and_F9_or_label4_the_invoice_discount_price_the_bill()
        Desk.Run(Sub()
                     LogIn()
                     ' SUPERDISCOUNT of 10 caps the invoice discount at 10 percent. Finally resets
                     ' it to 0.
                     Main.GENERAL_OPTIONS_1("SUPERDISCOUNT") = "10"
                     Try
                         Dim screen = Open()
                         NewProduct("RSA LAMP", 100, "RSA-902", rate1:=90)
                         ' F6 switches the bill to the PRICE1 list, whose rate for the lamp is the
                         ' rate1 of 90.
                         Desk.Key(screen, Keys.F6)
                         Assert.Equal("PRICE1", Part(screen, "TPricelist").Text)
                         AnswerInput("10")
                         ' F5 asks for an additional percent, and the answer of 10 is shown.
                         Desk.Key(screen, Keys.F5)
                         Assert.Equal("10", Part(screen, "LAdditional").Text)
                         ' Cancelling the box keeps the percent.
                         AnswerInput("")
                         Desk.Key(screen, Keys.F5)
                         Assert.Equal("10", Part(screen, "LAdditional").Text)
                         Type(screen.PGrid, 0, "Barcode", "RSA-902")
                         ' The PRICE1 rate of 90 plus the additional 10% gives 99.
                         Assert.Equal(99.0, Val(screen.PGrid.Rows(0).Cells("SalesRate").Value))
                         AnswerInput("5%")
                         ' A discount of 5% on 99 is 4.95. The invoice value of 99 − 4.95 = 94.05
                         ' is shown as 94.
                         Desk.Key(screen, Keys.F9)
                         Assert.Equal("4.95", Part(screen, "LDiscount_II").Text)
                         Assert.Equal("94", Part(screen, "LInvoicevalue").Text)
                         AnswerInput("9.9")
                         ' A plain amount of 9.9 entered through Label4 gives 99 − 9.9 = 89.1,
                         ' shown as 89. It replaces the earlier discount, which would otherwise
                         ' have left 94.05 − 9.9 = 84.15.
                         Desk.Click(screen.Label4)
                         Assert.Equal("89", Part(screen, "LInvoicevalue").Text)
                         ' More than SUPERDISCOUNT is refused.
                         AnswerInput("20%")
                         Desk.Key(screen, Keys.F9)
                         Assert.Equal("89", Part(screen, "LInvoicevalue").Text)
                         Done(screen)
                     Finally
                         Main.GENERAL_OPTIONS_1("SUPERDISCOUNT") = "0"
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub With_multi_user_billing_a_cashiers_bill_is_theirs_and_ctrl_u_bills_as_the_next_user()
        Desk.Run(Sub()
                     ' A cashier user is added, and MULTIUSER_BILLING is switched on in
                     ' General_Options. Finally switches it off and logs in again.
                     Cmd_Execute("Insert Into Master_User (Name, Password, UserType) Values ('RSACASHIER', 'C1', 'CASHIER')")
                     Cmd_Execute("Update General_Options Set Value1='1' Where Description='MULTIUSER_BILLING'")
                     Dim cashier As Integer = SingleInteger("Select ID From Master_User Where Name='RSACASHIER'")
                     Try
                         LogIn()
                         ' The main form's login panel is used to sign in as the cashier.
                         Main.PLogin.Visible = True
                         Main.TUser.Text = "RSACASHIER" : Main.TPassword.Text = "C1"
                         Main.BTNLogin.PerformClick()
                         Dim screen = Open()
                         NewProduct("RSA CLOCK", 20, "RSA-903")
                         Type(screen.PGrid, 0, "Barcode", "RSA-903")
                         Part(screen, "TCashreceipt").Text = "20"
                         Dim vno As String = Part(screen, "TInvoice").Text
                         CtrlKey(screen, Keys.S)
                         ' The bill's Username column holds the cashier's ID.
                         Assert.Equal(cashier, CInt(HeaderRow(vno)("Username")))
                         Assert.Equal("RSACASHIER", Main.Username.Text)
                         ' Ctrl+U moves billing to the next user, ADMIN, whose ID of 1 is saved on
                         ' the next bill.
                         CtrlKey(screen, Keys.U)
                         Assert.Equal("ADMIN", Main.Username.Text)
                         Type(screen.PGrid, 0, "Barcode", "RSA-903")
                         Part(screen, "TCashreceipt").Text = "20"
                         vno = Part(screen, "TInvoice").Text
                         CtrlKey(screen, Keys.S)
                         Assert.Equal(1, CInt(HeaderRow(vno)("Username")))
                         Done(screen)
                     Finally
                         Cmd_Execute("Update General_Options Set Value1='0' Where Description='MULTIUSER_BILLING'")
                         Main.PLogin.Visible = True
                         LogIn()
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_cash_bill_is_saved_only_when_paid_in_full_and_ctrl_p_and_F12_print_it()
        Desk.Run(Sub()
                     Dim screen = Open()
                     NewAccount("RSA GST 5", 50, "STANDARD")
                     Dim kettle = NewProduct("RSA INCL KETTLE", 100, "RSA-904", tax:="RSA GST 5")
                     Assert.True(Cmd_Execute("Update Master_Product Set InclRate=1 Where ID=@id", "@id", kettle))
                     Type(screen.PGrid, 0, "Barcode", "RSA-904")
                     ' 100 with its 5% tax in it.
                     Assert.Equal("4.76", Part(screen, "LTax").Text)
                     Assert.Equal("100", Part(screen, "LInvoicevalue").Text)
                     Dim vno As String = Part(screen, "TInvoice").Text
                     ' This save has no cash entered yet; the count below shows that nothing is
                     ' stored.
                     CtrlKey(screen, Keys.S)
                     Part(screen, "TCashreceipt").Text = "90"
                     ' 100 − 90 leaves a balance of 10.00, and the save is refused with the status
                     ' "Cashbill Not Allow Less Than 100".
                     Assert.Equal("10.00", Part(screen, "LBalances").Text)
                     CtrlKey(screen, Keys.S)
                     Assert.Equal("Cashbill Not Allow Less Than 100", Part(screen, "LStatus").Text)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                     ' Paying 120 shows a refund of 120 − 100 = 20.00.
                     Part(screen, "TCashreceipt").Text = "120"
                     Assert.Equal("20.00", Part(screen, "LRefund").Text)
                     ' Ctrl+P saves the bill and prints it. The header then holds the value, cash,
                     ' refund and tax.
                     Assert.True(Printed(Sub() CtrlKey(screen, Keys.P), "No: " & vno))
                     Dim bill As DataRow = HeaderRow(vno)
                     Assert.Equal({100D, 120D, 20D, 4.76D}, {CDec(bill("InvoiceValue")), CDec(bill("CashReceipt")), CDec(bill("CashRefund")), CDec(bill("Tax"))})
                     Assert.Equal(kettle, SingleInteger("Select Product From Sales_Body Where VNo='" & vno & "'"))
                     Assert.Equal(1, screen.PGrid.RowCount)
                     Assert.NotEqual(vno, Part(screen, "TInvoice").Text)
                     ' F12 prints the last saved bill again after the screen has moved to a new
                     ' number.
                     Assert.True(Printed(Sub() Desk.Key(screen, Keys.F12), "No: " & vno))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_saved_bill_is_found_loaded_updated_reprinted_and_deleted()
        Desk.Run(Sub()
                     Dim screen = Open()
                     Assert.True(Cmd_Execute("Insert Into Master_Company (Name) Values ('RSA MAKERS')"))
                     Dim bat = NewProduct("RSA BAT", 500, "RSA-905")
                     ' The product is given a company so that the loaded line shows the company's
                     ' name.
                     Assert.True(Cmd_Execute("Update Master_Product Set Company=(Select ID From Master_Company Where Name='RSA MAKERS') Where ID=@id", "@id", bat))
                     Type(screen.PGrid, 0, "Barcode", "RSA-905")
                     Part(screen, "TCashreceipt").Text = "500"
                     Dim vno As String = Part(screen, "TInvoice").Text
                     CtrlKey(screen, Keys.S)
                     AnswerSearch(vno)
                     ' Ctrl+H loads the bill found by the search.
                     CtrlKey(screen, Keys.H)
                     Assert.Equal(vno, Part(screen, "TInvoice").Text)
                     Assert.Equal("RSA BAT", screen.PGrid.Rows(0).Cells("Product").Value)
                     Assert.Equal("RSA MAKERS", screen.PGrid.Rows(0).Cells("Company").Value)
                     Assert.Equal("500", Part(screen, "TCashreceipt").Text)
                     Assert.True(screen.BTNReprint.Visible)
                     ' Ctrl+R reprints the bill, and the printed page is marked (DUPLICATE).
                     Assert.True(Printed(Sub() CtrlKey(screen, Keys.R), "No: " & vno, "(DUPLICATE)"))
                     Type(screen.PGrid, 0, "Quantity", "2")
                     Part(screen, "TCashreceipt").Text = "1000"
                     CtrlKey(screen, Keys.S)
                     ' The value is 2 × 500 = 1000, and the update keeps a single body row.
                     Assert.Equal(1000D, CDec(HeaderRow(vno)("InvoiceValue")))
                     Assert.Equal(1, SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     AnswerSearch(vno)
                     Desk.Click(screen.BTNSearch)
                     ' The wrong password is refused and the bill stays stored.
                     AnswerPassword("WRONG")
                     CtrlKey(screen, Keys.D)
                     Assert.Equal({"Wrong Password! Can't Delete It"}, Desk.Messages)
                     Assert.Equal(1, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                     ' Saved again with a line the database refuses, it fails and the stored bill keeps its line.
                     AnswerSearch(vno)
                     Desk.Click(screen.BTNSearch)
                     ' Refusing runs Ctrl+S while Sales_Body refuses the line written from the
                     ' Remarks2 cell. The save fails with its message, and the stored value and
                     ' line are unchanged.
                     Refusing("Sales_Body", screen.PGrid.Rows(0).Cells("Remarks2"), Sub() CtrlKey(screen, Keys.S))
                     Assert.Contains(vno & " failed, please check the error", Desk.Messages)
                     Assert.Equal(1000D, CDec(HeaderRow(vno)("InvoiceValue")))
                     Assert.Equal(1, SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     Desk.Click(screen.BTNCancel)
                     ' Saved again while the database takes no new charge line, it says so and keeps the stored charge.
                     Assert.True(Cmd_Execute("Insert Into Netcharges_Body (VNo, Type, Account, Amount, Remarks6) Values (@vno, 'Add', 1, 15, 'FREIGHT')", "@vno", vno))
                     AnswerSearch(vno)
                     Desk.Click(screen.BTNSearch)
                     ' The check constraint accepts only IDs up to the highest one now stored.
                     ' Existing rows stay valid, but any new Netcharges_Body row the save writes
                     ' is refused. Finally drops the constraint even if the save throws.
                     Assert.True(Cmd_Execute("Alter Table Netcharges_Body Add Constraint Refused Check (ID <= " & SingleInteger("Select Max(ID) From Netcharges_Body") & ")"))
                     Try
                         CtrlKey(screen, Keys.S)
                     Finally
                         Cmd_Execute("Alter Table Netcharges_Body Drop Constraint Refused")
                     End Try
                     Assert.Contains(vno & " net charges storing failed, please check the error", Desk.Messages)
                     ' The stored FREIGHT charge is still there after the failed save.
                     Assert.Equal("FREIGHT", SingleString("Select Remarks6 From Netcharges_Body Where VNo=@vno", "@vno", vno))
                     AnswerSearch(vno)
                     Desk.Click(screen.BTNSearch)
                     AnswerPassword("ADMIN", True)
                     Desk.Click(screen.BTNDELETE)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo='" & vno & "'"))
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Body Where VNo='" & vno & "'"))
                     Assert.Equal(1, screen.PGrid.RowCount)
                     ' A number typed with a quote in the search starts that series; its bill saves and loads back.
                     AnswerSearch("O'1")
                     CtrlKey(screen, Keys.H)
                     Dim quoted As String = Part(screen, "TInvoice").Text
                     Assert.StartsWith("O'1-", quoted)
                     Type(screen.PGrid, 0, "Barcode", "RSA-905")
                     Part(screen, "TCashreceipt").Text = "500"
                     CtrlKey(screen, Keys.S)
                     Assert.Equal(500D, CDec(HeaderRow(quoted)("InvoiceValue")))
                     AnswerSearch(quoted)
                     CtrlKey(screen, Keys.H)
                     Assert.Equal(quoted, Part(screen, "TInvoice").Text)
                     Assert.Equal("RSA BAT", screen.PGrid.Rows(0).Cells("Product").Value)
                     Assert.Equal("500", Part(screen, "TCashreceipt").Text)
                     AnswerPassword("ADMIN", True)
                     Desk.Click(screen.BTNDELETE)
                     ' The VNo is passed as a parameter here because the number contains a quote.
                     Assert.Equal(0, SingleInteger("Select Count(*) From Sales_Header Where VNo=@vno", False, "@vno", quoted))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_template_menu_saves_the_grids_layout_for_the_voucher_type()
        Desk.Run(Sub()
                     Dim screen = Open(True)
                     ' For a return, the template is saved under SALESRETURN_SMARTRETAIL: one row
                     ' per grid column, 14 of them visible.
                     screen.BTNSaveTemplate.PerformClick()
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     Assert.Equal(screen.PGrid.ColumnCount, SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALESRETURN_SMARTRETAIL'"))
                     Assert.Equal(14, SingleInteger("Select Count(*) From GridAdjustment Where GridName='SALESRETURN_SMARTRETAIL' And Visiblity=1"))
                     Done(screen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_customers_sales_return_is_set_against_the_bills_picked()
        Desk.Run(Sub()
                     LogIn()
                     ' NO_NEED_SALES_CASHRECEIPT is on only while the return screen opens.
                     Main.GENERAL_OPTIONS_1("NO_NEED_SALES_CASHRECEIPT") = "1"
                     Dim screen = Open(True)
                     Main.GENERAL_OPTIONS_1("NO_NEED_SALES_CASHRECEIPT") = "0"
                     Dim customer = NewAccount("RSA RETURNER", 3, "STANDARD")
                     ' An unpaid bill of 300 for this customer is the bill the return is set
                     ' against.
                     Assert.True(Cmd_Execute("Insert Into Sales_Header (VNo, Account, InvoiceValue, CashReceipt, Date) Values ('RSA-BILL-7', @a, 300, 0, '01/05/2025')", "@a", customer))
                     NewProduct("RSA MUG", 60, "RSA-906")
                     AnswerSearch("RSA RETURNER")
                     Desk.Key(screen, Keys.F7)
                     Type(screen.PGrid, 0, "Barcode", "RSA-906")
                     Dim vno As String = Part(screen, "TInvoice").Text
                     ' The adjustment dialog lists the customer's bills. The handler sets 60
                     ' against RSA-BILL-7 and confirms.
                     Desk.Answer(Of MASTER_RETURNADJUSTMENTS)(Sub(f)
                                                                  Dim bill = f.PGrid.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("VNo").Value = "RSA-BILL-7")
                                                                  bill.Cells("Amount").Value = "60"
                                                                  f.BTNOK.PerformClick()
                                                              End Sub)
                     CtrlKey(screen, Keys.S)
                     Assert.StartsWith("RR-", vno)
                     Assert.Equal(60D, CDec(HeaderRow(vno, "SalesReturn")("InvoiceValue")))
                     Dim adjusted As DataRow = Get_Datatable("Select * From ReturnBillAdjustment_Body Where VNo=@v", "@v", vno).Rows.Cast(Of DataRow).Single
                     ' The adjustment is stored as type SALESRETURN, mode CREDIT, towards
                     ' RSA-BILL-7, for 60 on the customer's account.
                     Assert.Equal({"RSA-BILL-7", "SALESRETURN", "CREDIT"}, {adjusted("TowardsVNo"), adjusted("Type"), adjusted("Mode")})
                     Assert.Equal({60D, CDec(customer)}, {CDec(adjusted("Amount")), CDec(adjusted("Account"))})
                     Done(screen)
                     ' Other tests search the returns and find none.
                     For Each table As String In {"ReturnBillAdjustment_Body", "SalesReturn_Body", "SalesReturn_Header"}
                         Cmd_Execute("Delete From " & table & " Where VNo=@v", "@v", vno)
                     Next
                 End Sub)
    End Sub

End Class

Imports cynetra

''' <summary>
''' MASTER_CASH, the cash and bank voucher screen, opened from MAINFORM's Cash and bank menu and
''' used as a user does: lines typed into its grid, its labels clicked, its dialogs answered.
''' </summary>
Public Class CashTests

    ''' <summary>What an account's ledger balance (debit less credit) comes to.</summary>
    Private Shared Function Balance(ByVal account As Integer) As Decimal
        ' Debit less credit, so a positive figure is a net debit: in the receipt test the payer's
        ' bill of 500, less 100 paid on it and 200 received, comes to 200, and a party only
        ' credited 50 comes to -50.
        Return SingleDecimal("Select Debit - Credit From S_B_AccountLedger Where Account = " & account)
    End Function

    ''' <summary>
    ''' Clicks the one Cash and bank menu item whose Tag is the kind and takes the active MDI child;
    ''' Single fails when no item or more than one has that Tag, and DirectCast fails when the
    ''' active child is not a MASTER_CASH.
    ''' </summary>
    Private Shared Function Open(ByVal kind As String) As MASTER_CASH
        Main.CashMenu.DropDownItems.Cast(Of ToolStripItem).Single(Function(item) CStr(item.Tag) = kind).PerformClick()
        Return DirectCast(Main.ActiveMdiChild, MASTER_CASH)
    End Function

    ''' <summary>Types a new line, column and text by turns; gives its row.</summary>
    Private Shared Function Line(ByVal screen As MASTER_CASH, ByVal ParamArray cells As String()) As Integer
        ' The new row's index, read before typing, is the row typed into; cells come in pairs of
        ' column name and text, so Line(screen, "CONTRA", "RECEIPTOTH", "AMOUNT", "50") types two
        ' cells into one row, and an odd count fails on cells(i + 1).
        Dim row As Integer = screen.PGrid.NewRowIndex
        For i As Integer = 0 To cells.Length - 1 Step 2
            Type(screen.PGrid, row, cells(i), cells(i + 1))
        Next
        Return row
    End Function

    ''' <summary>Types a new line and saves; gives the number the voucher was shown with.</summary>
    Private Shared Function Saved(ByVal screen As MASTER_CASH, ByVal ParamArray cells As String()) As String
        ' Read before saving because a save moves the screen on to the next voucher's number; this
        ' is the number shown, which the print test shows a save may not store under.
        Dim vno As String = screen.TVNo.Text
        Line(screen, cells)
        Desk.Click(screen.BTNSave)
        Return vno
    End Function

    <Fact>
    Public Sub Each_Cash_and_bank_entry_opens_its_voucher_kind_with_its_series_accounts_and_columns()
        Desk.Run(Sub()
                     LogIn()
                     Dim cash As Integer = AccountID("CASH"), bank As Integer = AccountID("CREDITCARD")
                     ' Each entry is the menu Tag and expected button text, the voucher number's
                     ' prefix, the header account's name and the first visible grid column;
                     ' JOURNALENTRY, for one, opens with JE- numbers, header JOURNAL and TYPE as
                     ' its first column.
                     For Each kind As String() In {({"CASHRECEIPT", "CR", "CASH", "CONTRA"}), ({"BANKRECEIPT", "BR", "CREDITCARD", "CONTRA"}), ({"CASHPAYMENT", "CP", "CASH", "ACCOUNT"}),
                                                  ({"BANKPAYMENT", "BP", "CREDITCARD", "ACCOUNT"}), ({"CREDITNOTE", "CN", "DISCOUNT", "CONTRA"}), ({"DEBITNOTE", "DN", "DISCOUNT", "ACCOUNT"}),
                                                  ({"JOURNALENTRY", "JE", "JOURNAL", "TYPE"}), ({"CREDITBALANCE", "CB", "OPENINGBALANCE", "CONTRA"}), ({"DEBITBALANCE", "DB", "OPENINGBALANCE", "ACCOUNT"})}
                         Dim screen As MASTER_CASH = Open(kind(0))
                         Assert.Equal(kind(0), screen.BTN_Type.Text)
                         Assert.StartsWith(kind(1) & "-", screen.TVNo.Text)
                         Assert.Equal(kind(2), screen.TAccount.Text)
                         ' The journal and the opening balances keep their header account hidden.
                         Assert.Equal(kind(0).StartsWith("JOURNAL") Or kind(0).EndsWith("BALANCE"), Not screen.TAccount.Visible)
                         ' The type button's Tag holds an account ID: the CREDITCARD account's for
                         ' the two bank kinds and the CASH account's for every other kind, notes,
                         ' journal and balances included.
                         Assert.Equal(If(kind(0).StartsWith("BANK"), bank, cash), CInt(screen.BTN_Type.Tag))
                         ' Ordered by DisplayIndex, the order on screen, not by the column
                         ' collection's order.
                         Assert.Equal(kind(3), screen.PGrid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).First.Name)
                         Assert.True(screen.BTNSave.Visible)
                         screen.Close()
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_cash_receipt_takes_typed_parties_shows_their_balances_and_totals_saves_and_texts_them()
        Desk.Run(Sub()
                     LogIn()
                     ' The second argument is the number that the sms.txt line checked at the end
                     ' must begin with.
                     Dim payer As Integer = NewCustomer("RECEIPTPARTY", "9000000001")
                     Dim other As Integer = NewCustomer("RECEIPTOTHER")
                     ' A sales bill of 500 with 100 paid on it, as the sales screens and INVOICE_BILL save it.
                     Assert.True(Cmd_Execute("Insert Into Sales_Header (VNo, Account, Date, InvoiceValue, CashAccount, CashReceipt) Values ('CT-1', @party, '01/02/2025', 500, @cash, 100)", "@party", payer, "@cash", AccountID("CASH")))
                     Dim screen As MASTER_CASH = Open("CASHRECEIPT")
                     Dim vno As String = screen.TVNo.Text
                     ' A lower-case part of the name is typed; the screen must complete it to
                     ' RECEIPTPARTY and fill ACCOUNT with the header's CASH.
                     Dim row As Integer = Line(screen, "CONTRA", "receiptpa", "AMOUNT", "200")
                     Assert.Equal("RECEIPTPARTY", screen.PGrid.Rows(row).Cells("CONTRA").Value)
                     Assert.Equal("CASH", screen.PGrid.Rows(row).Cells("ACCOUNT").Value)
                     Assert.Equal("400.Dr", screen.PGrid.Rows(row).Cells("OPENINGBALANCEAMT").Value)
                     ' After the 200 received, 400 - 200 leaves 200 owed.
                     Assert.Equal("200.Dr", screen.PGrid.Rows(row).Cells("Balanceamt").Value)
                     Line(screen, "CONTRA", "RECEIPTOTH", "AMOUNT", "50")
                     ' The net total covers both lines, 200 + 50.
                     Assert.Equal("250", screen.LNetAmount.Text)
                     Desk.Click(screen.BTNSave)

                     ' Desk.Messages holds the texts of the messages shown, in order; the save
                     ' must show this one alone.
                     Assert.Equal({"Voucher No:" & vno & " Stored"}, Desk.Messages)
                     Dim head As DataRow = Get_Datatable("Select * From Cash_Header Where VNo = @vno", "@vno", vno).Rows(0)
                     ' The header's Account and Contra are both the cash account, and its net is
                     ' the 250 total.
                     Assert.Equal({"CASHRECEIPT", AccountID("CASH"), AccountID("CASH"), 250D}, {head("Type"), head("Account"), head("Contra"), head("NetAmount")})
                     Dim lines As DataTable = Get_Datatable("Select Account, Contra, AccountType, Amount From Cash_Body Where VNo = @vno Order By ID", "@vno", vno)
                     ' The line keeps the cash account as Account, the party as Contra and + as
                     ' AccountType; the journal line typed CREDIT in the payment test gets -
                     ' instead.
                     Assert.Equal({AccountID("CASH"), payer, "+", 200D}, lines.Rows(0).ItemArray)
                     Assert.Equal(other, lines.Rows(1)("Contra"))
                     ' The receipt credits the parties and debits the cash.
                     Assert.Equal(200D, Balance(payer))
                     Assert.Equal(-50D, Balance(other))
                     ' Exactly one line of sms.txt must go to the payer's number (the number, then
                     ' a tab), name this voucher followed by a space and report the 200 received.
                     Assert.Single(IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sms.txt")).Where(Function(sms) sms.StartsWith("9000000001" & vbTab) And sms.Contains(vno & " ") And sms.Contains("Rs.200.00 has been saved")))
                     ' A new voucher follows.
                     Assert.NotEqual(vno, screen.TVNo.Text)
                     ' Only the grid's empty new row is left.
                     Assert.Equal(1, screen.PGrid.Rows.Count)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_payment_line_takes_the_account_picked_in_the_lookup_grid_and_a_journal_line_its_type()
        Desk.Run(Sub()
                     LogIn()
                     Dim payee As Integer = NewCustomer("PAYEEPARTY")
                     Dim screen As MASTER_CASH = Open("CASHPAYMENT")
                     Dim row As Integer = screen.PGrid.NewRowIndex
                     ' The pick fills the cell current in PGrid, so the ACCOUNT cell is made
                     ' current before the lookup grid's row is chosen.
                     screen.PGrid.CurrentCell = screen.PGrid.Rows(row).Cells("ACCOUNT")
                     ' Single fails if the lookup lists PAYEEPARTY twice or not at all.
                     screen.CGrid.CurrentCell = screen.CGrid.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Name").Value = "PAYEEPARTY").Cells("Name")
                     Desk.Key(screen.CGrid, Keys.Enter)
                     Type(screen.PGrid, row, "AMOUNT", "120")
                     Assert.Equal("PAYEEPARTY", screen.PGrid.Rows(row).Cells("ACCOUNT").Value)
                     Assert.Equal("CASH", screen.PGrid.Rows(row).Cells("CONTRA").Value)
                     ' A new party starts at 0, so the 120 paid shows as 120 owed by it.
                     Assert.Equal("120.Dr", screen.PGrid.Rows(row).Cells("Balanceamt").Value)
                     Desk.Click(screen.BTNSave)
                     ' The payment debits the party.
                     Assert.Equal(120D, Balance(payee))
                     screen.Close()

                     ' A journal line typed CREDIT credits its account and debits its contra.
                     Dim giver As Integer = NewCustomer("JOURNALFROM"), taker As Integer = NewCustomer("JOURNALTO")
                     screen = Open("JOURNALENTRY")
                     ' The journal's header account is hidden, so the line itself names both its
                     ' ACCOUNT and its CONTRA.
                     Dim vno As String = Saved(screen, "TYPE", "CREDIT", "ACCOUNT", "JOURNALFROM", "CONTRA", "JOURNALTO", "AMOUNT", "75")
                     Assert.Equal("-", SingleString("Select AccountType From Cash_Body Where VNo = '" & vno & "'"))
                     ' Credited 75, the giver stands at -75; its contra, debited, stands at +75.
                     Assert.Equal({-75D, 75D}, {Balance(giver), Balance(taker)})
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_header_account_is_picked_by_click_or_Ctrl_M_and_taken_directly_when_it_is_the_only_one()
        Desk.Run(Sub()
                     LogIn()
                     Dim screen As MASTER_CASH = Open("CASHRECEIPT")
                     ' Cleared first so that the click must put the name back; no search answer is
                     ' queued, so CASH must be taken without one.
                     screen.TAccount.Text = ""
                     Desk.Click(screen.TAccount)
                     Assert.Equal("CASH", screen.TAccount.Text)
                     screen.Close()

                     Dim bank As Integer = NewCustomer("HEADERBANK")
                     ' Made into a second bank account, so a click on the bank receipt's header
                     ' now needs a search, answered by AnswerSearch with part of the name.
                     Assert.True(Cmd_Execute("Update Master_Account Set AccountType = 5, Root = 'bank' Where ID = " & bank))
                     screen = Open("BANKRECEIPT")
                     AnswerSearch("headerba", Sub() Desk.Click(screen.TAccount))
                     ' The Tag keeps the chosen account's ID beside its shown name.
                     Assert.Equal({"HEADERBANK", bank}, {screen.TAccount.Text, screen.TAccount.Tag})
                     ' Ctrl+M must lead to the same choice as the click.
                     AnswerSearch("creditcard", Sub() Desk.CtrlKey(screen, Keys.M))
                     Assert.Equal("CREDITCARD", screen.TAccount.Text)
                     screen.Close()

                     ' A note's header may also be one of the business's own accounts.
                     screen = Open("CREDITNOTE")
                     AnswerSearch("CASH", Sub() Desk.Click(screen.TAccount))
                     Assert.Equal("CASH", screen.TAccount.Text)
                     screen.Close()
                     ' None of these picks may show a message.
                     Assert.Empty(Desk.Messages)
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_date_is_picked_in_the_calendar_and_saved_unless_a_cashier_may_not_change_it()
        Desk.Run(Sub()
                     LogIn()
                     NewCustomer("DATEPARTY")
                     Dim screen As MASTER_CASH = Open("CREDITNOTE")
                     ' The calendar dialog is answered before the click that opens it: 9 March
                     ' 2025 is chosen and confirmed with OK.
                     Desk.Answer(Of DATESEARCH)(Sub(f)
                                                    f.MCalender.SelectionStart = New Date(2025, 3, 9)
                                                    f.DialogResult = DialogResult.OK
                                                End Sub)
                     Desk.Click(screen.TDate)
                     ' Shown day first, so 9 March 2025 reads 09/03/2025.
                     Assert.Equal("09/03/2025", screen.TDate.Text)
                     Dim vno As String = Saved(screen, "CONTRA", "DATEPARTY", "AMOUNT", "10")
                     ' The stored Date reads back as the day chosen, not today.
                     Assert.Equal(New Date(2025, 3, 9), CDate(Get_Datatable("Select Date From Cash_Header Where VNo = @vno", "@vno", vno).Rows(0)(0)))
                     ' A cashier with the option on presses Ctrl+T with no calendar answer queued;
                     ' afterwards the date must be today's and no new message shown. Finally puts
                     ' ADMIN and the option back even if the key press fails, so the checks and
                     ' the rest of the run don't see them set.
                     Try
                         Main.Usertype.Text = "CASHIER"
                         Main.GENERAL_OPTIONS_1("SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER") = "1"
                         Desk.CtrlKey(screen, Keys.T)
                     Finally
                         Main.Usertype.Text = "ADMIN"
                         Main.GENERAL_OPTIONS_1("SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER") = "0"
                     End Try
                     Assert.Equal(Format(Today, "dd/MM/yyyy"), screen.TDate.Text)
                     Assert.Equal({"Voucher No:" & vno & " Stored"}, Desk.Messages)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_saved_voucher_is_loaded_by_search_or_Ctrl_H_to_read_with_its_balances_and_only_of_its_kind()
        Desk.Run(Sub()
                     LogIn()
                     NewCustomer("LOADEDPARTY")
                     Dim screen As MASTER_CASH = Open("BANKRECEIPT")
                     ' The cheque number is typed into its own column and must come back on
                     ' loading.
                     Dim vno As String = Saved(screen, "CONTRA", "LOADEDPARTY", "AMOUNT", "80", "CHEQUENO", "CHQ-7")
                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     ' A loaded voucher opens read-only: READ MODE, the grid locked, Edit and
                     ' Delete shown and Save hidden.
                     Assert.Equal({vno, "READ MODE", "80"}, {screen.TVNo.Text, screen.lstatus.Text, screen.LNetAmount.Text})
                     Assert.True(screen.PGrid.ReadOnly)
                     Assert.True(screen.BTNEdit.Visible And screen.BTNDELETE.Visible And Not screen.BTNSave.Visible)
                     Dim row As DataGridViewRow = screen.PGrid.Rows(0)
                     Assert.Equal({"LOADEDPARTY", "CHQ-7", "80.00"}, {row.Cells("CONTRA").Value, row.Cells("CHEQUENO").Value, Format(row.Cells("AMOUNT").Value, "0.00")})
                     ' The balance before the receipt, and after it.
                     Assert.Equal({"0.Dr", "80.Cr"}, {row.Cells("OPENINGBALANCEAMT").Value, row.Cells("Balanceamt").Value})
                     ' New clears the screen, so Ctrl+H must load the voucher afresh.
                     Desk.Click(screen.BTNNew)
                     AnswerSearch(vno, Sub() Desk.CtrlKey(screen, Keys.H))
                     Assert.Equal(vno, screen.TVNo.Text)
                     screen.Close()
                     ' Another kind's screen does not open it.
                     screen = Open("BANKPAYMENT")
                     Dim own As String = screen.TVNo.Text
                     ' The bank receipt's number is refused on the bank payment screen with
                     ' Invalid VNo, and the screen keeps its own number.
                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     Assert.Equal(own, screen.TVNo.Text)
                     screen.Close()
                     Assert.Equal({"Voucher No:" & vno & " Stored", "Invalid VNo"}, Desk.Messages)
                 End Sub)
    End Sub

    <Fact>
    Public Sub An_edited_voucher_is_saved_over_the_old_one_with_its_user_and_company()
        Desk.Run(Sub()
                     LogIn()
                     NewCustomer("EDITEDPARTY")
                     Dim payee As Integer = NewCustomer("EDITEDPAYEE")
                     Dim screen As MASTER_CASH = Open("CASHPAYMENT")
                     Dim vno As String = Saved(screen, "ACCOUNT", "EDITEDPARTY", "AMOUNT", "40")
                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     Desk.Click(screen.BTNEdit)
                     Assert.Equal("WRITE MODE", screen.lstatus.Text)
                     ' Typed over the loaded 40.
                     Type(screen.PGrid, 0, "AMOUNT", "60")
                     ' The balance before the line stays what it was before the voucher.
                     Assert.Equal({"0.Dr", "60.Dr"}, {screen.PGrid.Rows(0).Cells("OPENINGBALANCEAMT").Value, screen.PGrid.Rows(0).Cells("Balanceamt").Value})
                     Line(screen, "ACCOUNT", "EDITEDPAYEE", "AMOUNT", "15")
                     ' The stored Company is set to 0 behind the screen; with EDITCOMPANYUSER on,
                     ' the save asks Want You Update Details?, answered Yes by the queued reply,
                     ' and must store Company 1 again.
                     Assert.True(Cmd_Execute("Update Cash_Header Set Company = 0 Where VNo = @vno", "@vno", vno))
                     Main.GENERAL_OPTIONS_1("EDITCOMPANYUSER") = "1"
                     Try
                         Desk.Reply(DialogResult.Yes)
                         Desk.Click(screen.BTNSave)
                     Finally
                         Main.GENERAL_OPTIONS_1("EDITCOMPANYUSER") = "0"
                     End Try
                     Assert.Equal({"Voucher No:" & vno & " Stored", "Want You Update Details?", "Voucher No:" & vno & " Stored"}, Desk.Messages)
                     ' Net 60 + 15 = 75 under the same number, not a second voucher.
                     Assert.Equal({75D, 1}, Get_Datatable("Select NetAmount, Company From Cash_Header Where VNo = @vno", "@vno", vno).Rows(0).ItemArray)
                     Assert.Equal({60D, 15D}, Get_Datatable("Select Amount From Cash_Body Where VNo = @vno Order By ID", "@vno", vno).Rows.Cast(Of DataRow).Select(Function(r) r(0)))
                     ' Only the added line's 15 falls on the payee.
                     Assert.Equal(15D, Balance(payee))
                     ' Saved again with a line the database refuses, it fails and keeps its header and lines.
                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     Desk.Click(screen.BTNEdit)
                     Type(screen.PGrid, 0, "AMOUNT", "70")
                     Desk.Reply(DialogResult.Yes)
                     ' The refused write is the second line's COMMENT1 in Cash_Body, after the
                     ' first line has been changed to 70.
                     Refusing("Cash_Body", screen.PGrid.Rows(1).Cells("COMMENT1"), Sub() Desk.Click(screen.BTNSave))
                     Assert.Contains("Invalid Details,Check Data File ", Desk.Messages)
                     ' Still 75, 60 and 15, not 70: the failed save must change neither the header
                     ' nor the lines.
                     Assert.Equal({75D, 1}, Get_Datatable("Select NetAmount, Company From Cash_Header Where VNo = @vno", "@vno", vno).Rows(0).ItemArray)
                     Assert.Equal({60D, 15D}, Get_Datatable("Select Amount From Cash_Body Where VNo = @vno Order By ID", "@vno", vno).Rows.Cast(Of DataRow).Select(Function(r) r(0)))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_voucher_is_deleted_with_an_admin_password_and_kept_on_a_wrong_one()
        Desk.Run(Sub()
                     LogIn()
                     NewCustomer("DELETEDPARTY")
                     Dim screen As MASTER_CASH = Open("CREDITNOTE")
                     Dim vno As String = Saved(screen, "CONTRA", "DELETEDPARTY", "AMOUNT", "30")
                     ' The wrong password comes first and must leave the voucher stored; the admin
                     ' password must then delete it.
                     For Each password As String In {"WRONG", "admin"}
                         AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                         Desk.Answer(Of PASSWORDFORM)(Sub(f)
                                                          f.TextBox1.Text = password
                                                          f.DialogResult = DialogResult.OK
                                                      End Sub)
                         ' A Yes is queued for the delete confirmation on each pass; the message
                         ' list at the end shows it asked only once.
                         Desk.Reply(DialogResult.Yes)
                         Desk.Click(screen.BTNDELETE)
                         ' One header left after WRONG, none after admin.
                         Assert.Equal(If(password = "WRONG", 1, 0), SingleInteger("Select Count(*) From Cash_Header Where VNo = '" & vno & "'"))
                     Next
                     ' The delete takes the lines with the header.
                     Assert.Equal(0, SingleInteger("Select Count(*) From Cash_Body Where VNo = '" & vno & "'"))
                     Assert.Equal({"Voucher No:" & vno & " Stored", "Wrong Password! Can't Delete It", "Confirm To Delete This " & vno & " Voucher?", "Deleted Successfully"}, Desk.Messages)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Print_saves_and_prints_the_number_saved_under_and_reprint_prints_the_loaded_voucher()
        Desk.Run(Sub()
                     LogIn()
                     NewCustomer("PRINTEDPARTY")
                     Dim screen As MASTER_CASH = Open("CASHRECEIPT")
                     ' Another terminal takes the number shown meanwhile: the save takes the next.
                     Dim taken As String = screen.TVNo.Text
                     ' The number shown is stored first as another voucher of net 1, as another
                     ' terminal would store it.
                     Assert.True(Cmd_Execute("Insert Into Cash_Header (VNo, Date, Type, NetAmount) Values (@vno, '01/02/2025', 'CASHRECEIPT', 1)", "@vno", taken))
                     Line(screen, "CONTRA", "PRINTEDPARTY", "AMOUNT", "45")
                     ' Ctrl+P saves and prints; the number used is read back from the line saved
                     ' for the party.
                     Dim page As String = Text(Printed(Sub() Desk.CtrlKey(screen, Keys.P)))
                     Dim vno As String = SingleString("Select VNo From Cash_Body Where Contra = " & AccountID("PRINTEDPARTY"))
                     Assert.NotEqual(taken, vno)
                     Assert.Contains("No: " & vno, page)
                     Assert.Contains("PRINTEDPARTY", page)
                     ' The other voucher keeps its net of 1, so the save did not write over it.
                     Assert.Equal(1D, SingleDecimal("Select NetAmount From Cash_Header Where VNo = '" & taken & "'"))
                     AnswerSearch(vno, Sub() Desk.Click(screen.BTNSearch))
                     ' Reprint prints the voucher that the search loaded, under its own number.
                     Assert.Contains("No: " & vno, Text(Printed(Sub() Desk.Click(screen.BTNReprint))))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_grid_template_saved_from_the_grid_menu_is_the_layout_the_kind_opens_with()
        Desk.Run(Sub()
                     LogIn()
                     Dim screen As MASTER_CASH = Open("DEBITNOTE")
                     screen.COMMENT2.Visible = True
                     screen.COMMENT2.HeaderText = "Reference"
                     ' The template is saved from the grid's menu item; COMMENT2, shown and
                     ' renamed, is the change it must keep.
                     screen.BTNSaveTemplate.PerformClick()
                     Assert.Equal({"Template Saved"}, Desk.Messages)
                     screen.Close()
                     screen = Open("DEBITNOTE")
                     Assert.True(screen.COMMENT2.Visible)
                     Assert.Equal("Reference", screen.COMMENT2.HeaderText)
                     ' COMMENT3 was not touched and must stay hidden.
                     Assert.False(screen.COMMENT3.Visible)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_save_is_refused_without_lines_with_a_faulty_line_a_missing_account_or_a_second_voucher_of_the_day()
        Desk.Run(Sub()
                     LogIn()
                     NewCustomer("REFUSEDPARTY")
                     Dim screen As MASTER_CASH = Open("CASHRECEIPT")
                     Dim vno As String = screen.TVNo.Text
                     ' A save with no lines at all.
                     Desk.Click(screen.BTNSave)
                     ' A line with an amount of 0.
                     Saved(screen, "CONTRA", "REFUSEDPARTY", "AMOUNT", "0")
                     screen.Close()
                     screen = Open("JOURNALENTRY")
                     ' A journal line with an account but no contra.
                     Dim journal As String = Saved(screen, "ACCOUNT", "REFUSEDPARTY", "AMOUNT", "5")
                     screen.Close()
                     ' A header account that is no account (a new name typed in the search).
                     Assert.True(Cmd_Execute("Update Master_Account Set AccountType = 5, Root = 'bank' Where ID = " & NewCustomer("REFUSEDBANK")))
                     screen = Open("BANKPAYMENT")
                     Dim note As String = screen.TVNo.Text
                     AnswerSearch("NO SUCH ACCOUNT", Sub() Desk.Click(screen.TAccount))
                     Assert.Equal(0, CInt(screen.TAccount.Tag))
                     Saved(screen, "ACCOUNT", "REFUSEDPARTY", "AMOUNT", "5")
                     screen.Close()
                     ' The refusals' messages in order, with no Stored among them.
                     Assert.Equal({"Invalid Invoice...", "Error In 1 Row.", "Remove Row 1", "Header Info! Missing!!..."}, Desk.Messages)

                     ' One voucher a day: another terminal saved today's voucher meanwhile.
                     Desk.Messages.Clear()
                     ' The inserted DB-900, dated today, is today's DEBITBALANCE voucher saved by
                     ' another terminal after the screen opened; the save that follows must be
                     ' refused with Edit VNo :DB-900.
                     Main.GENERAL_OPTIONS_1("ONEDAY_CASH") = "1"
                     Try
                         screen = Open("DEBITBALANCE")
                         Assert.True(Cmd_Execute("Insert Into Cash_Header (VNo, Date, Type, Account, NetAmount) Values ('DB-900', @today, 'DEBITBALANCE', @opening, 1)", "@today", Today, "@opening", AccountID("OPENINGBALANCE")))
                         Assert.True(Cmd_Execute("Insert Into Cash_Body (VNo, Type, Account, Contra, AccountType, Amount, NetAmount) Values ('DB-900', 'DEBITBALANCE', @cash, @opening, '+', 1, 1)", "@cash", AccountID("CASH"), "@opening", AccountID("OPENINGBALANCE")))
                         Saved(screen, "ACCOUNT", "REFUSEDPARTY", "AMOUNT", "5")
                         screen.Close()
                         ' The day's voucher is what the screen opens with.
                         screen = Open("DEBITBALANCE")
                         Assert.Equal({"DB-900", "READ MODE"}, {screen.TVNo.Text, screen.lstatus.Text})
                         screen.Close()
                     Finally
                         Main.GENERAL_OPTIONS_1("ONEDAY_CASH") = "0"
                     End Try
                     Assert.Equal({"Edit VNo :DB-900"}, Desk.Messages)
                     ' None of the refused numbers may have a header.
                     Assert.Equal(0, SingleInteger("Select Count(*) From Cash_Header Where VNo In ('" & vno & "', '" & journal & "', '" & note & "')"))
                     ' Nor may any line for REFUSEDPARTY, the refused opening balance included.
                     Assert.Equal(0, SingleInteger("Select Count(*) From Cash_Body Where Account = " & AccountID("REFUSEDPARTY") & " Or Contra = " & AccountID("REFUSEDPARTY")))
                 End Sub)
    End Sub

End Class

Imports cynetra

''' <summary>
''' The bill-clearing receipts (MASTER_CASHCLEAR, MASTER_BILLCLEAR, MASTER_AGENCYCLEAR), opened from
''' the main window's Bill clearing menu: a party's open bills (Balancevoucher) are listed, amounts
''' allocated to them, and one Cash_Header with a Cash_Body line a settled bill is saved.
''' </summary>
Public Class ClearingTests

    ''' <summary>A party account; its bills are kept under its ID.</summary>
    Private Shared Function Party(ByVal name As String, Optional ByVal type As Integer = 3, Optional ByVal parent As String = "", Optional ByVal route As Integer = 0) As Integer
        ' Inserts one non-group account whose Name and FullName are both the given name; route
        ' goes to LineSNo, which the agency tests use to order a route's branches (route 1 listed
        ' before route 2). The tests create suppliers with type 4 and banks with type 5.
        Assert.True(Cmd_Execute("Insert Into Master_Account (Name, FullName, AccountType, IsGroup, Parent, LineSNo) Values (@name, @name, @type, 'False', @parent, @route)", "@name", name, "@type", type, "@parent", parent, "@route", route))
        ' The ID is looked up by name, so each test gives its parties names of their own with a
        ' two-letter prefix.
        Return AccountID(name)
    End Function

    ''' <summary>A bill's header as the billing screens save it: SALES (Debit) or PURCHASE (Credit).</summary>
    Private Shared Sub Bill(ByVal table As String, ByVal vno As String, ByVal party As Integer, ByVal amount As Decimal, Optional ByVal paid As Decimal = 0, Optional ByVal day As Date = #1/15/2025#)
        ' The table name is joined to "_Header", so callers pass SALES or PURCHASE. Paid is stored
        ' as CashReceipt and is subtracted from the open balance: a 500 bill with 100 paid is
        ' listed with a balance of 400.
        Assert.True(Cmd_Execute("Insert Into " & table & "_Header (VNo, Account, Date, InvoiceValue, CashReceipt) Values (@vno, @party, @day, @amount, @paid)", "@vno", vno, "@party", party, "@day", day, "@amount", amount, "@paid", paid))
    End Sub

    Private Shared Function Cash() As Integer
        ' The CASH account is the counter account a cash clearing screen starts with
        ' (Accountxt.Tag) and the other side of every cash line.
        Return AccountID("CASH")
    End Function

    ''' <summary>Picks the party and spreads amount over its bills (bulk amount), then saves.</summary>
    Private Shared Sub Settle(ByVal screen As MASTER_CASHCLEAR, ByVal party As String, ByVal amount As String)
        ' Answers are queued before the click that opens their dialog. The account search answers
        ' the TAccount click, and the two inputs answer the bulk amount button: first the amount,
        ' then a comment that is left empty here.
        AnswerSearch(party)
        Desk.Click(screen.TAccount)
        AnswerInput(amount)
        AnswerInput("")
        Desk.Click(screen.BTN_Bulkamount)
        Desk.Click(screen.BTNSave)
    End Sub

    ''' <summary>Types amount into a bill's Netamount cell, as the grid's edit ends it.</summary>
    Private Shared Sub Allocate(ByVal grid As DataGridView, ByVal row As Integer, ByVal amount As String)
        ' Setting Value from code does not end an edit, so CellEndEdit is raised by name. That
        ' runs the screen's per-row check, which clears an amount above the bill's balance and
        ' sets the row's error text.
        grid.Rows(row).Cells("Netamount").Value = amount
        Desk.Raise(grid, "OnCellEndEdit", New DataGridViewCellEventArgs(grid.Columns("Netamount").Index, row))
    End Sub

    ''' <summary>An agency clearing by cash from the menu, with a new party's one bill of 100 allocated.</summary>
    Private Shared Function AgencyVoucher(ByVal name As String, ByVal vno As String) As MASTER_AGENCYCASHCLEAR
        ' Makes a 100 sales bill for a new party and opens the cash agency screen. It picks the
        ' party and allocates the whole 100 to row 0, leaving an unsaved voucher ready for the
        ' caller to save, print or delete.
        Bill("SALES", vno, Party(name), 100)
        Dim screen = Open(Of MASTER_AGENCYCASHCLEAR)(Main.AgencyCashClearMenu)
        AnswerSearch(name)
        Desk.Click(screen.TAccount)
        Allocate(screen.PGrid, 0, "100")
        Return screen
    End Function

    ''' <summary>A button (label) of a clearing screen, by the name all of them give it.</summary>
    Private Shared Sub Press(ByVal screen As Form, ByVal name As String)
        ' The screen is typed as Form so that one helper serves every clearing screen class; the
        ' button is found by its name.
        Desk.Click(Part(screen, name))
    End Sub

    ''' <summary>
    ''' Delete on the saved voucher vno, reopened by search: a wrong password keeps it, an ADMIN one
    ''' (typed in any case) deletes its header and lines once confirmed.
    ''' </summary>
    Private Shared Sub Deletes(ByVal screen As Form, ByVal vno As String)
        ' The wrong password comes first so that the voucher still exists for the second pass.
        ' "admin" in lower case shows that the ADMIN password is accepted in any case.
        For Each password As String In {"GUESS", "admin"}
            ' Each pass reopens the voucher by search before pressing Delete, because Delete acts
            ' on the voucher loaded on the screen.
            AnswerSearch(vno)
            Press(screen, "BTNSearch")
            AnswerPassword(password, True)
            Press(screen, "BTNDELETE")
            If password = "GUESS" Then
                Assert.Contains("Wrong Password! Can't Delete It", Desk.Messages)
                ' After the wrong password the header row is still there.
                Assert.Equal(1, SingleInteger("Select Count(*) From Cash_Header Where VNo='" & vno & "'"))
            End If
        Next
        ' After the ADMIN pass, both the lines (Cash_Body) and the header (Cash_Header) of vno are
        ' gone.
        Assert.Contains("Deleted Successfully", Desk.Messages)
        Assert.Equal(0, SingleInteger("Select Count(*) From Cash_Body Where VNo='" & vno & "'"))
        Assert.Equal(0, SingleInteger("Select Count(*) From Cash_Header Where VNo='" & vno & "'"))
    End Sub

    ''' <summary>
    ''' Print saves the voucher vno on the screen and prints it, its line naming the party whose bill
    ''' it settles; reprint prints it again once search reopened it; the grid layout saved keeps every
    ''' column, the hidden ones as hidden.
    ''' </summary>
    Private Shared Sub Prints(ByVal screen As Form, ByVal vno As String, ByVal grid As String, ByVal party As String)
        ' Printed captures what the action sends to the printer, and Text turns it into the page
        ' checked below.
        Dim page As String = Text(Printed(Sub() Press(screen, "BTNPrint")))
        Assert.Contains("No: " & vno, page)
        ' The first numbered line of the page is the party whose bill is settled, for example "  1
        ' CP SHOP ...".
        Assert.Matches("\n *1 +" & party & " ", page)
        ' No numbered line names CASH, so the counter side of a line is not printed as a line of
        ' its own.
        Assert.DoesNotMatch("\n *[0-9]+ +CASH ", page)
        ' Print also saved the voucher: exactly one header exists under vno.
        Assert.Equal(1, SingleInteger("Select Count(*) From Cash_Header Where VNo='" & vno & "'"))
        AnswerSearch(vno)
        Press(screen, "BTNSearch")
        ' Reprint works on the voucher reloaded by search and prints the same number.
        Assert.Contains("No: " & vno, Text(Printed(Sub() Press(screen, "BTNReprint"))))
        Press(screen, "BTNSaveTemplate")
        Assert.Contains("Template Saved", Desk.Messages)
        ' One GridAdjustment row is saved per grid column, eleven in all, under the grid name the
        ' caller passes (CASHCLEAR or AGENCYCASHCLEAR).
        Assert.Equal(11, SingleInteger("Select Count(*) From GridAdjustment Where GridName='" & grid & "'"))
        ' The Account column, hidden on the open screen, is stored with Visiblity 0. The column
        ' name is spelled as the table spells it.
        Assert.Equal(1, SingleInteger("Select Count(*) From GridAdjustment Where GridName='" & grid & "' And Field='Account' And Visiblity=0"))
    End Sub

    ''' <summary>Saving vno again with a line the database refuses fails, and vno stays as stored.</summary>
    Private Shared Sub Refused_Resave(ByVal screen As Form, ByVal grid As DataGridView, ByVal vno As String, ByVal row As Integer)
        ' The stored lines are read before the save, so the comparison after the failed save shows
        ' that nothing was added, lost or changed.
        Dim stored As String() = Lines(vno)
        ' Refusing is given Cash_Body, the row's Comment1 cell and the save action, so that the
        ' line from that row is refused during the save.
        Refusing("Cash_Body", grid.Rows(row).Cells("Comment1"), Sub() Press(screen, "BTNSave"))
        Assert.Contains(vno & " storing failed, please check the error", Desk.Messages)
        Assert.Equal(stored, Lines(vno))
    End Sub

    ''' <summary>The grid's rows as "VNO:Netamount:BALANCE".</summary>
    Private Shared Function Rows(ByVal grid As DataGridView) As String()
        ' Amounts go through Val, so "300", "300.00" and an empty cell (0) compare as numbers. A
        ' row reads, for example, "CCS-2:0:200": nothing allocated and 200 still open.
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) C_String(r.Cells("VNO").Value) & ":" & Val(C_String(r.Cells("Netamount").Value)) & ":" & Val(C_String(r.Cells("BALANCE").Value))).ToArray
    End Function

    ''' <summary>A voucher's lines as "TowardsVNo:Account:Contra:Amount:Comment3".</summary>
    Private Shared Function Lines(ByVal vno As String) As String()
        ' Lines are ordered by TowardsVNo, so expected arrays do not depend on the order of
        ' saving. Comment3 carries Debit or Credit, and Amount goes through Val like the grid
        ' amounts.
        Return Get_Datatable("Select TowardsVNo, Account, Contra, Amount, Comment3 From Cash_Body Where VNo=@vno Order By TowardsVNo", "@vno", vno).Rows.Cast(Of DataRow).Select(Function(r) String.Join(":", C_String(r(0)), C_String(r(1)), C_String(r(2)), Val(C_String(r(3))), C_String(r(4)))).ToArray
    End Function

    <Fact>
    Public Sub CASHCLEAR_opens_with_a_new_number_and_the_cash_account_and_lists_a_party_s_open_bills()
        ' Sets up a party with a branch, a supplier, and sales and purchase bills, then checks a
        ' new screen, its party listing, F9, F5 and the credit cashier's F7.
        Desk.Run(Sub()
                     LogIn()
                     Dim shop As Integer = Party("CC SHOP")
                     Dim branch As Integer = Party("CC SHOP BRANCH", 3, "CC SHOP")
                     Party("CC SUPPLIER", 4)
                     Bill("SALES", "CCS-1", shop, 500)
                     ' The branch's bill has 100 of 300 paid at the counter, so 200 is open. CCS-3
                     ' is paid in full and must not be listed.
                     Bill("SALES", "CCS-2", branch, 300, 100)
                     Bill("SALES", "CCS-3", shop, 200, 200)
                     Bill("PURCHASE", "CCP-1", shop, 400)
                     ' The next number is taken before the screen opens, so it is the number the
                     ' new screen should show.
                     Dim number As String = InvoiceID("BILLAMOUNT_31", "CASH_HEADER")
                     Dim screen = Open(Of MASTER_CASHCLEAR)(Main.CashClearMenu)
                     Assert.Equal(number, screen.TVNo.Text)
                     Assert.Equal(Cash(), CInt(screen.Accountxt.Tag))
                     Assert.Equal("Search Account", screen.TAccount.Text)
                     Assert.True(screen.PGrid.Columns("Netamount").Visible)
                     Assert.False(screen.PGrid.Columns("Account").Visible)

                     ' The party and its branch, less the bill paid at the counter; the purchase
                     ' bill (Credit) has the party on the Contra side.
                     AnswerSearch("CC SHOP")
                     Desk.Click(screen.TAccount)
                     Assert.Equal(shop, CInt(screen.TAccount.Tag))
                     ' The shop's bills and its branch's bill are listed together; the fully paid
                     ' CCS-3 is absent.
                     Assert.Equal({"CCP-1:0:400", "CCS-1:0:500", "CCS-2:0:200"}, Rows(screen.PGrid))
                     ' On a purchase row the party is on the Contra side and CASH on the Account
                     ' side.
                     Assert.Equal({shop, Cash()}, {CInt(screen.PGrid.Rows(0).Cells("Contra").Tag), CInt(screen.PGrid.Rows(0).Cells("Account").Tag)})
                     ' On a sales row the sides are the other way round: the party is the Account
                     ' and CASH the Contra.
                     Assert.Equal({shop, Cash()}, {CInt(screen.PGrid.Rows(1).Cells("Account").Tag), CInt(screen.PGrid.Rows(1).Cells("Contra").Tag)})
                     ' The balance label sums the open balances: 400 + 500 + 200 = 1100.
                     Assert.Equal("1100", screen.LBalance.Text)

                     ' F9 finds a bill by the start of its description.
                     AnswerInput("cc shop b")
                     Desk.Key(screen, Keys.F9)
                     Assert.Equal(2, screen.PGrid.CurrentCell.RowIndex)

                     ' F5 searches too, among suppliers only for a user set to search suppliers.
                     Dim listed As New List(Of String)
                     ' The option is keyed by "Usercashsearch" plus the user's Tag. It is removed
                     ' again right after F5 so that other steps and tests search as usual.
                     Main.GENERAL_OPTIONS_1("Usercashsearch" & Main.Username.Tag.ToString) = "Supplier"
                     ' The answer is registered before F5 opens the dialog. It types "CC S",
                     ' records every name listed, then escapes without choosing.
                     Desk.Answer(Of SEARCHDIALOG)(Sub(f)
                                                      f.SEARCHTXT.Text = "CC S"
                                                      listed.AddRange(f.SGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) C_String(r.Cells("Name").Value)))
                                                      Desk.Key(f.SEARCHTXT, Keys.Escape)
                                                  End Sub)
                     Desk.Key(screen, Keys.F5)
                     Main.GENERAL_OPTIONS_1.Remove("Usercashsearch" & Main.Username.Tag.ToString)
                     ' CC SHOP and CC SHOP BRANCH also start with "CC S", but only the supplier is
                     ' listed.
                     Assert.Equal({"CC SUPPLIER"}, listed)
                     ' The escaped search leaves the grid as it was.
                     Assert.Equal(3, screen.PGrid.Rows.Count)

                     ' A credit cashier starts (F7, New) on the CREDITCASHIER account's bills.
                     Bill("SALES", "CCC-1", SingleInteger("Select ID From Master_Account Where Name='CREDITCASHIER'"), 90)
                     ' Finally puts the user type back to ADMIN even if F7 fails, since later
                     ' steps and tests rely on it.
                     Main.Usertype.Text = "CREDITCASHIER"
                     Try
                         Desk.Key(screen, Keys.F7)
                     Finally
                         Main.Usertype.Text = "ADMIN"
                     End Try
                     Assert.Equal("CREDITCASHIER", screen.TAccount.Text)
                     ' Contains is used because the CREDITCASHIER account may have other open
                     ' bills.
                     Assert.Contains("CCC-1:0:90", Rows(screen.PGrid))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub CASHCLEAR_barcode_box_adds_each_bill_scanned_at_its_open_balance_once()
        ' Scans bills by number into the box: each one is added at its open balance, a repeat is
        ' refused, and Delete in the box removes the current bill.
        Desk.Run(Sub()
                     LogIn()
                     Dim shop As Integer = Party("CB SHOP")
                     Bill("SALES", "CCB-1", shop, 400, 100)
                     Bill("PURCHASE", "CCB-2", Party("CB SUPPLIER", 4), 250)
                     Bill("SALES", "CCB-3", shop, 80)
                     Dim screen = Open(Of MASTER_CASHCLEAR)(Main.CashClearMenu)
                     Scan(screen.TBatchNo, "CCB-1")
                     Scan(screen.TBatchNo, "CCB-2")
                     Scan(screen.TBatchNo, "CCB-3")
                     ' Each scanned bill is listed above the earlier ones and fully allocated.
                     ' CCB-1 comes in at 400 − 100 = 300, leaving 0.
                     Assert.Equal({"CCB-3:80:0", "CCB-2:250:0", "CCB-1:300:0"}, Rows(screen.PGrid))
                     Assert.Equal("CB SUPPLIER", screen.TAccount.Text)
                     ' The repeat in lower case still matches CCB-1 and is reported by its 1-based
                     ' row, 3, rather than added.
                     Scan(screen.TBatchNo, "ccb-1")
                     Assert.Equal({"Alreay Exist In (3 Row)"}, Desk.Messages)
                     ' Delete in the box takes the current bill out, once confirmed.
                     Desk.Reply(DialogResult.Yes)
                     Desk.Key(screen.TBatchNo, Keys.Delete)
                     Assert.Equal({"CCB-2:250:0", "CCB-1:300:0"}, Rows(screen.PGrid))
                     Dim vno As String = screen.TVNo.Text
                     Desk.Click(screen.BTNSave)
                     ' One voucher holds lines of two parties. The sales line has the shop as
                     ' Account and CASH as Contra (Debit); the purchase line has CASH as Account
                     ' and the supplier as Contra (Credit).
                     Assert.Equal({"CCB-1:" & shop & ":" & Cash() & ":300:Debit", "CCB-2:" & Cash() & ":" & SingleInteger("Select ID From Master_Account Where Name='CB SUPPLIER'") & ":250:Credit"}, Lines(vno))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub CASHCLEAR_saves_a_line_a_settled_bill_and_a_cleared_bill_is_no_longer_open()
        ' Covers saving with nothing allocated, spreading a bulk amount, the header and lines
        ' written, and how the cleared bills are listed afterwards.
        Desk.Run(Sub()
                     LogIn()
                     Dim trader As Integer = Party("CV TRADER")
                     Bill("SALES", "CVS-1", trader, 500)
                     Bill("PURCHASE", "CVP-1", trader, 300)
                     Dim screen = Open(Of MASTER_CASHCLEAR)(Main.CashClearMenu)
                     Dim vno As String = screen.TVNo.Text
                     AnswerSearch("CV TRADER")
                     Desk.Click(screen.TAccount)
                     ' Nothing allocated: nothing is saved.
                     Desk.Click(screen.BTNSave)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Cash_Header Where VNo='" & vno & "'"))
                     ' A bulk amount fills the bills in their order.
                     AnswerInput("600")
                     AnswerInput("ON ACCOUNT")
                     Desk.Click(screen.BTN_Bulkamount)
                     ' The bulk amount fills the rows top down. CVP-1 takes its full 300 and CVS-1
                     ' takes the remaining 300 of its 500, leaving 200.
                     Assert.Equal({"CVP-1:300:0", "CVS-1:300:200"}, Rows(screen.PGrid))
                     Assert.Equal("600", screen.LNetAmount.Text)
                     Desk.Click(screen.BTNSave)
                     Assert.Equal({"Stored successfully"}, Desk.Messages)
                     Dim header As DataRow = Get_Datatable("Select Type, Account, Contra, NetAmount From Cash_Header Where VNo=@vno", "@vno", vno).Rows(0)
                     ' The header has type CASHCLEAR, the party as Account, CASH as Contra, and
                     ' NetAmount equal to the 600 spread.
                     Assert.Equal("CASHCLEAR:" & trader & ":" & Cash() & ":600", header(0) & ":" & header(1) & ":" & header(2) & ":" & Val(header(3).ToString))
                     Assert.Equal({"CVP-1:" & Cash() & ":" & trader & ":300:Credit", "CVS-1:" & trader & ":" & Cash() & ":300:Debit"}, Lines(vno))
                     Assert.Equal(2, SingleInteger("Select Count(*) From Cash_Body Where VNo='" & vno & "' And Comment1='ON ACCOUNT'"))
                     ' After a save the screen moves on to a new number.
                     Assert.NotEqual(vno, screen.TVNo.Text)
                     ' The purchase bill is cleared; 200 of the sales bill is still open.
                     AnswerSearch("CV TRADER")
                     Desk.Click(screen.TAccount)
                     ' The purchase bill is no longer listed. CVS-1 shows 0 allocated and 200
                     ' open, and PAID at 234 holds the 300 cleared before.
                     Assert.Equal({"CVS-1:0:200"}, Rows(screen.PGrid))
                     Assert.Equal(300, Val(screen.PGrid.Rows(0).Cells("PAID").Value))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub CASHCLEAR_reopens_a_saved_voucher_by_search_or_at_load_with_its_date_and_what_others_paid()
        ' Saves two vouchers against one bill, then reopens the first by search, resaves it under
        ' a day-first culture, refuses a resave, and opens the second through Searchvno.
        Desk.Run(Sub()
                     LogIn()
                     Dim shop As Integer = Party("CR SHOP")
                     Bill("SALES", "CRS-1", shop, 1000, 100)
                     Dim screen = Open(Of MASTER_CASHCLEAR)(Main.CashClearMenu)
                     Dim first As String = screen.TVNo.Text
                     AnswerSearch("CR SHOP")
                     Desk.Click(screen.TAccount)
                     ' The date is queued before the click on TDate. The box shows it day first: 5
                     ' March 2025 reads "05/03/2025".
                     PickDate(#3/5/2025#)
                     Desk.Click(screen.TDate)
                     Assert.Equal("05/03/2025", screen.TDate.Text)
                     ' Of the 900 open (1000 less 100 paid at the counter), 400 goes on the first
                     ' voucher.
                     AnswerInput("400")
                     AnswerInput("")
                     Desk.Click(screen.BTN_Bulkamount)
                     Desk.Click(screen.BTNSave)
                     ' The number shown after the save is the one Settle saves the next voucher
                     ' under.
                     Dim other As String = screen.TVNo.Text
                     Settle(screen, "CR SHOP", "200")

                     AnswerSearch(first)
                     Desk.Click(screen.BTNSearch)
                     Assert.Equal(first, screen.TVNo.Text)
                     Assert.Equal("05/03/2025", screen.TDate.Text)
                     Assert.Equal("CR SHOP", screen.TAccount.Text)
                     Assert.Equal("CASHCASH", screen.Accountxt.Text)
                     ' Paid shows what the counter and the other voucher paid, 100 + 200.
                     Assert.Equal({"CRS-1:400:300"}, Rows(screen.PGrid))
                     Assert.Equal(300, Val(screen.PGrid.Rows(0).Cells("PAID").Value))
                     ' Reopened and saved again where dates are written day first, it keeps its
                     ' date and its one line.
                     Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                     Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
                     Try
                         AnswerSearch(first)
                         Desk.Click(screen.BTNSearch)
                         Desk.Click(screen.BTNSave)
                     Finally
                         Threading.Thread.CurrentThread.CurrentCulture = culture
                     End Try
                     ' The date is still 5 March and not 3 May, and the resave left one line
                     ' rather than two (280).
                     Assert.Equal(#3/5/2025#, CDate(Get_Datatable("Select Date From Cash_Header Where VNo=@vno", "@vno", first).Rows(0)(0)))
                     Assert.Equal({"CRS-1:" & shop & ":" & Cash() & ":400:Debit"}, Lines(first))
                     ' Saved again with a line the database refuses, it fails and stays as stored.
                     AnswerSearch(first)
                     Desk.Click(screen.BTNSearch)
                     Refused_Resave(screen, screen.PGrid, first, 0)
                     screen.Close()

                     ' A screen given Searchvno opens with that voucher.
                     Dim again As New MASTER_CASHCLEAR With {.Searchvno = other, .MdiParent = Main}
                     again.SalesType.Text = "CASHCLEAR" : again.SalesType.Tag = "1"
                     again.Show()
                     Assert.Equal(other, again.TVNo.Text)
                     ' The second voucher shows its own 200 and the same balance of 300.
                     Assert.Equal({"CRS-1:200:300"}, Rows(again.PGrid))
                     again.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub CASHCLEAR_Add_Data_adds_a_party_s_bills_to_a_saved_voucher_leaving_out_those_listed()
        ' The first bill's number is in mixed case, "Cad-1". Add Data must add the party's other
        ' bills to a reopened voucher without the one already listed.
        Desk.Run(Sub()
                     LogIn()
                     Dim shop As Integer = Party("CA SHOP")
                     Bill("SALES", "Cad-1", shop, 100)
                     Bill("SALES", "CAD-2", shop, 200)
                     Bill("SALES", "CAD-3", shop, 300)
                     Dim screen = Open(Of MASTER_CASHCLEAR)(Main.CashClearMenu)
                     Dim vno As String = screen.TVNo.Text
                     Settle(screen, "CA SHOP", "50")
                     ' On a voucher not saved yet, Add Data opens no search.
                     screen.BTNData.PerformClick()
                     Assert.DoesNotContain("Unanswered SEARCHDIALOG", Desk.Messages)

                     AnswerSearch(vno)
                     Desk.Click(screen.BTNSearch)
                     ' Reopened, the voucher lists only its own bill: 50 allocated of 100, 50
                     ' open.
                     Assert.Equal({"Cad-1:50:50"}, Rows(screen.PGrid))
                     AnswerSearch("CA SHOP")
                     screen.BTNData.PerformClick()
                     ' Cad-1 is not added twice; CAD-2 and CAD-3 follow it with nothing allocated.
                     Assert.Equal({"Cad-1:50:50", "CAD-2:0:200", "CAD-3:0:300"}, Rows(screen.PGrid))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub CASHCLEAR_deletes_a_saved_voucher_only_with_an_ADMIN_password()
        ' Scans one bill, saves it, deletes the voucher, then checks that the bill scans in as
        ' fully open again.
        Desk.Run(Sub()
                     LogIn()
                     Bill("SALES", "CDL-1", Party("CD SHOP"), 100)
                     Dim screen = Open(Of MASTER_CASHCLEAR)(Main.CashClearMenu)
                     Dim vno As String = screen.TVNo.Text
                     Scan(screen.TBatchNo, "CDL-1")
                     Desk.Click(screen.BTNSave)
                     Deletes(screen, vno)
                     Scan(screen.TBatchNo, "CDL-1")
                     ' With the voucher deleted, CDL-1 is back at its full 100 open.
                     Assert.Equal({"CDL-1:100:0"}, Rows(screen.PGrid))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub CASHCLEAR_prints_a_voucher_as_it_saves_it_reprints_it_and_saves_its_grid_layout()
        ' Scans a sales bill and a purchase bill of one party, then prints, reprints and saves the
        ' layout of the CASHCLEAR grid.
        Desk.Run(Sub()
                     LogIn()
                     Dim shop As Integer = Party("CP SHOP")
                     Bill("SALES", "CPR-1", shop, 75)
                     Bill("PURCHASE", "CPP-1", shop, 25)
                     Dim screen = Open(Of MASTER_CASHCLEAR)(Main.CashClearMenu)
                     Dim vno As String = screen.TVNo.Text
                     Scan(screen.TBatchNo, "CPR-1")
                     Scan(screen.TBatchNo, "CPP-1")
                     Prints(screen, vno, "CASHCLEAR", "CP SHOP")
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub BILLCLEAR_numbers_a_new_voucher_at_save_and_refuses_more_than_a_bill_s_balance()
        ' Covers the balance check on an amount, the save refused while a row is over its balance,
        ' and a save that takes a fresh number when the shown one is already stored.
        Desk.Run(Sub()
                     LogIn()
                     Dim shop As Integer = Party("BC SHOP")
                     Bill("SALES", "BCS-1", shop, 500, 100)
                     Bill("SALES", "BCS-2", shop, 200)
                     Dim screen = Open(Of MASTER_BILLCLEAR)(Main.BillClearMenu)
                     Dim shown As String = screen.TVNo.Text
                     AnswerSearch("BC SHOP")
                     Desk.Click(screen.TAccount)
                     ' Row 1 is BCS-2; 150 of 200 leaves 50 open.
                     Allocate(screen.PGrid, 1, "150")
                     ' 450 and the 100 paid at the counter come to more than the bill.
                     Allocate(screen.PGrid, 0, "450")
                     ' The excess amount is not kept: row 0 shows 0 allocated and its full 400
                     ' open.
                     Assert.Equal({"BCS-1:0:400", "BCS-2:150:50"}, Rows(screen.PGrid))
                     Assert.Equal("Amount Exceeded Balance ", screen.PGrid.Rows(0).ErrorText)
                     Desk.Click(screen.BTNSave)
                     ' Save names the row, 1-based, and writes no line, not even the valid one for
                     ' BCS-2.
                     Assert.Equal({"Check Amount Exceeded Balance  In Row Number 1"}, Desk.Messages)
                     Assert.Equal(0, SingleInteger("Select Count(*) From Cash_Body Where TowardsVNo='BCS-2'"))
                     Allocate(screen.PGrid, 0, "400")
                     ' 400 fits the balance, and the error text is cleared.
                     Assert.Equal("", screen.PGrid.Rows(0).ErrorText)

                     ' Another terminal saved a voucher under the number shown meanwhile.
                     Assert.True(Cmd_Execute("Insert Into Cash_Header (VNo, Type, NetAmount) Values (@vno, 'BILLCLEAR', 1)", "@vno", shown))
                     ' The next free number is read after that insert; it is the number the save
                     ' must use.
                     Dim saved As String = InvoiceID("BILLAMOUNT_31", "CASH_HEADER")
                     Desk.Click(screen.BTNSave)
                     Assert.Equal({"BCS-1:" & shop & ":" & Cash() & ":400:Debit", "BCS-2:" & shop & ":" & Cash() & ":150:Debit"}, Lines(saved))
                     ' The other header is left untouched and has no lines (382).
                     Assert.Equal(1D, SingleDecimal("Select NetAmount From Cash_Header Where VNo='" & shown & "'"))
                     Assert.Empty(Lines(shown))
                     ' Saved again with a line the database refuses, it fails and stays as stored.
                     AnswerSearch(saved)
                     Desk.Click(screen.BTNSearch)
                     Refused_Resave(screen, screen.PGrid, saved, 0)
                     screen.Close()
                     ' Where search is for ADMIN only, a cashier's Ctrl+H opens no search either.
                     Main.Usertype.Text = "CASHIER"
                     Try
                         WithOption("DISABLE_SEARCH_EXCEPT_ADMIN", "1", Sub()
                                                                           Dim locked = Open(Of MASTER_BILLCLEAR)(Main.BillClearMenu)
                                                                           Desk.CtrlKey(locked, Keys.H)
                                                                           ' Ctrl+H opened no search dialog for the cashier.
                                                                           Assert.DoesNotContain("Unanswered SEARCHDIALOG", Desk.Messages)
                                                                           locked.Close()
                                                                       End Sub)
                     Finally
                         Main.Usertype.Text = "ADMIN"
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub AGENCYCLEAR_lists_a_route_s_bills_in_route_order_and_scans_adds_and_reopens_them()
        ' A route party has two branches: ZETA with LineSNo 1 and ALPHA with LineSNo 2.
        Desk.Run(Sub()
                     LogIn()
                     Party("AG ROUTE")
                     Dim zeta As Integer = Party("AG ZETA", 3, "AG ROUTE", 1)
                     Dim alpha As Integer = Party("AG ALPHA", 3, "AG ROUTE", 2)
                     ' ZETA's AGZ-2 is dated before AGZ-1, so listing by date differs from listing
                     ' by number.
                     Bill("SALES", "AGZ-2", zeta, 100, 0, #1/10/2025#)
                     Bill("SALES", "AGZ-1", zeta, 200, 0, #1/20/2025#)
                     Bill("SALES", "AGA-1", alpha, 300)
                     Dim screen = Open(Of MASTER_AGENCYCLEAR)(Main.AgencyClearMenu)
                     AnswerSearch("AG ROUTE")
                     Desk.Click(screen.TAccount)
                     ' Bills come by route order, ZETA first, and within a branch by date, so
                     ' AGZ-2 precedes AGZ-1.
                     Assert.Equal({"AGZ-2:0:100", "AGZ-1:0:200", "AGA-1:0:300"}, Rows(screen.PGrid))

                     ' New clears the listing and starts a new number, onto which bills from both
                     ' branches are scanned.
                     Desk.Click(screen.BTNNew)
                     Dim vno As String = screen.TVNo.Text
                     Scan(screen.TBatchNo, "AGA-1")
                     Scan(screen.TBatchNo, "AGZ-1")
                     Desk.Click(screen.BTNSave)
                     ' Each line has its own branch as Account, though both are on one voucher.
                     Assert.Equal({"AGA-1:" & alpha & ":" & Cash() & ":300:Debit", "AGZ-1:" & zeta & ":" & Cash() & ":200:Debit"}, Lines(vno))
                     AnswerSearch(vno)
                     Desk.Click(screen.BTNSearch)
                     ' Reopened, AGZ-1 is listed before AGA-1 even though AGA-1 was scanned first.
                     Assert.Equal({"AGZ-1:200:0", "AGA-1:300:0"}, Rows(screen.PGrid))
                     ' Saved again with a line the database refuses, it fails and stays as stored.
                     Refused_Resave(screen, screen.PGrid, vno, 0)
                     AnswerSearch("AG ZETA")
                     screen.BTNData.PerformClick()
                     ' Add Data for ZETA appends only AGZ-2, because AGZ-1 is already listed.
                     Assert.Equal({"AGZ-1:200:0", "AGA-1:300:0", "AGZ-2:0:100"}, Rows(screen.PGrid))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub AGENCYCASHCLEAR_opens_as_CASH_lists_a_route_s_bills_and_saves_the_amounts_allowed()
        ' SOUTH has LineSNo 1 and NORTH 2, so SOUTH's bills come first. NORTH's bill has 500 − 100
        ' = 400 open.
        Desk.Run(Sub()
                     LogIn()
                     Dim route As Integer = Party("AC ROUTE")
                     Dim north As Integer = Party("AC NORTH", 3, "AC ROUTE", 2)
                     Dim south As Integer = Party("AC SOUTH", 3, "AC ROUTE", 1)
                     Bill("SALES", "ACN-1", north, 500, 100)
                     Bill("SALES", "ACS-1", south, 300)
                     Bill("PURCHASE", "ACP-1", south, 200)
                     Dim number As String = InvoiceID("BILLAMOUNT_31", "CASH_HEADER")
                     Dim screen = Open(Of MASTER_AGENCYCASHCLEAR)(Main.AgencyCashClearMenu)
                     ' The screen title, the sales type and the fresh number are checked together.
                     Assert.Equal({"CASH", "AGENCYCASHCLEAR", number}, {screen.Text, screen.SalesType.Text, screen.TVNo.Text})
                     Assert.Equal(Cash(), CInt(screen.Accountxt.Tag))
                     ' Only a bank clearing may change its counter account.
                     Desk.Click(screen.Accountxt)
                     Assert.Empty(Desk.Messages)

                     ' F5 picks the party; its branches' bills come in route order.
                     AnswerSearch("AC ROUTE")
                     Desk.Key(screen, Keys.F5)
                     ' SOUTH's purchase and sales bills come first, then NORTH's 400.
                     Assert.Equal({"ACP-1:0:200", "ACS-1:0:300", "ACN-1:0:400"}, Rows(screen.PGrid))
                     Assert.Equal({south, Cash()}, {CInt(screen.PGrid.Rows(0).Cells("Contra").Tag), CInt(screen.PGrid.Rows(0).Cells("Account").Tag)})
                     AnswerInput("250")
                     AnswerInput("ROUND")
                     Desk.Click(screen.BTN_Bulkamount)
                     ' 250 spread top down: ACP-1 takes 200 in full, ACS-1 takes 50 with 250 left,
                     ' and ACN-1 gets nothing.
                     Assert.Equal({"ACP-1:200:0", "ACS-1:50:250", "ACN-1:0:400"}, Rows(screen.PGrid))
                     AnswerInput("ac north")
                     Desk.Key(screen, Keys.F9)
                     ' F9 finds the NORTH bill at row 2 from lower-case text.
                     Assert.Equal(2, screen.PGrid.CurrentCell.RowIndex)

                     ' 450 and the 100 paid at the counter come to more than the bill.
                     Allocate(screen.PGrid, 1, "300")
                     Allocate(screen.PGrid, 2, "450")
                     Assert.Equal("Amount Exceeded Balance ", screen.PGrid.Rows(2).ErrorText)
                     Dim vno As String = screen.TVNo.Text
                     Desk.Click(screen.BTNSave)
                     ' The row is reported 1-based as 3, and no line is written (474).
                     Assert.Equal({"Check Amount Exceeded Balance  In Row Number 3"}, Desk.Messages)
                     Assert.Empty(Lines(vno))
                     Allocate(screen.PGrid, 2, "400")
                     Desk.Click(screen.BTNSave)
                     Assert.Equal({"ACN-1:" & north & ":" & Cash() & ":400:Debit", "ACP-1:" & Cash() & ":" & south & ":200:Credit", "ACS-1:" & south & ":" & Cash() & ":300:Debit"}, Lines(vno))
                     ' The header's Account is the route party, and NetAmount is 400 + 200 + 300 =
                     ' 900, the purchase line counting like the others.
                     Assert.Equal(route & ":900", SingleString("Select Account From Cash_Header Where VNo='" & vno & "'") & ":" & Val(SingleString("Select NetAmount From Cash_Header Where VNo='" & vno & "'")))
                     ' As on the other screens, a successful save moves the screen on to a new
                     ' number.
                     Assert.NotEqual(vno, screen.TVNo.Text)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub AGENCYCASHCLEAR_as_BANK_clears_the_bills_against_the_bank_picked()
        ' The bank screen shares the class of the cash screen; it is opened from the bank menu
        ' with a bank account of type 5.
        Desk.Run(Sub()
                     LogIn()
                     Dim bank As Integer = Party("AC BANK", 5)
                     Dim payer As Integer = Party("AC PAYER")
                     Bill("SALES", "ACB-1", payer, 120)
                     Dim screen = Open(Of MASTER_AGENCYCASHCLEAR)(Main.AgencyBankClearMenu)
                     Assert.Equal({"BANK", "AGENCYBANKCLEAR"}, {screen.Text, screen.SalesType.Text})
                     ' It opens on the type-5 account with the lowest ID, which need not be the
                     ' new bank.
                     Assert.Equal(SingleInteger("Select Min(ID) From Master_Account Where AccountType=5"), CInt(screen.Accountxt.Tag))
                     ' The answer picks the AC BANK row in the account list and presses OK.
                     Desk.Answer(Of frmSEARCH)(Sub(f)
                                                   f.SGrid.CurrentCell = f.SGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Name").Value = "AC BANK").Cells(1)
                                                   f.BTNOK.PerformClick()
                                               End Sub)
                     ' Unlike the cash screen, clicking the counter account here opens the account
                     ' list.
                     Desk.Click(screen.Accountxt)
                     Assert.Equal(bank, CInt(screen.Accountxt.Tag))
                     ' StartsWith allows the box to show more after the bank's name.
                     Assert.StartsWith("AC BANK", screen.Accountxt.Text)
                     AnswerSearch("AC PAYER")
                     Desk.Click(screen.TAccount)
                     Allocate(screen.PGrid, 0, "120")
                     Dim vno As String = screen.TVNo.Text
                     Desk.Click(screen.BTNSave)
                     ' The line's Contra is the picked bank, and so is the Contra of the
                     ' AGENCYBANKCLEAR header (507).
                     Assert.Equal({"ACB-1:" & payer & ":" & bank & ":120:Debit"}, Lines(vno))
                     Assert.Equal(bank, SingleInteger("Select Contra From Cash_Header Where VNo='" & vno & "' And Type='AGENCYBANKCLEAR'"))
                     ' The next voucher keeps the bank.
                     Assert.Equal(bank, CInt(screen.Accountxt.Tag))
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub AGENCYCASHCLEAR_reopens_a_saved_voucher_adds_another_party_s_bills_and_redates_it()
        ' The second party's second bill has a lower-case number, "adt-2", and takes part in Add
        ' Data.
        Desk.Run(Sub()
                     LogIn()
                     Dim one As Integer = Party("AD ONE")
                     Dim two As Integer = Party("AD TWO")
                     Bill("SALES", "ADO-1", one, 100)
                     Bill("SALES", "ADT-1", two, 50)
                     Bill("SALES", "adt-2", two, 70)
                     Dim screen = Open(Of MASTER_AGENCYCASHCLEAR)(Main.AgencyCashClearMenu)
                     Dim vno As String = screen.TVNo.Text
                     AnswerSearch("AD ONE")
                     Desk.Click(screen.TAccount)
                     ' 60 of the 100 leaves 40 open.
                     Allocate(screen.PGrid, 0, "60")
                     Desk.Click(screen.BTNSave)

                     AnswerSearch(vno)
                     Desk.Click(screen.BTNSearch)
                     Assert.Equal({vno, "AD ONE", "CASHCASH"}, {screen.TVNo.Text, screen.TAccount.Text, screen.Accountxt.Text})
                     Assert.Equal({"ADO-1:60:40"}, Rows(screen.PGrid))
                     ' PAID is 0 because no one else paid ADO-1.
                     Assert.Equal(0, Val(screen.PGrid.Rows(0).Cells("PAID").Value))
                     ' Add Data twice: the second time every bill is listed already.
                     For n As Integer = 1 To 2
                         AnswerSearch("AD TWO")
                         screen.BTNData.PerformClick()
                     Next
                     Assert.Equal({"ADO-1:60:40", "ADT-1:0:50", "adt-2:0:70"}, Rows(screen.PGrid))
                     ' ADT-1 is fully allocated, while adt-2 keeps 0 and gets no line (546).
                     Allocate(screen.PGrid, 1, "50")
                     PickDate(#3/6/2025#)
                     Desk.Click(screen.TDate)
                     Assert.Equal("06/03/2025", screen.TDate.Text)
                     Desk.Click(screen.BTNSave)
                     Assert.Equal({"ADO-1:" & one & ":" & Cash() & ":60:Debit", "ADT-1:" & two & ":" & Cash() & ":50:Debit"}, Lines(vno))
                     ' The resave stored the new date, 6 March.
                     Assert.Equal(#3/6/2025#, CDate(Get_Datatable("Select Date From Cash_Header Where VNo=@vno", "@vno", vno).Rows(0)(0)))
                     ' Saved again with a line the database refuses, it fails and stays as stored.
                     AnswerSearch(vno)
                     Desk.Click(screen.BTNSearch)
                     ' Row 1 is ADT-1, the line made refused this time.
                     Refused_Resave(screen, screen.PGrid, vno, 1)
                     screen.Close()

                     ' A screen given Searchvno opens with that voucher.
                     Dim again As New MASTER_AGENCYCASHCLEAR With {.Searchvno = vno, .MdiParent = Main}
                     again.SalesType.Text = "AGENCYCASHCLEAR" : again.SalesType.Tag = "1"
                     again.Show()
                     ' The reloaded voucher shows both saved lines and the date from the last
                     ' save.
                     Assert.Equal({"ADO-1:60:40", "ADT-1:50:0"}, Rows(again.PGrid))
                     Assert.Equal("06/03/2025", again.TDate.Text)
                     again.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub AGENCYCASHCLEAR_deletes_a_saved_voucher_only_with_an_ADMIN_password()
        ' Builds the agency voucher, saves it, and deletes it through the shared password flow.
        Desk.Run(Sub()
                     LogIn()
                     Dim screen = AgencyVoucher("AL SHOP", "ADL-1")
                     Dim vno As String = screen.TVNo.Text
                     Desk.Click(screen.BTNSave)
                     Deletes(screen, vno)
                     ' After the delete the screen is back to a blank voucher with no party
                     ' picked.
                     Assert.Equal("Search Account", screen.TAccount.Text)
                     screen.Close()
                 End Sub)
    End Sub

    <Fact>
    Public Sub AGENCYCASHCLEAR_prints_a_voucher_as_it_saves_it_reprints_it_and_saves_its_grid_layout()
        ' The voucher is not saved before Prints; pressing Print saves it under the number on the
        ' screen.
        Desk.Run(Sub()
                     LogIn()
                     Dim screen = AgencyVoucher("AP SHOP", "APR-1")
                     Prints(screen, screen.TVNo.Text, "AGENCYCASHCLEAR", "AP SHOP")
                     screen.Close()
                 End Sub)
    End Sub

End Class

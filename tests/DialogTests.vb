Imports cynetra

''' <summary>The shared dialogs and editors, opened and answered as the screens use them.</summary>
Public Class DialogTests

    ''' <summary>
    ''' Each test here runs its body through Desk.Run, so its dialogs open on Desk's STA thread.
    ''' Each test queues its Desk.Answer before calling ShowDialog. ShowDialog blocks until the form
    ''' closes, and only Desk's timer, ticking inside the modal loop, hands the open form to the
    ''' queued responder. An answer queued after ShowDialog comes too late for that dialog, which
    ''' Desk cancels after about ten seconds.
    ''' </summary>
    <Fact>
    Public Sub SEARCHDIALOG_picks_an_account_of_the_types_the_screen_allows()
        Desk.Run(Sub()
                     LogIn()
                     ' Two accounts share the ZED prefix but differ in type (3 and 4). The type-3
                     ' condition given to the dialog below should leave only one of them, so the
                     ' row count seen by the responder is expected to be 1, not 2.
                     Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup) Values ('ZED CUSTOMER', 3, 'False'), ('ZED SUPPLIER', 4, 'False')")
                     ' Starts at -1 so the assertion also fails if the responder never ran.
                     Dim listed As Integer = -1
                     Desk.Answer(Of SEARCHDIALOG)(Sub(f)
                                                      f.SEARCHTXT.Text = "zed"
                                                      ' Counted after the text is set and before Enter, so
                                                      ' it measures the list that the typed filter leaves.
                                                      listed = f.SGrid.Rows.Count
                                                      ' Desk.Key calls OnKeyDown directly, so Enter
                                                      ' reaches the text box's KeyDown handlers without
                                                      ' passing through any accept button or shortcut
                                                      ' handling.
                                                      Desk.Key(f.SEARCHTXT, Keys.Enter)
                                                  End Sub)
                     Using dialog As New SEARCHDIALOG
                         dialog.Tag = "ACCOUNT"
                         ' The condition starts with AND; the test relies on the dialog adding it
                         ' to its account query, which narrows the list to type 3.
                         dialog.AccessibleDescription = " AND accounttype IN (3)"
                         Assert.Equal(DialogResult.OK, dialog.ShowDialog())
                         Assert.Equal(1, listed)
                         Assert.Equal("ZED CUSTOMER", dialog.SEARCHTXT.Text)
                         ' The picked account's ID comes back in the search box's Tag, and its
                         ' name in the Text.
                         Assert.Equal(SingleInteger("Select ID From Master_Account Where Name = 'ZED CUSTOMER'"), CInt(dialog.SEARCHTXT.Tag))
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub SEARCHDIALOG_gives_a_new_name_with_ID_0_and_no_pick_for_an_empty_or_cancelled_search()
        Desk.Run(Sub()
                     LogIn()
                     AnswerSearch("NOBODY BY THIS NAME")
                     Using dialog As New SEARCHDIALOG With {.Tag = "ACCOUNT"}
                         ' With no account by that name, the test expects OK with the typed text
                         ' kept and Tag 0: a new name rather than a pick.
                         Assert.Equal(DialogResult.OK, dialog.ShowDialog())
                         Assert.Equal("NOBODY BY THIS NAME", dialog.SEARCHTXT.Text)
                         Assert.Equal(0, CInt(dialog.SEARCHTXT.Tag))
                     End Using
                     ' Enter with nothing typed, on a voucher list that the condition below leaves
                     ' empty, is expected to give Cancel because there is nothing to pick.
                     Desk.Answer(Of SEARCHDIALOG)(Sub(f) Desk.Key(f.SEARCHTXT, Keys.Enter))
                     Using dialog As New SEARCHDIALOG With {.Tag = "INVOICE", .Table_Name = "SALESRETURN_HEADER", .AccessibleDescription = " AND VNo = 'NO SUCH VOUCHER'"}
                         Assert.Equal(DialogResult.Cancel, dialog.ShowDialog())
                     End Using
                     ' Escape is expected to cancel even on a filled account list.
                     Desk.Answer(Of SEARCHDIALOG)(Sub(f) Desk.Key(f.SEARCHTXT, Keys.Escape))
                     Using dialog As New SEARCHDIALOG With {.Tag = "ACCOUNT"}
                         Assert.Equal(DialogResult.Cancel, dialog.ShowDialog())
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub SEARCHDIALOG_lists_the_vouchers_of_its_table_on_the_date_asked()
        Desk.Run(Sub()
                     LogIn()
                     ' The two vouchers lie on different dates, and the date condition below
                     ' matches only DT-1's, so the grid is expected to list DT-1 alone.
                     Cmd_Execute("Insert Into Purchase_Header (VNo, Date, InvoiceValue) Values ('DT-1', '03/05/2024', 10), ('DT-2', '03/06/2024', 20)")
                     Dim listed As New List(Of String)
                     Desk.Answer(Of SEARCHDIALOG)(Sub(f)
                                                      For Each row As DataGridViewRow In f.SGrid.Rows
                                                          ' Reads the VNo column by name, so the grid must
                                                          ' carry a column with that name.
                                                          listed.Add(row.Cells("VNo").Value.ToString)
                                                      Next
                                                      ' Enter with no text typed is expected to pick the
                                                      ' only listed voucher, whose number then fills the
                                                      ' search box.
                                                      Desk.Key(f.SEARCHTXT, Keys.Enter)
                                                  End Sub)
                     Using dialog As New SEARCHDIALOG With {.Tag = "INVOICE", .Table_Name = "PURCHASE_HEADER", .AccessibleDescription = " AND DATE='03/05/2024'"}
                         Assert.Equal(DialogResult.OK, dialog.ShowDialog())
                         Assert.Equal({"DT-1"}, listed)
                         Assert.Equal("DT-1", dialog.SEARCHTXT.Text)
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub PASSWORDFORM_does_not_keep_the_last_password()
        ' Both dialogs use the project's default PASSWORDFORM instance, which is one form per
        ' thread on Desk's thread. Whatever the first dialog leaves in TextBox1 would still be
        ' there when it opens again, unless the form clears it.
        Desk.Run(Sub()
                     Dim seen As String = Nothing
                     AnswerPassword("ADMIN")
                     Assert.Equal(DialogResult.OK, Global.cynetra.My.MyProject.Forms.PASSWORDFORM.ShowDialog())
                     ' The typed password is still readable after the dialog closes, so the
                     ' clearing is expected when the form next opens, not when it closes.
                     Assert.Equal("ADMIN", Global.cynetra.My.MyProject.Forms.PASSWORDFORM.TextBox1.Text)
                     Desk.Answer(Of PASSWORDFORM)(Sub(f)
                                                      ' Read when the responder gets the form, that is,
                                                      ' after it has opened and done its opening work.
                                                      seen = f.TextBox1.Text
                                                      f.BTNCancel.PerformClick()
                                                  End Sub)
                     Assert.Equal(DialogResult.Cancel, Global.cynetra.My.MyProject.Forms.PASSWORDFORM.ShowDialog())
                     Assert.Equal("", seen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub DATESEARCH_shows_the_days_of_the_month_and_gives_the_day_clicked()
        Desk.Run(Sub()
                     ' Dark pixels inside day cells, counted to show that the day numbers are
                     ' drawn.
                     Dim drawn As Integer = 0
                     ' The fifth of the current month. On the 20th, AddDays(5 - 20) moves back 15
                     ' days; on the 3rd it moves forward 2. The test expects the calendar to show
                     ' this month.
                     Dim day As Date = Today.AddDays(5 - Today.Day)
                     Desk.Answer(Of DATESEARCH)(Sub(f)
                                                    Dim calendar As MonthCalendar = f.MCalender
                                                    Dim cell As Drawing.Point = Drawing.Point.Empty
                                                    ' The calendar is drawn into a bitmap and every
                                                    ' pixel is hit-tested. Only pixels in date cells
                                                    ' count: those with brightness under 0.3 add to
                                                    ' drawn, and the last pixel found in the target
                                                    ' day's cell becomes the click point.
                                                    Using picture As New Drawing.Bitmap(calendar.Width, calendar.Height)
                                                        calendar.DrawToBitmap(picture, New Drawing.Rectangle(Drawing.Point.Empty, calendar.Size))
                                                        For x As Integer = 0 To calendar.Width - 1
                                                            For y As Integer = 0 To calendar.Height - 1
                                                                Dim hit As MonthCalendar.HitTestInfo = calendar.HitTest(x, y)
                                                                If hit.HitArea <> MonthCalendar.HitArea.Date Then Continue For
                                                                If picture.GetPixel(x, y).GetBrightness < 0.3 Then drawn += 1
                                                                ' If no pixel lies in that day's cell, cell stays at
                                                                ' the origin and the click lands there.
                                                                If hit.Time.Date = day Then cell = New Drawing.Point(x, y)
                                                            Next
                                                        Next
                                                    End Using
                                                    ' Desk.Raise finds the protected OnMouseDown and
                                                    ' OnMouseUp by name and argument type. A press and
                                                    ' release at one point act as a click, which the
                                                    ' test expects to select the day and close the
                                                    ' dialog with OK.
                                                    Desk.Raise(calendar, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, cell.X, cell.Y, 0))
                                                    Desk.Raise(calendar, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, cell.X, cell.Y, 0))
                                                End Sub)
                     Using dialog As New DATESEARCH
                         Assert.Equal(DialogResult.OK, dialog.ShowDialog())
                         Assert.Equal(day, dialog.MCalender.SelectionStart.Date)
                     End Using
                     ' The day numbers are drawn in their cells.
                     Assert.True(drawn > 200, drawn & " dark pixels in the day cells")
                 End Sub)
    End Sub

    <Fact>
    Public Sub Logon_Search_picks_a_user_or_a_company_by_name()
        Desk.Run(Sub()
                     Desk.Answer(Of Logon_Search)(Sub(f)
                                                      ' Lower-case partial text; the test expects OK to
                                                      ' complete it to the full user name, ADMIN.
                                                      f.SEARCHTXT.Text = "adm"
                                                      f.BTNOK.PerformClick()
                                                  End Sub)
                     Using dialog As New Logon_Search With {.Tag = "Username"}
                         Assert.Equal(DialogResult.OK, dialog.ShowDialog())
                         Assert.Equal("ADMIN", dialog.SEARCHTXT.Text)
                     End Using
                     ' OK with nothing typed is expected to give the company name.
                     Desk.Answer(Of Logon_Search)(Sub(f) f.BTNOK.PerformClick())
                     Using dialog As New Logon_Search With {.Tag = "Companyname"}
                         Assert.Equal(DialogResult.OK, dialog.ShowDialog())
                         Assert.Equal("CYNETRA", dialog.SEARCHTXT.Text)
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub frmSEARCH_gives_the_ID_of_the_row_picked()
        Desk.Run(Sub()
                     Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup) Values ('ZED BANK', 5, 'False')")
                     Desk.Answer(Of frmSEARCH)(Sub(f)
                                                   ' The query selects ID and then Name, so Cells(1) is
                                                   ' the Name cell of the ZED BANK row. Making it
                                                   ' current is what selects that row for OK.
                                                   f.SGrid.CurrentCell = f.SGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Name").Value = "ZED BANK").Cells(1)
                                                   f.BTNOK.PerformClick()
                                               End Sub)
                     ' The dialog lists whatever Query returns; type 5 keeps the new bank account
                     ' among the rows.
                     Using dialog As New frmSEARCH With {.Query = "Select ID,Name From Master_Account Where AccountType In(5)"}
                         Assert.Equal(DialogResult.OK, dialog.ShowDialog())
                         ' QuotaID is expected to hold the ID of the current row.
                         Assert.Equal(SingleInteger("Select ID From Master_Account Where Name = 'ZED BANK'"), CInt(dialog.QuotaID))
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub POINTSCUSTOMER_takes_a_customer_and_refuses_another_name()
        Desk.Run(Sub()
                     Cmd_Execute("Insert Into Master_Account (Name, AccountType, IsGroup) Values ('ZED LOYAL', 3, 'False')")
                     Dim refused As Boolean
                     Desk.Answer(Of POINTSCUSTOMER)(Sub(f)
                                                        ' CASH is tried first and the test expects it to be
                                                        ' refused, with the dialog staying open; the
                                                        ' lower-case name is then expected to be accepted.
                                                        f.TPOINTSID.Text = "CASH"
                                                        f.BTNOK.PerformClick()
                                                        ' Visible is read straight after the first click,
                                                        ' before the second one.
                                                        refused = f.Visible
                                                        f.TPOINTSID.Text = "zed loyal"
                                                        f.BTNOK.PerformClick()
                                                    End Sub)
                     Using dialog As New POINTSCUSTOMER
                         Assert.Equal(DialogResult.OK, dialog.ShowDialog())
                         Assert.True(refused)
                         ' Both IDs are looked up by name, so the text left in the box must name
                         ' the ZED LOYAL account as the lookup matches it.
                         Assert.Equal(SingleInteger("Select ID From Master_Account Where Name = 'ZED LOYAL'"), SingleInteger("Select Id from Master_Account Where Name='" & dialog.TPOINTSID.Text & "'"))
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub TEMP_SETTINGS_writes_the_file_the_screens_read()
        Desk.Run(Sub()
                     ' The settings file sits in the program's StartupPath folder. It is
                     ' overwritten here so that the form starts from known values.
                     Dim file As String = IO.Path.Combine(Application.StartupPath, "TEMP_SETTINGS.TXT")
                     ' Each setting is a NAME,value pair ended by a semicolon, with 1 for checked
                     ' and 0 for unchecked.
                     IO.File.WriteAllText(file, "BENEFIT_SEARCH,0;DIRECT_GRID_FOCUS,1;")
                     Dim shown As Boolean
                     Desk.Answer(Of TEMP_SETTINGS)(Sub(f)
                                                       ' True only if the file's 1 and 0 came through as
                                                       ' checked and unchecked.
                                                       shown = f.CHKDirectGridFocus.Checked And Not f.CHKBenefitSearch.Checked
                                                       f.CHKBenefitSearch.Checked = True
                                                       f.CHKDirectGridFocus.Checked = False
                                                       f.BTNOK.PerformClick()
                                                   End Sub)
                     Assert.Equal(DialogResult.OK, Global.cynetra.My.MyProject.Forms.TEMP_SETTINGS.ShowDialog())
                     Assert.True(shown)
                     ' Both flags are flipped, so the file is expected back in the same order with
                     ' the values swapped.
                     Assert.Equal("BENEFIT_SEARCH,1;DIRECT_GRID_FOCUS,0;", IO.File.ReadAllText(file))
                 End Sub)
    End Sub

    <Fact>
    Public Sub EDIT_ACCOUNT_makes_the_account_and_fills_the_target()
        Desk.Run(Sub()
                     ' A Label as the target: EDIT_ACCOUNT is expected to put the saved name in
                     ' its Text and the new ID in its Tag.
                     Dim target As New Label
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                       ' PFields holds the editor's inputs, found by
                                                       ' control name; an unknown name gives Nothing and
                                                       ' fails on .Text.
                                                       f.PFields.Controls("TCity").Text = "KOCHI"
                                                       f.BTNSave.PerformClick()
                                                   End Sub)
                     ' The editor opens modally inside this call, so the answer above must already
                     ' be queued.
                     EDIT_ACCOUNT(target, 0, "SUPPLIER", 4, "ZED NEW SUPPLIER")
                     Dim row As DataRow = Get_Datatable("Select ID, AccountType, City, Root From Master_Account Where Name = 'ZED NEW SUPPLIER'").Rows(0)
                     Assert.Equal("ZED NEW SUPPLIER", target.Text)
                     Assert.Equal(CInt(row("ID")), CInt(target.Tag))
                     Assert.Equal(4, CInt(row("AccountType")))
                     Assert.Equal("KOCHI", row("City").ToString)
                     ' Root is expected in lower case, though it was passed in upper case.
                     Assert.Equal("supplier", row("Root").ToString)
                 End Sub)
    End Sub

    <Fact>
    Public Sub EDIT_PRODUCT_makes_a_product_sold_in_its_base_unit_and_Goto_Info_edits_it()
        Desk.Run(Sub()
                     LogIn()
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                       ' Only the sales rate is filled in; the name comes
                                                       ' from the call below.
                                                       f.PFields.Controls("TSalesRate").Text = "12.5"
                                                       f.BTNSave.PerformClick()
                                                   End Sub)
                     ' Returns the saved product name; on cancel it returns an empty string, as
                     ' checked at the end.
                     Assert.Equal("ZED SOAP", EDIT_PRODUCT(0, "ZED SOAP"))
                     Dim id As Integer = SingleInteger("Select ID From Master_Product Where Name = 'ZED SOAP'")
                     ' The rate is expected on the product's default unit, in its BASE price-list
                     ' row with quantity 1.
                     Assert.Equal(12.5D, SingleDecimal("Select SalesRate From Master_Pricelist Where Type = 'BASE' And Qty = 1 And ID = (Select DefaultUnit From Master_Product Where ID = " & id & ")"))
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                                       f.PFields.Controls("TSalesRate").Text = "14"
                                                       f.BTNSave.PerformClick()
                                                   End Sub)
                     ' Goto_Info reopens the editor on the existing product, which is answered
                     ' with a new rate of 14.
                     Goto_Info("EditProduct", "ZED SOAP", 0)
                     Assert.Equal(14D, SingleDecimal("Select SalesRate From Master_Product Where ID = " & id))
                     ' Editing must update both the product row and its default unit's price-list
                     ' row, so that the two stay equal.
                     Assert.Equal(14D, SingleDecimal("Select SalesRate From Master_Pricelist Where ID = (Select DefaultUnit From Master_Product Where ID = " & id & ")"))
                     Desk.Answer(Of MASTER_EDITOR)(Sub(f) f.BTNCancel.PerformClick())
                     Assert.Equal("", EDIT_PRODUCT(0, "ZED CANCELLED"))
                     ' A cancelled editor leaves no product behind.
                     Assert.Equal(0, SingleInteger("Select Count(*) From Master_Product Where Name = 'ZED CANCELLED'"))
                 End Sub)
    End Sub

End Class

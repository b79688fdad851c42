Imports System.IO
Imports System.Text.RegularExpressions
Imports cynetra

''' <summary>
''' Printing, on the stand-in printer (CUPS's PDF printer): what a job drew is read back from the
''' PDF file it became, with ghostscript.
''' </summary>
Public Class PrintTests

    ''' <summary>
    ''' Regex.Escape makes the word match literally, so words with regex metacharacters such as "."
    ''' or "(" are counted as written, and the result is the number of non-overlapping occurrences
    ''' in the extracted text.
    ''' </summary>
    Private Shared Function Count(ByVal text As String, ByVal word As String) As Integer
        Return Regex.Matches(text, Regex.Escape(word)).Count
    End Function

    <Fact>
    Public Sub A_saved_sales_bill_prints_its_number_lines_and_total_and_a_reprint_says_duplicate()
        Desk.Run(Sub()
                     LogIn()
                     Assert.True(Cmd_Execute("INSERT INTO Master_Product (Name) VALUES ('TEAPOT')"))
                     Assert.True(Cmd_Execute("INSERT INTO Master_Product (Name) VALUES ('KETTLE')"))
                     Dim teapot As Integer = SingleInteger("SELECT ID FROM Master_Product WHERE Name = 'TEAPOT'")
                     Dim kettle As Integer = SingleInteger("SELECT ID FROM Master_Product WHERE Name = 'KETTLE'")
                     ' The CASH account is looked up by name and used as the bill's party, so the
                     ' printed "To:" line should name it.
                     Dim cash As Integer = SingleInteger("SELECT ID FROM Master_Account WHERE Name = 'CASH'")
                     ' The rows as the sales screens save them (MASTER_SALES_SUPERMART.Save.vb).
                     Assert.True(Cmd_Execute("INSERT INTO SALES_Header(VNo, Account,Contra,Date,BillTime,Quantity,NetAmount,InvoiceValue,Gross,Company,Billingtime) VALUES ('PT-7' ," & cash & " ,1 ,'12/24/2024' ,'10:00 AM' ,'5','131.5','132','131.5','1','12/24/2024 10:00:00 AM')"))
                     ' Teapot line: 2 at 45.25 gives 90.5, stored as the line's NetAmount and
                     ' printed as 90.50.
                     Assert.True(Cmd_Execute("INSERT INTO SALES_Body (VNo,Product,SalesRate,Quantity,NetAmount) VALUES ('PT-7','" & teapot & "','45.25','2','90.5')"))
                     ' Kettle line: 3 at 13.667 is 41.001, stored as 41; the printout rounds the
                     ' rate to 13.67 and shows the amount as 41.00, so rates and amounts print
                     ' with two decimals.
                     Assert.True(Cmd_Execute("INSERT INTO SALES_Body (VNo,Product,SalesRate,Quantity,NetAmount) VALUES ('PT-7','" & kettle & "','13.667','3','41')"))

                     ' The third argument False asks for a first print; Printed returns the PDF
                     ' path and Text reads its drawn text back.
                     Dim bill As String = Text(Printed(Sub() Set_PrintInfo("SALES", "PT-7", False)))
                     ' Quantities print with three decimals (2.000) and the date prints day first,
                     ' unlike the month-first value stored in the header.
                     For Each part As String In {"CYNETRA", "No: PT-7", "24/12/2024", "To: CASH", "TEAPOT", "2.000", "45.25", "90.50", "KETTLE", "3.000", "13.67", "41.00"}
                         Assert.Contains(part, bill)
                     Next
                     ' The total is what the bill is for (InvoiceValue), not the sum of its lines.
                     Assert.Matches("TOTAL +132\.00", bill)
                     ' A first print carries no duplicate mark, while the same voucher printed
                     ' with True gets "(DUPLICATE)" after its title.
                     Assert.DoesNotContain("DUPLICATE", bill)
                     Assert.Contains("SALES (DUPLICATE)", Text(Printed(Sub() Set_PrintInfo("SALES", "PT-7", True))))
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_layout_saved_in_the_layout_window_is_what_the_next_print_of_its_voucher_type_uses()
        Desk.Run(Sub()
                     LogIn()
                     ' The layout window opens as an MDI child, and Last takes the newest of that
                     ' type in case an earlier one is still open.
                     Main.PrintLayoutMenu.PerformClick()
                     Dim window As CUI_Voucher = Main.MdiChildren.OfType(Of CUI_Voucher).Last
                     Dim layout As CUI_Page_Property = DirectCast(window.PropertyGrid1.SelectedObject, CUI_Page_Property)
                     layout.P01_BillFor = "CASHRECEIPT"
                     layout.P03_BillName = "RECEIPT VOUCHER"
                     ' One body row per page, which the two-line receipt below turns into two
                     ' pages.
                     layout.P15_Rows = "1"
                     layout.P13_Setdefault = False
                     layout.P18_Printername = "PDF"
                     layout.P17_PaperName = "A5"
                     ' The grid offers the running system's printers, their papers, tables and columns.
                     Assert.Contains("PDF", New ClsPrinterName().GetStandardValues(Nothing).Cast(Of String))
                     Assert.Contains("A5", New ClsPaperName().GetStandardValues(Nothing).Cast(Of String))
                     ' Names are lowercased before comparing so the check does not depend on how
                     ' the database cases its table and column names.
                     Assert.Contains("cash_header", New ClsBaseTable().GetStandardValues(Nothing).Cast(Of String).Select(Function(t) t.ToLower))
                     layout.P20_BaseTable = "Cash_Header"
                     ' The field list follows the base table chosen in the grid, so the
                     ' Cash_Header columns show up only after P20_BaseTable is set; it is cleared
                     ' again before saving.
                     Assert.Contains("netamount", New ClsBaseField().GetStandardValues(Nothing).Cast(Of String).Select(Function(t) t.ToLower))
                     layout.P20_BaseTable = ""
                     window.BTNSave.PerformClick()
                     ' Desk.Messages gathers the message boxes shown, so exactly one message, the
                     ' success notice, must appear.
                     Assert.Equal({"Saved Successfully"}, Desk.Messages)
                     window.Close()
                     ' Another voucher type's print puts its own layout in use in between.
                     CUI_Voucher.Load_Layout("SALES")
                     Assert.Contains("CASHRECEIPT", New ClsBilltype().GetStandardValues(Nothing).Cast(Of String))

                     ' A receipt as the bill-clearing screens save it (MASTER_CASHCLEAR.Commands.vb), in Cash_Header/Cash_Body.
                     Dim cash As Integer = SingleInteger("SELECT ID FROM Master_Account WHERE Name = 'CASH'")
                     ' The header NetAmount 150 is the sum of the two body amounts, 100 and 50.
                     Assert.True(Cmd_Execute("INSERT INTO Cash_Header (VNo, Date, Type, Account, Contra, NetAmount) VALUES ('PT-9', '12/24/2024', 'CASHRECEIPT', " & cash & ", " & cash & ", '150')"))
                     For Each amount As String In {"100", "50"}
                         Assert.True(Cmd_Execute("INSERT INTO Cash_Body(VNo,Date,Type,TowardsVNo,Account,Contra,Amount,NetAmount) VALUES ('PT-9','12/24/2024','CASHRECEIPT','PT-1'," & cash & "," & cash & ",'" & amount & "','" & amount & "')"))
                     Next
                     Dim pdf As String = Printed(Sub() Set_PrintInfo("CASHRECEIPT", "PT-9"))
                     Dim receipt As String = Text(pdf)
                     ' One row a page: two pages, each with the heading.
                     Assert.Equal(2, Count(receipt, "RECEIPT VOUCHER"))
                     Assert.Equal(2, Count(receipt, "No: PT-9"))
                     Assert.Contains("100.00", receipt)
                     Assert.Contains("150.00", receipt)
                     ' A5 is 420 x 595 points.
                     Assert.Matches("/MediaBox \[0 0 420 59[45]\]", File.ReadAllText(pdf, System.Text.Encoding.GetEncoding(28591)))
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_print_dialogs_reprint_a_voucher_and_print_by_default_the_last_voucher_of_the_series()
        Desk.Run(Sub()
                     LogIn()
                     For Each vno As String In {"MP-1", "MP-2", "MP-3"}
                         Assert.True(Cmd_Execute("INSERT INTO SALES_Header (VNo, Date, NetAmount) VALUES ('" & vno & "', '12/24/2024', '5')"))
                     Next
                     ' The queued answer closes the next dialog that opens with OK, standing in
                     ' for a user confirming it.
                     Desk.Answer(Of Form)(Sub(dialog) dialog.DialogResult = DialogResult.OK)
                     ' Reprinting a chosen voucher through the dialog marks the output as a
                     ' duplicate.
                     Dim reprint As String = Text(Printed(Sub() Set_Print_Dialog_Info("MP", "MP-2")))
                     Assert.Contains("MP (DUPLICATE)", reprint)
                     Assert.Contains("No: MP-2", reprint)
                     Desk.Answer(Of Form)(Sub(dialog) dialog.DialogResult = DialogResult.OK)
                     ' With the dialog accepted as offered, only the series' last voucher, MP-3,
                     ' is printed, so MP-2 must be absent.
                     Dim range As String = Text(Printed(Sub() Set_Print_Dialog_Multiprint_Info("MP", "SALES")))
                     Assert.Contains("No: MP-3", range)
                     Assert.DoesNotContain("MP-2", range)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Barcode_print_prints_a_label_a_unit_of_each_rows_quantity()
        Desk.Run(Sub()
                     LogIn()
                     Using grid As New DataGridView, labels As New BARCODE_PRINT
                         For Each column As String In {"Product", "Barcode", "Quantity", "SalesRate"}
                             grid.Columns.Add(column, column)
                         Next
                         ' Quantity 2 gives two SAUCEPAN labels.
                         grid.Rows.Add("SAUCEPAN", "8901", "2", "10")
                         ' A fractional quantity is rounded up: 2.5 gives three LADLE labels.
                         grid.Rows.Add("LADLE", "8902", "2.5", "55")
                         ' A row without a product prints nothing despite its quantity of 4, so
                         ' the packing-date count stays at 2 + 3 = 5.
                         grid.Rows.Add("", "", "4", "")
                         labels.DGV = grid
                         labels.TITLELabel.Text = "PURCHASE"
                         labels.Packingdate = "24/12/2024"
                         Desk.Answer(Of BARCODE_PRINT)(Sub(f) f.BTNPrint.PerformClick())
                         Dim result As DialogResult
                         ' ShowDialog blocks until the queued handler clicks Print, and the dialog
                         ' then closes with OK.
                         Dim sheet As String = Text(Printed(Sub() result = labels.ShowDialog()))
                         Assert.Equal(DialogResult.OK, result)
                         Assert.Equal(2, Count(sheet, "SAUCEPAN"))
                         Assert.Equal(3, Count(sheet, "LADLE"))
                         Assert.Equal(5, Count(sheet, "PKD: 24/12/2024"))
                     End Using
                 End Sub)
    End Sub

End Class

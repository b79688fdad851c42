Imports System.IO
Imports System.Threading
Imports cynetra

''' <summary>
''' What the screen tests do as a user does, in one place: opening and closing a screen, typing into
''' its grids and boxes, answering the dialogs it opens, reading what it printed, and the rows they
''' set up and read back. Call on the Desk thread.
''' </summary>
Public Module Screens

    ''' <summary>Logs in, clicks the menu entry and gives the screen it opened.</summary>
    Public Function Open(Of T As Form)(ByVal menu As ToolStripMenuItem) As T
        LogIn()
        menu.PerformClick()
        Return DirectCast(Main.ActiveMdiChild, T)
    End Function

    ''' <summary>Cancels what the screen holds (BTNCancel, or Ctrl with ctrlKey), as its close guard asks, and closes it.</summary>
    Public Sub Done(ByVal screen As Form, Optional ByVal ctrlKey As Keys = Keys.None)
        If ctrlKey = Keys.None Then Desk.Click(Part(screen, "BTNCancel")) Else Desk.CtrlKey(screen, ctrlKey)
        screen.Close()
        Assert.True(screen.IsDisposed)
    End Sub

    ''' <summary>A control of the screen by name (the screens keep most of them Private).</summary>
    Public Function Part(ByVal screen As Form, ByVal name As String) As Control
        Return screen.Controls.Find(name, True).Single
    End Function

    ''' <summary>
    ''' Types text into a grid cell as a user does: the cell is entered (its lookup list shows), the
    ''' row named pick is chosen in the lookup grid when one is given, and the cell is edited and left.
    ''' </summary>
    Public Sub Type(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As String, ByVal text As String, Optional ByVal lookup As DataGridView = Nothing, Optional ByVal pick As String = Nothing)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        If pick IsNot Nothing Then lookup.CurrentCell = lookup.Rows.Cast(Of DataGridViewRow).First(Function(r) C_String(r.Cells(1).Value) = pick).Cells(1)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.NotifyCurrentCellDirty(True)
        grid.EndEdit()
    End Sub

    ''' <summary>Puts text into a cell of the item grid (a new row for the entry row) and raises CellEndEdit, as the user's Enter does.</summary>
    Public Sub Fill(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As String, ByVal text As String)
        If row = grid.NewRowIndex Then grid.Rows.Add()
        grid.CurrentCell = grid.Rows(row).Cells(column)
        grid.CurrentCell.Value = text
        Desk.Raise(grid, "OnCellEndEdit", New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, row))
    End Sub

    Public Function Cell(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As String) As Decimal
        Return CDec(Val(grid.Rows(row).Cells(column).Value & ""))
    End Function

    Public Function CellText(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As String) As String
        Return C_String(grid.Rows(row).Cells(column).Value)
    End Function

    ''' <summary>Goes into a box of the header or the quick entry, types text and presses Enter.</summary>
    Public Sub Pick(ByVal box As TextBox, ByVal text As String)
        Desk.Raise(box, "OnEnter", EventArgs.Empty)
        box.Text = text
        Desk.Press(box, Keys.Enter)
    End Sub

    ''' <summary>Types a code (a barcode, a bill number) into the box and presses Enter.</summary>
    Public Sub Scan(ByVal box As TextBox, ByVal code As String)
        box.Text = code
        Desk.Press(box, Keys.Enter)
    End Sub

    ''' <summary>The next InputBox (a plain form under Mono) is answered with text.</summary>
    Public Sub AnswerInput(ByVal text As String)
        Desk.Answer(Of Form)(Sub(f)
                                 f.Controls.OfType(Of TextBox).Single.Text = text
                                 DirectCast(f.AcceptButton, Button).PerformClick()
                             End Sub)
    End Sub

    ''' <summary>The next search dialog (SEARCHDIALOG) picks what typing text and Enter finds; open, when given, then opens it.</summary>
    Public Sub AnswerSearch(ByVal text As String, Optional ByVal open As Action = Nothing)
        Desk.Answer(Of SEARCHDIALOG)(Sub(f)
                                         f.SEARCHTXT.Text = text
                                         Desk.Key(f.SEARCHTXT, Keys.Enter)
                                     End Sub)
        If open IsNot Nothing Then open()
    End Sub

    ''' <summary>The next password prompt is answered with password; with confirm, the question after it with Yes.</summary>
    Public Sub AnswerPassword(ByVal password As String, Optional ByVal confirm As Boolean = False)
        Desk.Answer(Of PASSWORDFORM)(Sub(f)
                                         f.TextBox1.Text = password
                                         f.BTNOK.PerformClick()
                                     End Sub)
        If confirm Then Desk.Reply(DialogResult.Yes)
    End Sub

    ''' <summary>Loads the saved voucher vno by the search button and opens it to edit on the ADMIN's password, confirmed.</summary>
    Public Sub Reopen(ByVal vno As String, ByVal search As ToolStripItem, ByVal edit As ToolStripItem)
        AnswerSearch(vno, Sub() search.PerformClick())
        AnswerPassword("ADMIN", True)
        edit.PerformClick()
    End Sub

    ''' <summary>The next calendar (DATESEARCH) gives the day clicked.</summary>
    Public Sub PickDate(ByVal day As Date)
        Desk.Answer(Of DATESEARCH)(Sub(f)
                                       f.MCalender.SetDate(day)
                                       GetType(MonthCalendar).GetMethod("OnDateSelected", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.MCalender, {New DateRangeEventArgs(day, day)})
                                   End Sub)
    End Sub

    ''' <summary>The next net charges dialog gets a charge: Add, CASH, 15, with the remarks given (column, text by turns).</summary>
    Public Sub AnswerCharges(ByVal ParamArray remarks As String())
        Desk.Answer(Of MASTER_NETCHARGES)(Sub(f)
                                              Dim i As Integer = f.DGV.Rows.Add()
                                              f.DGV.Rows(i).Cells("type").Value = "Add"
                                              f.DGV.Rows(i).Cells("Account").Value = "CASH"
                                              f.DGV.Rows(i).Cells("Amount").Value = "15"
                                              For r As Integer = 0 To remarks.Length - 1 Step 2
                                                  f.DGV.Rows(i).Cells(remarks(r)).Value = remarks(r + 1)
                                              Next
                                              f.BTNOK.PerformClick()
                                          End Sub)
    End Sub

    ''' <summary>What the row menu's Edit Product and Edit Batch open (MASTER_EDITOR, cancelled), as "title:name".</summary>
    Public Function Edited(ByVal product As ToolStripItem, ByVal batch As ToolStripItem) As List(Of String)
        Dim seen As New List(Of String)
        For Each item As ToolStripItem In {product, batch}
            Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                              seen.Add(f.Text & ":" & f.Value(If(item Is batch, "BatchNo", "Name")))
                                              f.BTNCancel.PerformClick()
                                          End Sub)
            item.PerformClick()
        Next
        Return seen
    End Function

    ''' <summary>The labels print opens (BARCODE_PRINT, cancelled), as "title:product x count, ...".</summary>
    Public Function Labels(ByVal print As Action) As String
        Dim shown As String = ""
        Desk.Answer(Of BARCODE_PRINT)(Sub(f)
                                          shown = f.TITLELabel.Text & ":" & String.Join(",", f.LGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "x" & r.Cells(3).Value))
                                          f.BTNCancel.PerformClick()
                                      End Sub)
        print()
        Return shown
    End Function

    ''' <summary>
    ''' The temp settings (TEMP_SETTINGS, opened by settings) turn the benefit search on, which shows
    ''' the benefit column; the setting and its file are then set back.
    ''' </summary>
    Public Sub Benefit_Shown(ByVal settings As ToolStripItem, ByVal benefit As DataGridViewColumn)
        Dim settingsFile As String = Path.Combine(Application.StartupPath, "TEMP_SETTINGS.TXT")
        Assert.True(Cmd_Execute("Update General_Settings Set Value1=1 Where Description='BENEFIT_SEARCH'"))
        Try
            Desk.Answer(Of TEMP_SETTINGS)(Sub(f)
                                              f.CHKBenefitSearch.Checked = True
                                              f.BTNOK.PerformClick()
                                          End Sub)
            settings.PerformClick()
            Assert.True(benefit.Visible)
        Finally
            Cmd_Execute("Update General_Settings Set Value1=0 Where Description='BENEFIT_SEARCH'")
            File.WriteAllText(settingsFile, "BENEFIT_SEARCH,0;DIRECT_GRID_FOCUS,0;")
        End Try
    End Sub

    ''' <summary>The Delete key on the current row asks first (answered No here); the row menu's DELETE takes it out.</summary>
    Public Sub Delete_Row(ByVal grid As DataGridView, ByVal delete As ToolStripItem)
        Desk.Reply(DialogResult.No)
        Dim asked As New DataGridViewRowCancelEventArgs(grid.CurrentRow)
        Desk.Raise(grid, "OnUserDeletingRow", asked)
        Assert.True(asked.Cancel)
        delete.PerformClick()
    End Sub

    ''' <summary>
    ''' The row menu of a purchase or stock screen on a row of a product with batches: Edit Product
    ''' opens the product, Edit Batch edits the batch and reads it into the row again with its
    ''' quantity, Barcode Print opens the labels of the grid.
    ''' </summary>
    Public Sub Row_Menu(ByVal grid As DataGridView, ByVal editProduct As ToolStripItem, ByVal editBatch As ToolStripItem, ByVal barcodePrint As ToolStripItem, ByVal name As String)
        NewBatch(NewProduct(name, batch:=1), name & "-B1", 30)
        Desk.Answer(Of MASTER_BATCH)(Sub(f) f.BTNOK.PerformClick())
        Fill(grid, 0, "Product", name)
        Fill(grid, 0, "Quantity", "4")
        Dim edited As String = ""
        Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                          edited = f.PFields.Controls("TName").Text
                                          f.BTNCancel.PerformClick()
                                      End Sub)
        editProduct.PerformClick()
        Assert.Equal(name, edited)
        Desk.Answer(Of MASTER_EDITOR)(Sub(f)
                                          f.PFields.Controls("TPurchaseRate").Text = "35"
                                          f.BTNSave.PerformClick()
                                      End Sub)
        editBatch.PerformClick()
        Assert.Equal({35.0, 4.0, 140.0}, {Val(grid.Rows(0).Cells("PurchaseRate").Value & ""), Val(grid.Rows(0).Cells("Quantity").Value & ""), Val(grid.Rows(0).Cells("NetAmount").Value & "")})
        Dim labels As Integer = 0
        Desk.Answer(Of BARCODE_PRINT)(Sub(f)
                                          labels = f.LGrid.Rows.Count
                                          f.DialogResult = DialogResult.Cancel
                                      End Sub)
        barcodePrint.PerformClick()
        Assert.Equal(1, labels)
    End Sub

    ''' <summary>A product (ShortName and Barcode = its name) in one base unit at purchase rate 40, sold at rate (50 unless given).</summary>
    Public Function NewProduct(ByVal name As String, Optional ByVal batch As Integer = 0, Optional ByVal weighed As Integer = 0, Optional ByVal rate As Decimal = 50) As Integer
        Assert.True(Cmd_Execute("Insert Into Master_Product (Name, ShortName, Barcode, PurchaseRate, SalesRate, MRP, Batch, Weightscale, Quantity, Tax) Values (@name, @name, @name, 40, 50, 55, @batch, @weighed, 7, (Select Min(ID) From Master_Account Where AccountType=50 And TaxRate=0))", "@name", name, "@batch", batch, "@weighed", weighed))
        Dim id As Integer = SingleInteger("Select ID From Master_Product Where Name='" & name & "'")
        Assert.True(Cmd_Execute("Insert Into Master_Pricelist (ProductName, Unit, Qty, Type, PurchaseRate, SalesRate, MRPRate) Values (@id, (Select Min(ID) From Master_Unit), 1, 'BASE', 40, @rate, 55)", "@id", id, "@rate", rate))
        Assert.True(Cmd_Execute("Update Master_Product Set DefaultUnit=(Select Max(ID) From Master_Pricelist Where ProductName=@id) Where ID=@id", "@id", id))
        Return id
    End Function

    Public Function NewBatch(ByVal product As Integer, ByVal number As String, ByVal rate As Decimal) As Integer
        Assert.True(Cmd_Execute("Insert Into Master_BatchList (Product, BatchNo, PurchaseRate, SalesRate, MRP, Quantity) Values (@product, @number, @rate, 50, 55, 2)", "@product", product, "@number", number, "@rate", rate))
        Return SingleInteger("Select ID From Master_BatchList Where BatchNo='" & number & "'")
    End Function

    ''' <summary>An account of the type, on the price list given; a tax account (type 50) is 5%.</summary>
    Public Function NewAccount(ByVal name As String, ByVal type As Integer, Optional ByVal priceList As String = Nothing) As Integer
        Assert.True(Cmd_Execute("Insert Into Master_Account (Name, FullName, AccountType, IsGroup, PRICELIST, TaxRate) Values (@n, @n, @t, 'False', @list, 5)", "@n", name, "@t", type, "@list", priceList))
        Return AccountID(name)
    End Function

    ''' <summary>A customer account (type 3, root customer) with its phone number, if any.</summary>
    Public Function NewCustomer(ByVal name As String, Optional ByVal phone As String = Nothing) As Integer
        Assert.True(Cmd_Execute("Insert Into Master_Account (Name, FullName, Phone1, AccountType, IsGroup, Root) Values (@name, @name, @phone, 3, 'False', 'customer')", "@name", name, "@phone", phone))
        Return AccountID(name)
    End Function

    Public Function AccountID(ByVal name As String) As Integer
        Return SingleInteger("Select ID From Master_Account Where Name='" & name & "'")
    End Function

    ''' <summary>Columns of a saved voucher's header row (table_Header).</summary>
    Public Function Header(ByVal vno As String, ByVal columns As String, Optional ByVal table As String = "Sales") As Object()
        Return Get_Datatable("Select " & columns & " From " & table & "_Header Where VNo=@vno", "@vno", vno).Rows(0).ItemArray
    End Function

    ''' <summary>A saved voucher's one header row, all its columns.</summary>
    Public Function HeaderRow(ByVal vno As String, Optional ByVal table As String = "Sales") As DataRow
        Return Get_Datatable("Select * From " & table & "_Header Where VNo=@v", "@v", vno).Rows.Cast(Of DataRow).Single
    End Function

    ''' <summary>Columns of a saved voucher's lines (table_Body), in the order saved.</summary>
    Public Function Lines(ByVal vno As String, ByVal columns As String, Optional ByVal table As String = "Sales") As DataTable
        Return Get_Datatable("Select " & columns & " From " & table & "_Body Where VNo=@vno Order By ID", "@vno", vno)
    End Function

    ''' <summary>
    ''' Puts REFUSED into cell and runs body while the database refuses a line of table whose
    ''' column of that name is REFUSED, as it refuses any insert that breaks a rule of the table.
    ''' </summary>
    Public Sub Refusing(ByVal table As String, ByVal cell As DataGridViewCell, ByVal body As Action)
        Dim column As String = cell.OwningColumn.Name
        cell.Value = "REFUSED"
        Assert.True(Cmd_Execute("Alter Table " & table & " Add Constraint Refused Check (" & column & " <> 'REFUSED')"))
        Try
            body()
        Finally
            Cmd_Execute("Alter Table " & table & " Drop Constraint Refused")
        End Try
    End Sub

    ''' <summary>Runs body with an option of GENERAL_OPTIONS_1 set, then sets it back.</summary>
    Public Sub WithOption(ByVal key As String, ByVal value As String, ByVal body As Action)
        WithOptions(body, key, value)
    End Sub

    ''' <summary>Runs body with options of GENERAL_OPTIONS_1 set (key, value, key, value ...), then sets them back.</summary>
    Public Sub WithOptions(ByVal body As Action, ByVal ParamArray options As String())
        Dim was As New Dictionary(Of String, Object)
        For i As Integer = 0 To options.Length - 1 Step 2
            was(options(i)) = Main.GENERAL_OPTIONS_1(options(i))
            Main.GENERAL_OPTIONS_1(options(i)) = options(i + 1)
        Next
        Try
            body()
        Finally
            For Each kept As KeyValuePair(Of String, Object) In was
                Main.GENERAL_OPTIONS_1(kept.Key) = kept.Value
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Runs print and gives the PDF file of the job it sent, once the stand-in printer (CUPS's PDF
    ''' printer) has written it to ~/PDF.
    ''' </summary>
    Public Function Printed(ByVal print As Action) As String
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim before As String() = If(Directory.Exists(folder), Directory.GetFiles(folder), New String() {})
        print()
        Dim deadline As Date = Now.AddSeconds(60)
        Do
            Dim made As String() = If(Directory.Exists(folder), Directory.GetFiles(folder).Except(before).ToArray, New String() {})
            If made.Length > 0 AndAlso Run("lpstat", "-o") = "" Then Return made.Single
            Thread.Sleep(250)
        Loop Until Now > deadline
        Throw New TimeoutException("The printer wrote no file.")
    End Function

    ''' <summary>The text of a printed PDF file, read with ghostscript.</summary>
    Public Function Text(ByVal pdf As String) As String
        Return Run("gs", "-q -dNOPAUSE -dBATCH -sDEVICE=txtwrite -sOutputFile=- """ & pdf & """")
    End Function

    Private Function Run(ByVal command As String, ByVal arguments As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Trim
        End Using
    End Function

End Module

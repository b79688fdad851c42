Partial Public Class Master_Purchase
    Inherits System.Windows.Forms.Form

    ' The lookup box (a header account or the batch box) whose list the lookup grid shows.
    Private HeaderBox As TextBox

#Region "Item grid"

    ''' <summary>The value of a column whose DataPropertyName is 1 is kept, for an edit that leaves it blank or 0.</summary>
    Private Sub PGrid_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles PGrid.CellBeginEdit
        If Val(PGrid.Columns(e.ColumnIndex).DataPropertyName) = 1 Then PGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = PGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value & ""
    End Sub

    ''' <summary>
    ''' What is typed goes into the line: a code (batch number, barcode, short name) or a product
    ''' found by its short name, parent or name; a free product, unit, tax or benefit as the first
    ''' of the lookup list; a weight-scale expression as the weight. Then the line is worked out.
    ''' </summary>
    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        CellEditEnded = 1
        Dim Cell As DataGridViewCell = PGrid.Rows(e.RowIndex).Cells(e.ColumnIndex)
        If Val(PGrid.Columns(e.ColumnIndex).DataPropertyName) = 1 And Val(Cell.Value & "") = 0 Then Cell.Value = Val(Cell.ToolTipText)
        Dim Typed As String = (Cell.Value & "").Trim
        ' The lookup grid is filled again for the text just typed, which CellEnter did not see.
        PGrid_CellENTER(sender, e)
        Select Case PGrid.Columns(e.ColumnIndex).Name
            Case "Barcode", "Product"
                Dim Found As Boolean = If(PGrid.Columns(e.ColumnIndex).Name = "Barcode", Code_Pick(Typed), CGrid.RowCount > 0 AndAlso Product_Pick(Val(CGrid.Rows(0).Cells("ID").Value & "")))
                If Not Found Then
                    Grid_Row_Clear(e.RowIndex)
                    SendKeys.Send("{Left}") : Exit Sub
                End If
            Case "FreeProduct", "Unit", "TAX", "BENEFIT"
                If CGrid.RowCount > 0 Then Item_Pick(PGrid.Columns(e.ColumnIndex).Name, CGrid.Rows(0))
            Case "Weightscale"
                If Val(MAINFORM.GENERAL_OPTIONS_1("WEIGHTSCALE")) = 1 Then PGrid.Rows(e.RowIndex).Cells("Weight").Value = Get_Expression(Typed)
        End Select
        Line_Totals(e.RowIndex)
    End Sub

    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PGrid.KeyDown
        HeaderIn = False
        Grid_Search_By = "Body"
        TAB_Enter_By = True
        If e.KeyCode = Keys.Enter And CellEditEnded = 1 Then SendKeys.Send("{Left}") : CellEditEnded = 0
    End Sub

    ''' <summary>The rows are numbered; a line taken out is taken out of the totals.</summary>
    Private Sub Grid_RowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PGrid.RowsAdded, PGrid.RowsRemoved, CGrid.RowsAdded
        For Each R As DataGridViewRow In DirectCast(sender, DataGridView).Rows
            R.HeaderCell.Value = (R.Index + 1).ToString
        Next
        If TypeOf e Is DataGridViewRowsRemovedEventArgs Then Summations("")
    End Sub

    Private Sub Line_Totals(ByVal RN As Integer)
        RowSummations(RN, "")
        Summations("")
        Check_Error_Grid(RN)
    End Sub

    ''' <summary>
    ''' Puts a product into the current line: a product with batches through the batch dialog, where
    ''' a new batch may be made as goods come in, else in its default unit. False when none is put.
    ''' </summary>
    Private Function Product_Pick(ByVal ProductID As Integer) As Boolean
        Dim I As Integer = PGrid.CurrentRow.Index
        Grid_Row_Clear(I)
        If SingleInteger("Select Batch From Master_Product Where ID='" & ProductID & "'", False) <> 1 Then
            PGrid.Rows(I).Tag = 0
            Grid_Row_Product_Only(I, "Grid", ProductID)
        Else
            Using MB As New MASTER_BATCH
                MB.CompanyID = Val(BTN_Local_CompanyID.Tag)
                MB.UserID = Val(BTN_Local_UserID.Tag)
                MB.VNo = TInvoice.Text
                MB.GridName = "MASTERBATCH_PURCHASE"
                MB.AccessibleDescription = "NEW"
                MB.Tag = ProductID
                MB.AccessibleName = SingleString("Select Name From Master_Product Where ID='" & ProductID & "'")
                If MB.ShowDialog = Windows.Forms.DialogResult.OK Then Batch_Rows(MB.BATCHTXT.AccessibleName, Val(MB.DGV.Rows(0).Cells("BQty").Value & ""))
            End Using
        End If
        Return Val(PGrid.Rows(I).Cells("Product").Tag & "") <> 0
    End Function

    ''' <summary>
    ''' Fills the current line with the first of the batches (IDs joined by commas) and a new line
    ''' with each other one, with quantity Qty (the line's own when 0).
    ''' </summary>
    Private Function Batch_Rows(ByVal BatchValue As String, ByVal Qty As Decimal) As Boolean
        Dim Filled As List(Of Integer) = Fill_Batch_Rows(PGrid, BatchValue, Qty)
        For Each INS As Integer In Filled
            Line_Totals(INS)
        Next
        Return Filled.Count > 0
    End Function

    ''' <summary>Puts what a code names into the current line: a batch by its number, else the product (its barcode, short name or name).</summary>
    Private Function Code_Pick(ByVal Code As String, Optional ByVal ProductID As Integer = 0) As Boolean
        Dim BatchID As Integer = Found_ID("Select ID From Master_BatchList Where BatchNo=@code", Code)
        If BatchID <> 0 Then Return Batch_Rows(BatchID.ToString, 0)
        If ProductID = 0 Then ProductID = Found_ID("Select ID From Master_Product Where IsNull(IsGroup,'False')='False' And (Barcode=@code Or ShortName=@code Or Name=@code)", Code)
        Return ProductID <> 0 AndAlso Product_Pick(ProductID)
    End Function

    ''' <summary>
    ''' Puts a lookup row into the current line's column: a unit with its pack size (and, for a
    ''' product without batches, that unit's rates), a tax with its rate, a free product or benefit.
    ''' </summary>
    Private Sub Item_Pick(ByVal Column As String, ByVal Choice As DataGridViewRow)
        Dim R As DataGridViewRow = PGrid.CurrentRow
        R.Cells(Column).Tag = Choice.Cells("ID").Value
        R.Cells(Column).Value = Choice.Cells("Name").Value
        If Column = "Unit" Then
            R.Cells("UnitQty").Tag = Val(Choice.Cells("Qty").Value & "")
            If Val(R.Tag & "") = 0 Then
                For Each Rate As String In {"DiscountRate", "PurchaseRate", "MRPRate", "SalesRate"}
                    R.Cells(Rate).Value = Val(Choice.Cells(Rate).Value & "")
                Next
            End If
        ElseIf Column = "TAX" Then
            R.Cells("TAXAmount").Tag = Val(Choice.Cells("TaxRate").Value & "")
        End If
    End Sub

    ''' <summary>Enter in the lookup grid puts its row into the line, or into the lookup box in use.</summary>
    Private Sub CGrid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CGrid.KeyDown
        If e.KeyCode <> Keys.Enter Or CGrid.CurrentRow Is Nothing Then Exit Sub
        CellEditEnded = 0
        TAB_Enter_By = True
        If Grid_Search_By = "Header" Then
            If HeaderBox IsNot Nothing Then Header_Pick(HeaderBox)
            Exit Sub
        End If
        If PGrid.CurrentRow Is Nothing Then Exit Sub
        Select Case PGridSearch
            Case "Product"
                If Not Product_Pick(Val(CGrid.CurrentRow.Cells("ID").Value & "")) Then Exit Sub
            Case "FreeProduct", "Unit", "TAX", "BENEFIT"
                Item_Pick(PGridSearch, CGrid.CurrentRow)
            Case Else
                Exit Sub
        End Select
        Line_Totals(PGrid.CurrentRow.Index)
        PGrid.Focus()
    End Sub

#End Region

#Region "Header"

    Private Sub TDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TDate.KeyDown
        If e.KeyCode = Keys.Enter Then SelectNextControl(TDate, True, True, True, True)
    End Sub

    ''' <summary>In the header the form's Enter is no Tab (HeaderIn), and the lookup grid belongs to no box.</summary>
    Private Sub TInvoice_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TInvoice.Enter, TDate.Enter
        HeaderIn = True
        Grid_Search_By = "Header"
        HeaderBox = Nothing
    End Sub

    Private Sub Lookup_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAccount.Enter, TSalesman.Enter, TDoctor.Enter, TPatient.Enter, TPricelist.Enter, TTowardsvno.Enter, TBatchNo.Enter
        HeaderIn = True
        Grid_Search_By = "Header"
        HeaderBox = sender
        Lookup(HeaderBox)
    End Sub

    ''' <summary>Typing in a lookup box lists what it holds; a header account is picked again.</summary>
    Private Sub Lookup_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAccount.TextChanged, TSalesman.TextChanged, TDoctor.TextChanged, TPatient.TextChanged, TPricelist.TextChanged, TTowardsvno.TextChanged, TBatchNo.TextChanged
        If sender IsNot HeaderBox Or Not BatchAvail Then Exit Sub
        If sender IsNot TBatchNo Then sender.Tag = "0"
        Lookup(sender)
    End Sub

    ''' <summary>
    ''' Fills the lookup grid: for the batch box the products whose name, short name or barcode
    ''' holds its text, else the accounts of the types in the box's AccessibleName whose name does.
    ''' </summary>
    Private Sub Lookup(ByVal Box As TextBox)
        Dim Top As String = "Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") "
        If Box Is TBatchNo Then
            CGrid.DataSource = Get_Datatable(Top & "ID,Name,ShortName,Barcode,PurchaseRate From Master_Product Where IsNull(IsGroup,'False')='False' And (Name Like @typed Or ShortName Like @typed Or Barcode Like @typed) Order By Name", "@typed", "%" & Box.Text.Trim & "%")
        Else
            CGrid.DataSource = Get_Datatable(Top & "ID,Name,FullName,City From Master_Account Where AccountType In (" & Box.AccessibleName & ") And IsNull(IsGroup,'False')='False' And Name Like @typed Order By Name", "@typed", "%" & Box.Text.Trim & "%")
        End If
        If CGrid.Columns.Contains("ID") Then CGrid.Columns("ID").Visible = False
    End Sub

    ''' <summary>Up and Down move in the lookup list; Enter picks from it and goes on to the next field.</summary>
    Private Sub Lookup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TAccount.KeyDown, TSalesman.KeyDown, TDoctor.KeyDown, TPatient.KeyDown, TPricelist.KeyDown, TTowardsvno.KeyDown, TBatchNo.KeyDown
        Select Case e.KeyCode
            Case Keys.Up, Keys.Down
                If CGrid.CurrentRow IsNot Nothing Then
                    Dim Row As Integer = CGrid.CurrentRow.Index + If(e.KeyCode = Keys.Down, 1, -1)
                    If Row >= 0 And Row < CGrid.RowCount Then CGrid.CurrentCell = CGrid.Rows(Row).Cells(CGrid.CurrentCell.ColumnIndex)
                End If
                e.Handled = True
            Case Keys.Enter
                Header_Pick(sender)
        End Select
    End Sub

    ''' <summary>
    ''' The lookup row in front becomes the box's name (Text) and ID (Tag), unless the box is left
    ''' empty; the batch box adds a line instead.
    ''' </summary>
    Private Sub Header_Pick(ByVal Box As TextBox)
        If Box Is TBatchNo Then Quick_Add() : Exit Sub
        Dim Choice As DataGridViewRow = If(CGrid.CurrentRow, If(CGrid.RowCount > 0, CGrid.Rows(0), Nothing))
        HeaderBox = Nothing
        If Box.Text.Trim = "" Then
            Box.Tag = "0"
        ElseIf Choice IsNot Nothing Then
            Box.Text = Choice.Cells("Name").Value & ""
            Box.Tag = Choice.Cells("ID").Value
        End If
        If Box Is TAccount Then Account_Info()
        SelectNextControl(Box, True, True, True, True)
    End Sub

    ''' <summary>The party's name, address, balance and whether it is a cash or a credit bill.</summary>
    Private Sub Account_Info()
        LFullName.Text = "" : LAddress.Text = "" : LBalance.Text = "" : LCredit.Text = ""
        For Each A As DataRow In Get_Datatable("Select FullName,IsNull(Address1,'')+' '+IsNull(City,'') As Address,AccountType,(Select IsNull(Debit,0)-IsNull(Credit,0) From S_B_AccountLedger Where Account=MA.ID) As Balance From Master_Account MA Where ID=@id", "@id", Val(TAccount.Tag & "")).Rows
            LFullName.Text = A("FullName") & ""
            LAddress.Text = A("Address") & ""
            LBalance.Text = Format(Val(A("Balance") & ""), "0.00")
            LCredit.Text = If(Val(A("AccountType") & "") = 1, "Cash Bill", "Credit Bill")
        Next
    End Sub

#End Region

#Region "Quick entry"

    ''' <summary>
    ''' The code in the batch box adds a line: a product without batches is added to its line if
    ''' there is one (Grid_Row_Product_Only), a batch or a product with batches gets a line of its
    ''' own. The product is the one the code names, else the one picked in the lookup list. Then
    ''' the quantity is next.
    ''' </summary>
    Private Sub Quick_Add()
        Dim Code As String = TBatchNo.Text.Trim
        If Code = "" Then PGrid.Focus() : Exit Sub
        Dim ProductID As Integer = Found_ID("Select ID From Master_Product Where IsNull(IsGroup,'False')='False' And (Barcode=@code Or ShortName=@code Or Name=@code)", Code)
        If ProductID = 0 And CGrid.CurrentRow IsNot Nothing Then ProductID = Val(CGrid.CurrentRow.Cells("ID").Value & "")
        If Found_ID("Select ID From Master_BatchList Where BatchNo=@code", Code) = 0 AndAlso ProductID <> 0 AndAlso SingleInteger("Select Batch From Master_Product Where ID='" & ProductID & "'", False) <> 1 Then
            Grid_Row_Product_Only(0, "Textbox", ProductID)
        Else
            PGrid.CurrentCell = PGrid.Rows(PGrid.Rows.Add()).Cells("Product")
            If Not Code_Pick(Code, ProductID) Then PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index) : Exit Sub
            CLEARINFO()
        End If
        TQuantity.Focus()
    End Sub

    ''' <summary>The line the quantity, rate, MRP and discount boxes change: the current one.</summary>
    Private Function Quick_Row() As DataGridViewRow
        If PGrid.CurrentRow Is Nothing OrElse PGrid.CurrentRow.IsNewRow Then Return Nothing
        Return PGrid.CurrentRow
    End Function

    Private Function Quick_Column(ByVal Box As Object) As String
        If Box Is TQuantity Then Return "Quantity"
        If Box Is TRate Then Return "PurchaseRate"
        If Box Is TMRP Then Return "MRPRate"
        Return "DiscountRate"
    End Function

    Private Sub Quick_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TQuantity.Enter, TRate.Enter, TMRP.Enter, TDiscount.Enter
        HeaderIn = True
        Grid_Search_By = "Header"
        HeaderBox = Nothing
        If Quick_Row() IsNot Nothing Then sender.Text = Quick_Row().Cells(Quick_Column(sender)).Value & ""
        sender.SelectAll()
    End Sub

    ''' <summary>What is typed is the current line's quantity, rate, MRP or discount rate.</summary>
    Private Sub Quick_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TQuantity.TextChanged, TRate.TextChanged, TMRP.TextChanged, TDiscount.TextChanged
        If sender.Text = "" Or Quick_Row() Is Nothing Then Exit Sub
        Quick_Row().Cells(Quick_Column(sender)).Value = Val(sender.Text)
        Line_Totals(Quick_Row().Index)
    End Sub

    ''' <summary>Enter goes on to the next box, and from the last back to the batch box for the next line.</summary>
    Private Sub Quick_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TQuantity.KeyDown, TRate.KeyDown, TMRP.KeyDown, TDiscount.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim Boxes As TextBox() = {TQuantity, TRate, TMRP, TDiscount}
        Dim NextBox As TextBox = Boxes.Skip(Array.IndexOf(Boxes, sender) + 1).FirstOrDefault(Function(B) B.Visible)
        If NextBox Is Nothing Then
            For Each B As TextBox In Boxes
                B.Clear()
            Next
            NextBox = TBatchNo
        End If
        NextBox.Focus()
    End Sub

#End Region

End Class

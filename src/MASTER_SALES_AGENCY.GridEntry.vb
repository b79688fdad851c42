Partial Public Class MASTER_SALES_AGENCY
    Inherits System.Windows.Forms.Form

    Private Sub PGrid_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        HeaderIn = False
        Grid_Search_By = "Body"
        Lookup_List(e.RowIndex, PGrid.Columns(e.ColumnIndex).Name)
    End Sub

    ''' <summary>
    ''' Fills the lookup grid (CGrid) with what column ColName of row RowIndex is picked from, those
    ''' whose name holds the cell's text first when it starts with it: benefits, products, free
    ''' products, the units of the row's product (in the columns CGrid_KeyDown reads by position),
    ''' salesmen (type 6) or taxes (type 50); PGridSearch names the column. False, and no list, for a
    ''' column picked from nothing.
    ''' </summary>
    Private Function Lookup_List(ByVal RowIndex As Integer, ByVal ColName As String) As Boolean
        PGridSearch = ColName
        Dim Row As DataGridViewRow = PGrid.Rows(RowIndex)
        Dim Typed As String = C_String(Row.Cells(ColName).Value)
        Dim SQL As String = "Select TOP(" & Val(MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH")) & ") "
        Dim Starting As String = " Order By Case When Name Like @start Then 0 Else 1 End,Name"
        Select Case ColName
            Case "BENEFIT"
                SQL &= "ID,Name,Description1,Description2,Description3 From Master_Benefit Where Name Like @typed" & Starting
            Case "Product", "FreeProduct"
                SQL &= "ID,Name,ShortName,Barcode From Master_Product Where (Name Like @typed Or ShortName Like @typed Or Barcode Like @typed) And IsNull(IsGroup,'False')='False'" & Starting
            Case "Unit"
                SQL &= "ID,(Select Name From Master_Unit Where ID=P.Unit) As Name,Qty,IsNull(DiscountRate,0) As DiscountRate,IsNull(SalesRate,0) As SalesRate,IsNull(MRPRate,0) As MRPRate,IsNull(Freeproduct,0) As Freeproduct,IsNull(Freeproductqty,0) As Freeproductqty,IsNull(PurchaseRate,0) As PurchaseRate From Master_Pricelist P Where ProductName=@product Order By Case When (Select Name From Master_Unit Where ID=P.Unit) Like @start Then 0 Else 1 End,Qty"
            Case "Salesman"
                SQL &= "ID,Name,FullName From Master_Account Where AccountType=6 And IsNull(IsGroup,'False')='False' And Name Like @typed" & Starting
            Case "TAX"
                SQL &= "ID,Name,TaxRate From Master_Account Where AccountType=50 And Name Like @typed" & Starting
            Case Else
                CGrid.DataSource = Nothing
                Return False
        End Select
        CGrid.DataSource = Get_Datatable(SQL, "@typed", "%" & Typed & "%", "@start", Typed & "%", "@product", CInt(Val(C_String(Row.Cells("Product").Tag))))
        CGrid.Columns("ID").Visible = False
        Return True
    End Function

    Private Sub PGrid_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles PGrid.CellBeginEdit
        Clear_Un_Releted_GridValue(e.RowIndex, e.ColumnIndex, "B")
    End Sub

    ''' <summary>
    ''' A cell typed in: a lookup column takes the first of the list for the text typed, as an Enter
    ''' in the lookup grid takes its row (CGrid_KeyDown; a product fills its line, with its batch),
    ''' and a text nothing matches is cleared; then the line and the bill are worked out again.
    ''' </summary>
    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        Dim ColumnName As String = PGrid.Columns(e.ColumnIndex).Name
        Clear_Un_Releted_GridValue(e.RowIndex, e.ColumnIndex, "E")
        If Lookup_List(e.RowIndex, ColumnName) Then
            If CGrid.RowCount = 0 Then
                If ColumnName = "Product" Then Grid_Row_Clear(e.RowIndex)
                PGrid.Rows(e.RowIndex).Cells(ColumnName).Value = "" : PGrid.Rows(e.RowIndex).Cells(ColumnName).Tag = ""
            Else
                CGrid.CurrentCell = CGrid.Rows(0).Cells("Name")
                CGrid_KeyDown(CGrid, New KeyEventArgs(Keys.Enter))
            End If
        End If
        Grid_Row_Batch_Less(ColumnName)
        RowSummations(e.RowIndex, ColumnName)
        Summations("")
        Check_Error_Grid(e.RowIndex)
    End Sub

    ''' <summary>A line taken out (the row menu's DELETE or the Delete key) is taken out of the totals.</summary>
    Private Sub PGrid_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles PGrid.RowsRemoved
        Summations("")
    End Sub

    ''' <summary>
    ''' Fills row I with product ProductID sold in its default unit (Voucher_Rows.Fill_Item_Row), at
    ''' the rate of the bill's price list where that unit has one (PRICE1 to PRICE3).
    ''' </summary>
    Public Sub Grid_Row_Product_Only(ByVal I As Integer, Optional ByVal Indexfrom As String = "", Optional ByVal ProductID As String = "")
        If I = PGrid.NewRowIndex Then I = PGrid.Rows.Add()
        If Not Fill_Item_Row(PGrid.Rows(I), CInt(Val(ProductID)), 0, 0) Then Exit Sub
        Price_Row(I)
    End Sub

    ''' <summary>The row's price list is the bill's, and its rate that list's rate of the row's unit when it has one.</summary>
    Private Sub Price_Row(ByVal I As Integer)
        PGrid.Rows(I).Cells("PRICELIST").Value = TPricelist.Text
        If Not {"PRICE1", "PRICE2", "PRICE3"}.Contains(TPricelist.Text.ToUpper) Then Exit Sub
        Dim Rate As Decimal = Val(Get_List("Select IsNull(SalesRate" & TPricelist.Text.Substring(5) & ",0) From Master_Pricelist Where ID=@unit", "@unit", CInt(Val(C_String(PGrid.Rows(I).Cells("Unit").Tag)))).FirstOrDefault & "")
        If Rate <> 0 And PGrid.Rows(I).Tag = 0 Then PGrid.Rows(I).Cells("SalesRate").Value = Rate
    End Sub

    ''' <summary>
    ''' Puts a batch of the product ProductID on the current row: its one batch on sale, else those
    ''' picked in MASTER_BATCH (a row each). False when the product keeps no batches or none is picked.
    ''' </summary>
    Function BATCHSEARCH(ByVal AccessDesc As String, ByVal ProductID As Integer, ByVal Indexfrom As String) As Boolean
        If Get_List("Select ID From Master_Product Where Batch=1 And ID=@id", "@id", ProductID).Count = 0 Then Return False
        Dim BatchValue As String = ""
        Dim Sellable As List(Of String) = Get_List("Select ID From Master_BatchList Where Product=@id And IsNull(StopSales,0)=0", "@id", ProductID)
        If Sellable.Count = 1 Then
            BatchValue = Sellable(0)
        Else
            Using BATCH As New MASTER_BATCH
                BATCH.VNo = TInvoice.Text
                BATCH.GridName = "MASTERBATCH_SALES"
                BATCH.GridFrom = "SALES"
                BATCH.AccessibleDescription = AccessDesc
                BATCH.Tag = ProductID
                BATCH.AccessibleName = Get_List("Select Name From Master_Product Where ID=@id", "@id", ProductID).FirstOrDefault
                If BATCH.ShowDialog = DialogResult.OK Then BatchValue = BATCH.BATCHTXT.AccessibleName
            End Using
        End If
        Dim Filled As List(Of Integer) = Fill_Batch_Rows(PGrid, BatchValue, 0)
        For Each I As Integer In Filled
            Price_Row(I)
            RowSummations(I, "")
            Check_Error_Grid(I)
        Next
        Summations("")
        Return Filled.Count > 0
    End Function

End Class

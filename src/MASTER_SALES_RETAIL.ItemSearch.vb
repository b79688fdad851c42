Partial Public Class MASTER_SALES_RETAIL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marks the cell entered and fills the lookup grid (CGrid) with what its column is picked from,
    ''' for the text the cell holds: benefits, products (of the row's group), free products, groups,
    ''' the units of the row's product (the 11 columns CellEndEdit and CGrid_KeyDown read by
    ''' position), salesmen (type 6) or taxes (type 50); PGridSearch names the column.
    ''' </summary>
    Private Sub PGrid_CellENTER(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
        If PGrid.Rows.Count > OLDCellRIndex Then PGrid.Rows(OLDCellRIndex).Cells(OLDCellCIndex).Style.SelectionBackColor = PGrid.CurrentRow.DefaultCellStyle.SelectionBackColor
        OLDCellCIndex = PGrid.CurrentCell.ColumnIndex : OLDCellRIndex = PGrid.CurrentCell.RowIndex
        HeaderIn = False
        Grid_Search_By = "Body"
        Dim ColName As String = PGrid.Columns(e.ColumnIndex).Name
        ' Quantity keeps the list of the cell before it.
        If ColName = "Quantity" Then Exit Sub
        PGridSearch = ColName
        Dim Row As DataGridViewRow = PGrid.Rows(e.RowIndex)
        Dim Typed As String = C_String(Row.Cells(e.ColumnIndex).Value)
        Dim SQL As String = "Select TOP(" & Val(MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH")) & ") "
        ' Names that start with the text come before those that only hold it.
        Dim Starting As String = " Order By Case When Name Like @start Then 0 Else 1 End,Name"
        Select Case ColName
            Case "BENEFIT"
                SQL &= "ID,Name,Description1,Description2,Description3 From Master_Benefit Where Name Like @typed Order By Name"
            Case "Product"
                SQL &= "ID,Name From Master_Product Where Name Like @typed And (@group='' Or Parent=@group) And IsGroup=0"
                If Val(MAINFORM.GENERAL_OPTIONS_1("MULTIUSER_BILLING")) = 1 And MAINFORM.Usertype.Text <> "ADMIN" Then SQL &= " And Username=@user"
                SQL &= " Order By ShortName"
            Case "FreeProduct"
                SQL &= "ID,Name From Master_Product Where (ShortName Like @typed Or Parent Like @typed Or Name Like @typed) Order By ShortName"
            Case Groupname.Name
                SQL &= "ID,Name,ShortName As SN,Barcode As BN From Master_Product Where (ShortName Like @typed Or Name Like @start) And IsGroup=1 Order By ShortName"
            Case "Unit"
                SQL &= "ID,(Select Name From Master_Unit Where ID=P.Unit) As Name,Qty,IsNull(DiscountRate,0) As DiscountRate,IsNull(Salesrate,0) As Salesrate,IsNull(MRPRate,0) As MRPRate,IsNull(Freeproduct,0) As Freeproduct,IsNull(Freeproductqty,0) As Freeproductqty,IsNull(Purchaserate,0) As Purchaserate,IsNull(Salesrate1,0) As Salesrate1,IsNull(Salesrate2,0) As Salesrate2 From Master_Pricelist P Where ProductName=@product Order By Name"
            Case "Salesman"
                SQL &= "ID,Name,Fullname,Parent As Status From Master_Account Where AccountType=6 And IsGroup=0 And Name Like @typed" & Starting
            Case "TAX"
                SQL &= "ID,Name,TaxRate From Master_Account Where AccountType=50 And Name Like @typed" & Starting
            Case Else
                CGrid.DataSource = Nothing
                Exit Sub
        End Select
        CGrid.DataSource = Get_Datatable(SQL, "@typed", "%" & Typed & "%", "@start", Typed & "%", "@group", C_String(Row.Cells(Groupname.Name).Value), "@user", CInt(Val(MAINFORM.Username.Tag)), "@product", CInt(Val(C_String(Row.Cells("Product").Tag))))
        CGrid.Columns("ID").Visible = False
    End Sub

    ''' <summary>
    ''' Puts the item a scanned or typed code names on the current row, as the option BARCODESEARCH
    ''' reads codes: BARCODE or SHORTNAME, the product of that barcode or short name (a batch
    ''' product's batch is then picked); BATCH/PRODUCT, the batch of that number, else the product
    ''' without batches of that barcode. False when the code names nothing.
    ''' </summary>
    Function BARCODESEARCH(ByVal BARCODEVALUE As String, ByVal Indexfrom As String) As Boolean
        If BARCODEVALUE = "" Then Return False
        Dim BARCODEOPTION As String = C_String(MAINFORM.GENERAL_OPTIONS_1("BARCODESEARCH"))
        Dim PRODUCTID As Integer
        If BARCODEOPTION = "BATCH/PRODUCT" Then
            Dim BATCHID As Integer = Found_ID("Select ID From Master_BatchList Where BatchNo=@code", BARCODEVALUE)
            If BATCHID <> 0 Then Return Batch_Pick(BATCHID.ToString, Indexfrom)
            PRODUCTID = Found_ID("Select ID From Master_Product Where Barcode=@code And IsNull(Batch,0)=0", BARCODEVALUE)
        ElseIf BARCODEOPTION = "BARCODE" Or BARCODEOPTION = "SHORTNAME" Then
            PRODUCTID = Found_ID("Select ID From Master_Product Where " & BARCODEOPTION & "=@code", BARCODEVALUE)
        End If
        If PRODUCTID = 0 Then Return False
        If Get_List("Select ID From Master_Product Where Batch=1 And ID=@id", "@id", PRODUCTID).Count > 0 Then
            If Get_List("Select ID From Master_BatchList Where Product=@id", "@id", PRODUCTID).Count = 0 Then MsgBox("No Batch Found") : Return False
            Return BATCHSEARCH("NEW", PRODUCTID, Indexfrom)
        End If
        Grid_Row_Product_Only(0, Indexfrom, PRODUCTID)
        Return True
    End Function

    ''' <summary>
    ''' Puts a batch of the product on the current row: its one sellable batch, else the batches
    ''' picked in MASTER_BATCH (a row each), which in NEW mode (AccessDesc) may make a new one. False
    ''' when the product has no batches or none is picked.
    ''' </summary>
    Function BATCHSEARCH(ByVal AccessDesc As String, ByVal ProductID As Integer, ByVal Indexfrom As String) As Boolean
        Dim Sellable As List(Of String) = Get_List("Select ID From Master_BatchList Where Product=@id And IsNull(StopSales,0)=0", "@id", ProductID)
        If Sellable.Count = 1 Then Return Batch_Pick(Sellable(0), Indexfrom)
        If Get_List("Select ID From Master_Product Where Batch=1 And ID=@id", "@id", ProductID).Count = 0 Then Return False
        Using BATCH As New MASTER_BATCH
            BATCH.VNo = TInvoice.Text
            BATCH.GridName = "MASTERBATCH_SALES"
            BATCH.GridFrom = "SALES"
            BATCH.AccessibleDescription = AccessDesc
            BATCH.Tag = ProductID
            BATCH.AccessibleName = Get_List("Select Name From Master_Product Where ID=@id", "@id", ProductID).FirstOrDefault
            If BATCH.ShowDialog <> DialogResult.OK Then Return False
            Return Batch_Pick(BATCH.BATCHTXT.AccessibleName, Indexfrom)
        End Using
    End Function

    ''' <summary>
    ''' Fills the current row with the batches BatchValue ("id,id", a row each) and totals them;
    ''' refused (False) when the first has expired by the bill's date and EXPIRYPRODUCT is NOT ALLOW.
    ''' </summary>
    Private Function Batch_Pick(ByVal BatchValue As String, ByVal Indexfrom As String) As Boolean
        If MAINFORM.GENERAL_OPTIONS_1("EXPIRYPRODUCT") = "NOT ALLOW" Then
            If Get_List("Select ID From Master_BatchList Where ID=@id And ExpiryDate<@date", "@id", CInt(Val(BatchValue)), "@date", DateValue.Date).Count > 0 Then
                MsgBox("Expiry stock not allowed")
                Return False
            End If
        End If
        For Each I As Integer In Fill_Batch_Rows(PGrid, BatchValue, 0)
            RowSummations(I, "") : Summations("") : Check_Error_Grid(I)
        Next
        If Indexfrom = "Grid" Then PGrid.Focus()
        Return True
    End Function

    ''' <summary>
    ''' Whether the stock of a product or batch may be sold. Each row's stock is checked against the
    ''' option NEGATIVESTOCK by Check_Error_Grid, so picking is always allowed, as in MASTER_INVENTORY.
    ''' </summary>
    Public Function NEGATIVESTOCK(ByVal TABLE As String, ByVal STOCKID As Integer) As Boolean
        Return True
    End Function

End Class

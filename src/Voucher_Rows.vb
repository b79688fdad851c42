''' <summary>
''' The item rows of the purchase and stock screens' grids (Master_Physicalstock,
''' Master_Purchase_SUPERMART and Master_Purchase PGrid) and of the retail bill's
''' (MASTER_SALES_RETAIL): a row filled from a product or from one of its batches, as their batch
''' picks and item entry need it.
''' </summary>
Friend Module Voucher_Rows

    ''' <summary>
    ''' Fills the current row of the grid with the first batch of BatchValue (a batch ID, or a comma
    ''' list of IDs when several batches were picked in MASTER_BATCH) and a new row with each other
    ''' one, each with quantity Qty. Gives the indexes of the rows filled.
    ''' </summary>
    Friend Function Fill_Batch_Rows(ByVal Grid As DataGridView, ByVal BatchValue As String, ByVal Qty As Decimal) As List(Of Integer)
        Dim Filled As New List(Of Integer)
        If BatchValue = "" Then Return Filled
        Dim INS As Integer = Grid.CurrentRow.Index
        For Each BatchID As String In BatchValue.Split(","c)
            If INS = -1 Then INS = Grid.Rows.Add()
            If Fill_Item_Row(Grid.Rows(INS), 0, CInt(Val(BatchID)), Qty) Then Filled.Add(INS)
            INS = -1
        Next
        Return Filled
    End Function

    ''' <summary>
    ''' Fills an item row with a batch (BatchID), or with a product (ProductID, BatchID 0) sold in
    ''' its default unit at that unit's rates: product, batch (BASE for a product without batches),
    ''' unit, rates, tax, free product and stock. The quantity is Qty; with Qty 0 the row's own
    ''' quantity, else the product's default quantity, else 1. False when there is no such item.
    ''' </summary>
    Friend Function Fill_Item_Row(ByVal Row As DataGridViewRow, ByVal ProductID As Integer, ByVal BatchID As Integer, ByVal Qty As Decimal) As Boolean
        Dim DT As DataTable = Get_Datatable("Select P.ID As Product,P.Name,P.Parent,P.Package,IsNull(P.Batch,0) As Batch,IsNull(P.Weightscale,0) As Weightscale,IsNull(P.InclRate,0) As InclRate,IsNull(P.DefaultQty,0) As DefaultQty,P.DefaultUnit,IsNull(U.Qty,1) As UnitQty,(Select Name From Master_Unit Where ID=U.Unit) As Unit," & _
            "IsNull(B.ID,0) As BatchID,IsNull(B.BatchNo,'BASE') As BatchNo,IsNull(B.BatchNo,P.Barcode) As Barcode,IsNull(B.PurchaseRate,IsNull(U.PurchaseRate,0)) As PurchaseRate,IsNull(B.SalesRate,IsNull(U.SalesRate,0)) As SalesRate,IsNull(B.MRP,IsNull(U.MRPRate,0)) As MRP,IsNull(B.Discount,IsNull(U.DiscountRate,0)) As Discount," & _
            "IsNull(B.STax,P.Tax) As Tax,IsNull(B.FreeProduct,U.Freeproduct) As FreeProduct,IsNull(B.FreeProductQty,0) As FreeProductQty,IsNull(B.Quantity,IsNull(P.Quantity,0)) As Balance,IsNull(CONVERT(Nvarchar(20),B.Expirydate,103),'') As BExpiryDate,IsNull(B.BDescription,'') As BDescription,IsNull(B.Comment2,'') As BMFRDate,B.BWeight" & _
            " From Master_Product P Left Join Master_Pricelist U On U.ID=P.DefaultUnit Left Join Master_BatchList B On B.ID=@batch Where P.ID=IsNull((Select Product From Master_BatchList Where ID=@batch),@product)", "@batch", BatchID, "@product", ProductID)
        If DT.Rows.Count = 0 Then Return False
        Dim R As DataRow = DT.Rows(0)
        Row.Tag = CInt(R("Batch"))
        Row.Cells("Product").Value = R("Name")
        Row.Cells("Product").Tag = R("Product")
        Row.Cells("Company").Value = R("Parent")
        Row.Cells("BALANCEQTY").Value = R("Balance")
        For Each Column As String In {"Package", "BatchNO", "Barcode", "BExpiryDate", "BDescription", "BMFRDate", "BWeight", "Unit"}
            ' A grid without the column (the retail bill's has no expiry or MFR date, the purchase
            ' voucher's no weight) goes without.
            If Row.DataGridView.Columns.Contains(Column) Then Row.Cells(Column).Value = R(Column)
        Next
        Row.Cells("BatchNO").Tag = R("BatchID")
        Row.Cells("Weightscale").Tag = CInt(R("Weightscale"))
        Row.Cells("inclrate").Tag = CInt(R("InclRate"))
        Row.Cells("Weight").ReadOnly = (CInt(R("Weightscale")) = 0)
        Row.Cells("Unit").Tag = R("DefaultUnit")
        Row.Cells("UnitQty").Tag = CDec(R("UnitQty"))
        If Qty <> 0 Then
            Row.Cells("Quantity").Value = Qty
        ElseIf Val(Row.Cells("Quantity").Value & "") = 0 Then
            Row.Cells("Quantity").Value = If(CDec(R("DefaultQty")) = 0, 1D, CDec(R("DefaultQty")))
        End If
        Row.Cells("PurchaseRate").Value = Decimal.Round(CDec(R("PurchaseRate")), 2)
        Row.Cells("SalesRate").Value = Decimal.Round(CDec(R("SalesRate")), 2)
        Row.Cells("MRPRate").Value = Decimal.Round(CDec(R("MRP")), 2)
        Row.Cells("DiscountRate").Value = CDec(R("Discount"))
        Row.Cells("CODE").Value = Get_Code(R("PurchaseRate"))
        Row.Cells("TAX").Tag = R("Tax")
        Row.Cells("TAX").Value = SingleString("Select Name From Master_Account Where ID='" & Val(R("Tax") & "") & "'")
        Row.Cells("TAXAmount").Tag = SingleDouble("Select TaxRate From Master_Account Where ID='" & Val(R("Tax") & "") & "'")
        Row.Cells("FreeProduct").Tag = R("FreeProduct")
        Row.Cells("FreeProduct").Value = SingleString("Select Name From Master_Product Where ID='" & Val(R("FreeProduct") & "") & "'")
        Row.Cells("FreeProductQty").Value = CDec(R("FreeProductQty"))
        Return True
    End Function

    ''' <summary>The ID the query (with @code) finds for a typed or scanned code, 0 when none.</summary>
    Friend Function Found_ID(ByVal SQL As String, ByVal Code As String) As Integer
        Return CInt(Val(SingleString(SQL, "@code", Code)))
    End Function

End Module

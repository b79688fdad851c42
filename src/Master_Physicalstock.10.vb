Partial Public Class Master_Physicalstock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the current grid row from a batch: its product, batch number, rates, tax and free
    ''' product, and the product's default unit. The quantity is qty, or 1 when qty is 0. A comma
    ''' list of batch IDs (several batches picked in MASTER_BATCH) fills the current row with the
    ''' first batch and a new row with each of the others.
    ''' </summary>
    Public Sub Grid_Row_BatchAdd_Only(ByVal BatchValue As String, ByVal Indexfrom As String, ByVal qty As Decimal)
        Try
            If BatchValue = "" Then Exit Sub
            Dim INS As Integer = PGrid.CurrentRow.Index
            For Each BatchID As String In BatchValue.Split(","c)
                DT = Get_Datatable("Select B.ID as BatchID,B.Product,P.Name,P.Parent,B.Package,B.BatchNo,IsNull(B.Discount,0) As Discount,IsNull(B.MRP,0) As MRP,IsNull(B.SalesRate,0) As SalesRate,IsNull(B.PurchaseRate,0) As PurchaseRate,IsNull(B.STax,P.Tax) As STax,B.FreeProduct,(Select Name From Master_Product Where ID=B.FreeProduct) AS FreeProductName,IsNull(B.FreeProductQty,0) As FreeProductQty,IsNull(B.Quantity,0) As Quantity,IsNull(CONVERT(Nvarchar(20),B.Expirydate,103),'') As BExpiryDate,IsNull(B.BDescription,'') As BDescription,IsNull(B.Comment2,'') As BMFRDate,B.BWeight,P.DefaultUnit From Master_BatchList B Left Join Master_Product P On B.Product=P.ID Where B.ID=@batch", "@batch", CInt(Val(BatchID)))
                If DT.Rows.Count = 0 Then Continue For
                If INS = -1 Then INS = PGrid.Rows.Add()
                Dim R As DataRow = DT.Rows(0)
                PGrid.Rows(INS).Tag = SingleInteger("Select Batch From Master_Product Where ID='" & R("Product") & "'", False)
                PGrid.Rows(INS).Cells("Product").Tag = R("Product")
                PGrid.Rows(INS).Cells("Product").Value = R("Name")
                PGrid.Rows(INS).Cells("Company").Value = R("Parent")
                PGrid.Rows(INS).Cells("Package").Value = R("Package")
                PGrid.Rows(INS).Cells("BatchNO").Value = R("BatchNo")
                PGrid.Rows(INS).Cells("BatchNO").Tag = R("BatchID")
                PGrid.Rows(INS).Cells("Barcode").Value = R("BatchNo")
                PGrid.Rows(INS).Cells("BALANCEQTY").Value = R("Quantity")
                PGrid.Rows(INS).Cells("BExpiryDate").Value = R("BExpiryDate")
                PGrid.Rows(INS).Cells("BDescription").Value = R("BDescription")
                PGrid.Rows(INS).Cells("BMFRDate").Value = R("BMFRDate")
                PGrid.Rows(INS).Cells("BWeight").Value = R("BWeight")
                PGrid.Rows(INS).Cells("Weightscale").Tag = SingleInteger("Select Weightscale From Master_Product Where ID='" & R("Product") & "'", False)
                PGrid.Rows(INS).Cells("inclrate").Tag = SingleInteger("Select inclrate From Master_Product Where ID='" & R("Product") & "'", False)
                PGrid.Rows(INS).Cells("Weight").ReadOnly = (PGrid.Rows(INS).Cells("Weightscale").Tag = 0)
                ' The unit is the product's default one, as for a row without batches.
                PGrid.Rows(INS).Cells("Unit").Tag = R("DefaultUnit")
                PGrid.Rows(INS).Cells("Unit").Value = SingleString("Select (Select Name From Master_Unit Where ID=P.Unit) From Master_Pricelist P Where ID='" & Val(R("DefaultUnit") & "") & "'")
                PGrid.Rows(INS).Cells("UnitQty").Tag = SingleDouble("Select Qty From Master_Pricelist Where ID='" & Val(R("DefaultUnit") & "") & "'")
                PGrid.Rows(INS).Cells("Quantity").Value = If(qty = 0, 1, qty)
                PGrid.Rows(INS).Cells("PurchaseRate").Value = Decimal.Round(CDec(R("PurchaseRate")), 2)
                PGrid.Rows(INS).Cells("SalesRate").Value = Decimal.Round(CDec(R("SalesRate")), 2)
                PGrid.Rows(INS).Cells("MRPRate").Value = Decimal.Round(CDec(R("MRP")), 2)
                PGrid.Rows(INS).Cells("DiscountRate").Value = CDec(R("Discount"))
                PGrid.Rows(INS).Cells("CODE").Value = Get_Code(R("PurchaseRate"))
                PGrid.Rows(INS).Cells("TAX").Tag = R("STax")
                PGrid.Rows(INS).Cells("TAX").Value = SingleString("Select Name From Master_Account Where ID='" & Val(R("STax") & "") & "'")
                PGrid.Rows(INS).Cells("TAXAmount").Tag = SingleDouble("Select TaxRate From Master_Account Where ID='" & Val(R("STax") & "") & "'")
                PGrid.Rows(INS).Cells("FreeProduct").Tag = R("FreeProduct")
                PGrid.Rows(INS).Cells("FreeProduct").Value = R("FreeProductName")
                PGrid.Rows(INS).Cells("FreeProductQty").Value = R("FreeProductQty")
                RowSummations(INS, "")
                Summations("")
                Check_Error_Grid(INS)
                INS = -1
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' As MASTER_INVENTORY's: a count or a purchase takes stock in, so no item is refused for the
    ''' stock it has.
    ''' </summary>
    Public Function NEGATIVESTOCK(ByVal TABLE As String, ByVal STOCKID As Integer) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Adds what a scanned barcode names to the current row, as MASTER_SALES_RETAIL_SMARTAGENT's
    ''' does. Option BARCODESEARCH: "BARCODE" or "SHORTNAME" look up a product by that field, and
    ''' a batch product then opens its batches (a new batch may be made); "BATCH/PRODUCT" looks up
    ''' a batch by its number first, then a product without batches by its barcode. False when
    ''' nothing is found.
    ''' </summary>
    Function BARCODESEARCH(ByVal BARCODEVALUE As String, ByVal Indexfrom As String) As Boolean
        Dim PRODUCTID As Integer = 0
        Dim BARCODEOPTION As String = MAINFORM.GENERAL_OPTIONS_1("BARCODESEARCH")
        If BARCODEVALUE = "" Then Return False
        If BARCODEOPTION = "BATCH/PRODUCT" Then
            Dim BATCHID As Integer = Found_ID("Select ID From Master_BatchList Where BatchNo=@code", BARCODEVALUE)
            If BATCHID <> 0 Then Return BATCHIDSEARCH("SELECT", BATCHID, Indexfrom)
            PRODUCTID = Found_ID("Select ID From Master_Product Where Barcode=@code And Batch=0", BARCODEVALUE)
        ElseIf BARCODEOPTION = "BARCODE" Or BARCODEOPTION = "SHORTNAME" Then
            PRODUCTID = Found_ID("Select ID From Master_Product Where " & BARCODEOPTION & "=@code", BARCODEVALUE)
            If SingleInteger("Select Batch From Master_Product Where ID='" & PRODUCTID & "'", False) = 1 Then Return BATCHSEARCH("NEW", PRODUCTID, Indexfrom)
        End If
        If PRODUCTID = 0 Then Return False
        Grid_Row_Product_Only(0, Indexfrom, PRODUCTID)
        Return True
    End Function

    ''' <summary>The ID the query finds for the scanned code, 0 when none.</summary>
    Private Function Found_ID(ByVal SQL As String, ByVal Code As String) As Integer
        For Each R As DataRow In Get_Datatable(SQL, "@code", Code).Rows
            Return CInt(R(0))
        Next
        Return 0
    End Function

End Class

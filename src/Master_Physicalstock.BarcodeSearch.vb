Partial Public Class Master_Physicalstock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the current grid row from a batch, with quantity qty (1 when qty is 0). A comma list
    ''' of batch IDs (several batches picked in MASTER_BATCH) fills the current row with the first
    ''' batch and a new row with each of the others.
    ''' </summary>
    Public Sub Grid_Row_BatchAdd_Only(ByVal BatchValue As String, ByVal Indexfrom As String, ByVal qty As Decimal)
        Try
            For Each INS As Integer In Fill_Batch_Rows(PGrid, BatchValue, If(qty = 0, 1, qty))
                RowSummations(INS, "")
                Summations("")
                Check_Error_Grid(INS)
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

End Class

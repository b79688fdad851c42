' Fills and totals rows in two grids on a manufacturing form. RGrid rows are loaded from a
' product, and their net amounts are summed into RawAmount. PGrid rows are filled from a barcode,
' a product search or a batch picker. A barcode typed into PGrid reaches pBARCODESEARCH through
' PGrid_CellEndEdit, and the BARCODESEARCH option then routes it to pBATCHSEARCH, pBATCHIDSEARCH,
' ALTERNATEBARCODE_PRODUCTSEARCH or pPRODUCTSEARCH, each ending in PGrid_Row_Product_Only or
' PGrid_Row_BatchAdd_Only. The form fields CellEditEnded, p_OPRIndex and p_OPCIndex carry state
' between the grid's edit, enter and key events.
Partial Public Class Master_Manufacture_II
    Inherits System.Windows.Forms.Form
    Public Sub rGrid_Row_Product_Only(ByVal I As Integer, Optional ByVal Indexfrom As String = "", Optional ByVal ProductID As String = "")
        Try
            DT = Get_Datatable("Select ID as Product,Name,Parent,Package ,IsNull(InclRate,0) As InclRate ,IsNull(Weightscale,0) As Weightscale,DiscountRate,MRP,SalesRate ,Tax,PurchaseRate ,0 as Code,IsNull((Select Freeproductqty from Master_PriceList Where ID=MP.DefaultUnit),0) As Freeproductqty,Description from Master_Product mp Where ID='" & ProductID & "' ")
            If DT.Rows.Count = 0 Then Exit Sub
            Try
            Catch ex As Exception
            End Try
            ' The product ID goes in the cell Tag and the name in its Value, and the later queries
            ' here read the ID from the result row.
            RGrid.Rows(I).Cells("RProduct").Tag = DT.Rows(0).Item("Product")
            RGrid.CurrentCell = RGrid.Rows(I).Cells("RProduct")
            RGrid.Rows(I).Cells("RProduct").Value = DT.Rows(0).Item("Name")
            ' The row Tag keeps the product's Batch flag, which RGrid_RowSummations reads to
            ' choose which quantity the rate multiplies. A product with flag 0 gets batch number
            ' "BASE".
            RGrid.Rows(I).Tag = SingleInteger("Select  Batch From Master_Product Where ID='" & DT.Rows(0).Item("Product") & "'", False)
            If RGrid.Rows(I).Tag = 0 Then RGrid.Rows(I).Cells("RBatchNO").Value = "BASE"
            ' RUnitQty.Tag holds the Qty of the default unit's price-list entry, the factor that
            ' turns an entered quantity into unit quantity.
            RGrid.Rows(I).Cells("RUnitQty").Tag = SingleDouble("Select Qty from  Master_Pricelist Where  ID=( Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0).Item("Product") & "')")
            RGrid.Rows(I).Cells("RQuantity").Value = 0
            Try

                ' The company ID goes in the Tag and its name in the Value. A failure in either
                ' lookup is swallowed and leaves the company cells as they were.
                RGrid.Rows(I).Cells("RCompany").Tag = SingleString("Select Company From Master_Product where ID='" & DT.Rows(0).Item("Product") & "'")
                RGrid.Rows(I).Cells("RCompany").Value = SingleString("Select Name From Master_Company where ID='" & Val(RGrid.Rows(I).Cells("RCompany").Tag) & "'")
            Catch ex As Exception
            End Try
            ' Quantity was just set to 0, so the unit quantity starts at 0 whatever the factor in
            ' the Tag.
            RGrid.Rows(I).Cells("RUnitQty").Value = RGrid.Rows(I).Cells("RQuantity").Value * RGrid.Rows(I).Cells("RUnitQty").Tag
            Dim PriceListID As Integer
            ' The unit is chosen in this order: the product's DefaultUnit, then its price-list
            ' entry with Qty=1, then its lowest price-list ID. A zero at every step leaves
            ' PriceListID at 0.
            PriceListID = SingleInteger("Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0).Item("Product") & "'", False)
            If PriceListID = 0 Then PriceListID = SingleInteger("Select ID From Master_Pricelist where ProductName='" & DT.Rows(0).Item("Product") & "' And Qty=1", False)
            If PriceListID = 0 Then PriceListID = SingleInteger("Select Min(ID) From Master_Pricelist where ProductName='" & DT.Rows(0).Item("Product") & "'", False)
            Dim DT2 As New DataTable
            ' The unit name is shown, and the chosen price-list ID is kept in the Tag.
            RGrid.Rows(I).Cells("RUnit").Value = SingleString("Select (Select NAME From Master_Unit Where ID=P.Unit) from  Master_Pricelist P Where  ID=" & PriceListID)
            RGrid.Rows(I).Cells("RUnit").Tag = PriceListID
            DT2 = Get_Datatable("Select IsNull(SalesRate,0) As SalesRate,IsNull(SalesRate1,0) as SalesRate1,IsNull(SalesRate2,0) As SalesRate2,IsNull(SalesRate3,0) As SalesRate3,IsNull(PurchaseRate,0) As PurchaseRate,IsNull(MRPRate,0) AS MRPRate,IsNull(DiscountRate,0) AS DiscountRate,IsNull(Freeproduct,0) AS Freeproduct,IsNull(Freeproductqty,0) AS Freeproductqty  From Master_PriceList Where ID='" & PriceListID & "'")
            ' Rates are rounded to 2 places with Math.Round's default to-even rule, so 12.345
            ' becomes 12.34. When the price list has no row for PriceListID, the rate cells keep
            ' their values.
            For h As Integer = 0 To DT2.Rows.Count - 1
                RGrid.Rows(I).Cells("RSalesRate").Value = Math.Round(CDec(Val(DT2.Rows(0).Item("SalesRate"))), 2)
                RGrid.Rows(I).Cells("RPurchaseRate").Value = Math.Round(CDec(Val(DT2.Rows(0).Item("PurchaseRate"))), 2)
            Next
            ' Recomputes this row's net amount and the grid total from the values just set.
            RGrid_RowSummations(RGrid.Rows(I).Index)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets rNetAmount of row RN to quantity times purchase rate; Sender is not read. The total is
    ''' re-summed in Finally, so RawAmount is refreshed even when the row calculation throws.
    ''' </summary>
    Public Sub RGrid_RowSummations(ByVal RN As Integer, Optional ByVal Sender As String = "")
        Dim RQty As Decimal = 0
        Dim RUnitqty As Decimal = 0
        Dim Rate As Decimal = 0
        Dim AMount As Decimal = 0
        Dim MRPRate As Decimal = 0
        Dim HSN As Decimal = 0
        Dim TXRate As Decimal = 0
        Dim CGAmount As Decimal = 0
        Dim SGAmount As Decimal = 0
        Dim NAmt As Decimal
        Try
            ' Unit quantity is quantity times the factor in the Tag, e.g. 3 × 12 = 36. Val turns a
            ' blank cell into 0.
            RGrid.Rows(RN).Cells("rUnitQty").Value = Val(RGrid.Rows(RN).Cells("rQuantity").Value) * Val(RGrid.Rows(RN).Cells("rUnitQty").Tag)
            Rate = Val(RGrid.Rows(RN).Cells("rPurchaserate").Value)
            RGrid.Rows(RN).Cells("rUnitQty").Value = RGrid.Rows(RN).Cells("rQuantity").Value * RGrid.Rows(RN).Cells("rUnitQty").Tag
            RQty = Val(RGrid.Rows(RN).Cells("rUnitQty").Value)
            ' A batch product (row Tag 1) prices the unit quantity, and any other row prices the
            ' entered quantity. With quantity 3, factor 12 and rate 2.50, that gives 36 × 2.50 =
            ' 90 or 3 × 2.50 = 7.50.
            If RGrid.Rows(RN).Tag = 1 Then
                RUnitqty = Val(RGrid.Rows(RN).Cells("rUnitQty").Value)
            Else
                RUnitqty = Val(RGrid.Rows(RN).Cells("rQuantity").Value)
            End If
            NAmt = RUnitqty * Rate
            RGrid.Rows(RN).Cells("rNetAmount").Value = NAmt
        Catch ex As Exception
        Finally
            ' Nothing resets the Decimal to 0, and blank net-amount cells add 0 through Val, so
            ' the total covers only the filled rows.
            NAmt = Nothing
            For i As Integer = 0 To RGrid.Rows.Count - 1
                NAmt = NAmt + Val(RGrid.Rows(i).Cells("rNetAmount").Value)
            Next
            RawAmount.Text = NAmt
        End Try
    End Sub
    ''' <summary>
    ''' CellEditEnded = 1 tells PGrid_KeyDown that an edit has just finished. Quantity, rate and
    ''' amount edits recompute the row. A barcode edit runs pBARCODESEARCH on the current row, and
    ''' the same Left keystroke is sent whether or not it matched.
    ''' </summary>
    Public Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        CellEditEnded = 1
        Select Case PGrid.Columns(e.ColumnIndex).Name
            Case "PQuantity", "PPurchaseRate", "PNetAmount"
                PGrid_RowSummations(e.RowIndex, "")
                ErrorCheck("p", 0, 0)
            Case "PBarcode"
                If pBARCODESEARCH(PGrid.CurrentRow.Cells("PBarcode").Value, "Grid", PGrid.CurrentCell.RowIndex) Then
                    SendKeys.Send("{Left}")
                Else
                    SendKeys.Send("{Left}")
                End If
                ErrorCheck("p", 0, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Resets the entry cells of row RN. The "BASE" test reads PGrid.CurrentRow.Tag, so it uses the
    ''' current row's batch flag and not the flag of row RN.
    ''' </summary>
    Public Sub PGrid_Row_Clear(ByVal RN As Integer)
        PGrid.Rows(RN).Cells("PBatchNO").Value = ""
        If PGrid.CurrentRow.Tag = 0 Then PGrid.Rows(RN).Cells("PBatchNO").Value = "BASE"
        PGrid.Rows(RN).Cells("PQuantity").Value = 0
        PGrid.Rows(RN).Cells("PUnitQty").Value = 0
        PGrid.Rows(RN).Cells("PUnitQty").Tag = 0
        PGrid.Rows(RN).Cells("PUnit").Value = ""
        PGrid.Rows(RN).Cells("PUnit").Tag = ""
        PGrid.Rows(RN).Cells("PSalesRate").Value = ""
        PGrid.Rows(RN).Cells("PPurchaseRate").Value = 0
        PGrid.Rows(RN).Cells("PNetAmount").Value = 0
    End Sub
    ''' <summary>
    ''' GridName "P" records PGrid as the active grid after the highlight has moved.
    ''' </summary>
    Private Sub PGridInvoice_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        PGridcellenter()
        GridName = "P"
    End Sub
    ''' <summary>
    ''' Paints the current cell Goldenrod and gives the previous cell back the row's default
    ''' selection colour. The Rows.Count check skips the restore when the remembered row no longer
    ''' exists. The new position is then stored for the next call, and errors are swallowed.
    ''' </summary>
    Public Sub PGridcellenter()
        Try

            PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
            If PGrid.Rows.Count > p_OPRIndex Then
                PGrid.Rows(p_OPRIndex).Cells(p_OPCIndex).Style.SelectionBackColor = PGrid.CurrentRow.DefaultCellStyle.SelectionBackColor
            End If
            p_OPCIndex = PGrid.CurrentCell.ColumnIndex
            p_OPRIndex = PGrid.CurrentCell.RowIndex
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Enter on an empty product or barcode cell sends Left, clears CellEditEnded and stops.
    ''' Otherwise, Enter right after an edit sends one Left and clears the flag, so the next Enter
    ''' does not repeat it.
    ''' </summary>
    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PGrid.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Select Case PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name
                    Case "PProduct", "PBarcode"

                        If PGrid.CurrentCell.Value = "" Then
                            SendKeys.Send("{Left}")
                            CellEditEnded = 0
                            Exit Sub
                        End If
                End Select
            End If
        Catch ex As Exception

        End Try
        If e.KeyCode = Keys.Enter Then

            If CellEditEnded = 1 Then

                SendKeys.Send("{Left}")
                CellEditEnded = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' For a batch product this opens MASTER_BATCH in NEW mode with the barcode preset and
    ''' DUPLICATEBATCH on. It then adds the chosen batch to PGrid row r with the first dialog row's
    ''' BQty, or 0 if that value can't be read. It returns False only when the dialog is cancelled.
    ''' A non-batch product returns True without filling the grid.
    ''' </summary>
    Public Function ALTERNATEBARCODE_PRODUCTSEARCH(ByVal SearchPID As String, ByVal Barcode As String, ByVal INDEXFROM As String, ByVal r As Integer) As Boolean
        Dim PName As String = SingleString("Select Name from master_product where id='" & SearchPID & "'")
        Dim BatchDialog As New MASTER_BATCH
        BatchDialog.CompanyID = Val(MAINFORM.CompanyName.Tag)
        BatchDialog.UserID = Val(MAINFORM.Username.Tag)
        BatchDialog.VNo = TInvoice.Text
        BatchDialog.GridName = "MASTERBATCH_PURCHASE"
        BatchDialog.AccessibleDescription = "NEW"
        BatchDialog.Tag = SearchPID
        BatchDialog.AccessibleName = PName
        BatchDialog.AccessibleDefaultActionDescription = Barcode

        BatchDialog.DUPLICATEBATCH = True
        BatchDialog.BARCODESTRING = Barcode
        If SingleInteger("Select Batch From Master_Product Where ID='" & SearchPID & "'", False) = 1 Then
            If BatchDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim Qty As Decimal = 0
                Try
                    Qty = Val(BatchDialog.DGV.Rows(0).Cells("BQty").Value)
                Catch ex As Exception
                End Try
                PGrid_Row_BatchAdd_Only(BatchDialog.BATCHTXT.Tag, INDEXFROM, r, Qty)
            Else
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' The BARCODESEARCH option decides what the scanned value is matched against. An empty value
    ''' exits with the function's default result, False.
    ''' </summary>
    Public Function pBARCODESEARCH(ByVal BARCODEVALUE As String, ByVal Indexfrom As String, ByVal r As Integer) As Boolean
        Dim BARCODESTYLE As String
        Dim SEARCHID As Integer

        If BARCODEVALUE = "" Then
            Exit Function
        End If
        BARCODESTYLE = MAINFORM.GENERAL_OPTIONS_1.Item("BARCODESEARCH")
        If BARCODESTYLE = "BARCODE" Or BARCODESTYLE = "SHORTNAME" Then
            ' BARCODESTYLE is BARCODE or SHORTNAME here and is used as the column name. Single
            ' quotes are doubled so the value stays inside the SQL string literal.
            SEARCHID = SingleInteger("SELECT ID FROM MASTER_PRODUCT WHERE " & BARCODESTYLE & "='" & BARCODEVALUE.Replace("'", "''") & "'", False)
            If SingleInteger("Select Batch From Master_Product Where ID='" & SEARCHID & "'", False) = 1 Then
                Dim PBatchCount As Integer
                PBatchCount = SingleInteger("Select Count(*) From Master_BatchList Where Product='" & SEARCHID & "'", False)
                ' A batch product with no batches shows a message and returns False without
                ' opening the picker.
                If PBatchCount = 0 Then

                    MsgBox("No Batch Found")
                    Exit Function

                End If
                pBARCODESEARCH = pBATCHSEARCH("SELECT", SEARCHID, Indexfrom, r)
            Else
                ' For a non-batch product, a SEARCHID of 0 means no product matched.
                If Val(SEARCHID) = 0 Then
                    pBARCODESEARCH = False
                Else
                    PGrid_Row_Product_Only(r, Indexfrom, SEARCHID)
                    pBARCODESEARCH = True
                End If
            End If


        Else
            Dim BATCHID As Integer
            ' In BATCH/PRODUCT mode the value is tried first as a batch number, then as the
            ' barcode of a non-batch product, and last through the product search dialog.
            If BARCODESTYLE = "BATCH/PRODUCT" Then
                BATCHID = SingleInteger("SELECT ID FROM MASTER_BATCHLIST WHERE BATCHNO='" & BARCODEVALUE.Replace("'", "''") & "'", False)
                If BATCHID <> 0 Then
                    Dim PBatchCount As Integer
                    PBatchCount = SingleInteger("Select Count(*) From Master_BatchList Where ID='" & BATCHID & "'", False)
                    If PBatchCount = 0 Then
                        pBARCODESEARCH = pBATCHIDSEARCH("NEW", BATCHID, Indexfrom, r)
                    Else
                        ' With ALTERNATEBARCODE set to 1, BATCHID is reused to hold the batch's
                        ' product ID, and a new batch of that product is opened with this barcode.
                        If MAINFORM.GENERAL_OPTIONS_1.Item("ALTERNATEBARCODE") = 1 Then
                            BATCHID = SingleInteger("SELECT Product FROM MASTER_BATCHLIST WHERE BATCHNO='" & BARCODEVALUE.Replace("'", "''") & "'", False)
                            pBARCODESEARCH = ALTERNATEBARCODE_PRODUCTSEARCH(BATCHID, BARCODEVALUE, Indexfrom, r)
                        Else
                            pBARCODESEARCH = pBATCHIDSEARCH("SELECT", BATCHID, Indexfrom, r)
                        End If

                    End If
                ElseIf BATCHID = 0 Then
                    ' BATCHID is reused here to hold a product ID. Only products with BATCH=0 can
                    ' match.
                    BATCHID = SingleInteger("SELECT ID FROM MASTER_PRODUCT WHERE BARCODE='" & BARCODEVALUE.Replace("'", "''") & "' AND BATCH=0", False)
                    If BATCHID = 0 Then
                        ' When neither lookup matched, the result depends on what the user picks
                        ' in the product search dialog.
                        If pPRODUCTSEARCH(BARCODEVALUE, Indexfrom, r) = False Then
                            pBARCODESEARCH = False
                        Else
                            pBARCODESEARCH = True
                        End If
                    Else
                        PGrid_Row_Product_Only(r, Indexfrom, BATCHID)
                        pBARCODESEARCH = True
                    End If

                End If
            Else
                ' Any other option value does no lookup and reports no match.
                pBARCODESEARCH = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Opens the product search dialog for RGrid and strips "#" from the chosen name. A cancelled
    ''' dialog returns False. Creating a new product that can't then be found by name returns True
    ''' with the grid unchanged. A batch product adds the picked batch to row r, and any other
    ''' product fills RGrid's current row instead of r.
    ''' </summary>
    Public Function rPRODUCTSEARCH(ByVal BARCODE As String, ByVal INDEXFROM As String, ByVal r As Integer) As Boolean
        Using ProductSearch As New SEARCHDIALOG
        ProductSearch.Tag = "PRODUCT"
        ProductSearch.AccessibleDescription = "STOPENTER"
        ProductSearch.TITLELabel.Text = "PRODUCT NAME"
        If ProductSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
            ProductSearch.SEARCHTXT.Text = ProductSearch.SEARCHTXT.Text.Replace("#", "")
            ' No match in Master_Product and no ID picked opens EDIT_PRODUCT. The new product's ID
            ' is then found by the returned name.
            If SingleInteger("Select ID From Master_Product Where Name='" & ProductSearch.SEARCHTXT.Text.Replace("'", "''") & "'", False) = 0 And Val(ProductSearch.SEARCHTXT.Tag) = 0 Then
                Dim NAME As String
                NAME = EDIT_PRODUCT(0, ProductSearch.SEARCHTXT.Text)
                ProductSearch.SEARCHTXT.Text = NAME
                ProductSearch.SEARCHTXT.Tag = SingleInteger("Select Id from Master_product where name='" & ProductSearch.SEARCHTXT.Text.Replace("'", "''") & "'", False)
                If Val(ProductSearch.SEARCHTXT.Tag) <> 0 Then GoTo LINE1 Else Return True
            End If
LINE1:
            Dim ProductID As Integer = ProductSearch.SEARCHTXT.Tag
            Dim BatchDialog As New MASTER_BATCH
            BatchDialog.CompanyID = Val(MAINFORM.CompanyName.Tag)
            BatchDialog.UserID = Val(MAINFORM.Username.Tag)
            BatchDialog.VNo = TInvoice.Text
            BatchDialog.GridName = "MASTERBATCH_PURCHASE"
            ' The batch dialog opens in SELECT mode here, while pPRODUCTSEARCH opens it in NEW
            ' mode.
            BatchDialog.AccessibleDescription = "SELECT"
            BatchDialog.Tag = ProductID
            BatchDialog.AccessibleName = ProductSearch.SEARCHTXT.Text
            BatchDialog.AccessibleDefaultActionDescription = BARCODE

            If SingleInteger("Select Batch From Master_Product Where ID='" & ProductID & "'", False) = 1 Then
                If BatchDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    RGrid_Row_BatchAdd_Only(BatchDialog.BATCHTXT.Tag, INDEXFROM, r, 0D)
                Else
                    Return False
                End If
            Else
                rGrid_Row_Product_Only(RGrid.CurrentRow.Index, INDEXFROM, ProductID)

            End If
        Else
            Return False
        End If
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Same flow as rPRODUCTSEARCH but fills PGrid, and the batch dialog opens in NEW mode with the
    ''' barcode preset.
    ''' </summary>
    Public Function pPRODUCTSEARCH(ByVal BARCODE As String, ByVal INDEXFROM As String, ByVal r As Integer) As Boolean
        Using ProductSearch As New SEARCHDIALOG
        ProductSearch.Tag = "PRODUCT"
        ProductSearch.AccessibleDescription = "STOPENTER"
        ProductSearch.TITLELabel.Text = "PRODUCT NAME"
        If ProductSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
            ProductSearch.SEARCHTXT.Text = ProductSearch.SEARCHTXT.Text.Replace("#", "")
            If SingleInteger("Select ID From Master_Product Where Name='" & ProductSearch.SEARCHTXT.Text.Replace("'", "''") & "'", False) = 0 And Val(ProductSearch.SEARCHTXT.Tag) = 0 Then
                Dim NAME As String
                NAME = EDIT_PRODUCT(0, ProductSearch.SEARCHTXT.Text)
                ProductSearch.SEARCHTXT.Text = NAME
                ProductSearch.SEARCHTXT.Tag = SingleInteger("Select Id from Master_product where name='" & ProductSearch.SEARCHTXT.Text.Replace("'", "''") & "'", False)
                If Val(ProductSearch.SEARCHTXT.Tag) <> 0 Then GoTo LINE1 Else Return True
            End If
LINE1:
            Dim ProductID As Integer = ProductSearch.SEARCHTXT.Tag
            Dim BatchDialog As New MASTER_BATCH
            BatchDialog.CompanyID = Val(MAINFORM.CompanyName.Tag)
            BatchDialog.UserID = Val(MAINFORM.Username.Tag)
            BatchDialog.VNo = TInvoice.Text
            BatchDialog.GridName = "MASTERBATCH_PURCHASE"
            BatchDialog.AccessibleDescription = "NEW"
            BatchDialog.Tag = ProductID
            BatchDialog.AccessibleName = ProductSearch.SEARCHTXT.Text
            BatchDialog.AccessibleDefaultActionDescription = BARCODE

            If SingleInteger("Select Batch From Master_Product Where ID='" & ProductID & "'", False) = 1 Then
                If BatchDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    PGrid_Row_BatchAdd_Only(BatchDialog.BATCHTXT.Tag, INDEXFROM, r, 0D)
                Else
                    Return False
                End If
            Else
                ' A non-batch product fills PGrid's current row, not row r.
                PGrid_Row_Product_Only(PGrid.CurrentRow.Index, INDEXFROM, ProductID)

            End If
        Else
            Return False
        End If
        End Using
        Return True
    End Function

    ''' <summary>
    ''' AccessDesc is not read. It returns False when no batch has this ID or when anything throws.
    ''' Otherwise it adds the batch to row r and returns focus to PGrid when called from the grid.
    ''' </summary>
    Public Function pBATCHIDSEARCH(ByVal AccessDesc As String, ByVal BatchID As Integer, ByVal Indexfrom As String, ByVal r As Integer) As Boolean
        Try
            If SingleInteger("Select Count(*) From Master_BatchList Where ID='" & BatchID & "'", False) = 0 Then
                Return False
            End If
            PGrid_Row_BatchAdd_Only(BatchID, Indexfrom, r, 0D)
            If Indexfrom = "Grid" Then PGrid.Focus()
            Return True
        Catch ex As Exception
            Return False
        Finally
        End Try

    End Function
    ''' <summary>
    ''' Opens MASTER_BATCH with FirstStop set for the product's batches. It returns False before
    ''' showing the dialog when the product has no batches, and also when the dialog is cancelled,
    ''' the picked ID is not in Master_BatchList, or anything throws.
    ''' </summary>
    Public Function pBATCHSEARCH(ByVal AccessDesc As String, ByVal ProductID As Integer, ByVal Indexfrom As String, ByVal r As Integer) As Boolean
        Dim BatchDialog As New MASTER_BATCH
        BatchDialog.AccessibleDescription = AccessDesc
        BatchDialog.GridName = "MASTERBATCH_PURCHASE"
        BatchDialog.Tag = ProductID
        BatchDialog.FirstStop = True
        BatchDialog.AccessibleName = SingleString("SELECT NAME FROM MASTER_PRODUCT WHERE ID='" & ProductID & "'")
        If SingleInteger("Select Count(*) From Master_BatchList Where Product='" & ProductID & "'", False) = 0 Then

            Return False

        End If
        Try
            If BatchDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The dialog returns the picked batch ID in BATCHTXT.Tag, and it is checked
                ' against Master_BatchList before the row is filled.
                If SingleInteger("Select Count(*) From Master_BatchList Where ID='" & BatchDialog.BATCHTXT.Tag & "'", False) = 0 Then
                    Return False
                End If
                PGrid_Row_BatchAdd_Only(BatchDialog.BATCHTXT.Tag, Indexfrom, r, 0D)
                If Indexfrom = "Grid" Then PGrid.Focus()
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
        End Try
    End Function
End Class

' Resolves a scanned or typed value to a product or stock batch and adds it as a line in the sales
' grid PGrid. BARCODESEARCH is the entry point. It reads the BARCODESEARCH general option, runs a
' lookup and then hands off to BATCHSEARCH, BATCHIDSEARCH or PRODUCTSEARCH. Those functions place
' the line through Grid_Row_BatchAdd_Only or Grid_Row_Product_Only. PRODUCTSEARCH is the fallback:
' it opens a search dialog and can open the product editor to create a missing product. BATCHEXIST
' and PRODUCTEXIST scan rows already in the grid to merge quantities or to find where an item
' sits.
Imports System.Data.SqlClient
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its Text is passed as VNo to every MASTER_BATCH dialog opened here.
    ''' </summary>
    Public WithEvents TInvoice As System.Windows.Forms.Label

    ''' <summary>
    ''' Returns False when the dialog is cancelled, the name is blank, the editor returns nothing or
    ''' the batch dialog is cancelled. Otherwise it returns True, including when a newly created
    ''' product cannot be found again and nothing is added.
    ''' </summary>
    Function PRODUCTSEARCH(ByVal BARCODE As String, ByVal INDEXFROM As String) As Boolean
        Dim SELECTQUERY, PRODUCTNAME, BATCHSTATUS As String
        Using SEARCHFORM As New SEARCHDIALOG
        Dim PRODUCTID As Integer
        SEARCHFORM.Tag = "PRODUCT"
        SEARCHFORM.AccessibleDescription = "STOPENTER"
        SEARCHFORM.TITLELabel.Text = "PRODUCT NAME"
        SEARCHFORM.TSearchValue = BARCODE
        If SEARCHFORM.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Spaces are ignored for the blank test, so a name of only spaces counts as blank and
            ' returns False.
            If SEARCHFORM.SEARCHTXT.Text.Replace(" ", "") = "" Then Return False
            ' '#' characters are stripped before the name is used in queries and passed to the
            ' editor.
            SEARCHFORM.SEARCHTXT.Text = SEARCHFORM.SEARCHTXT.Text.Replace("#", "")
            ' When the typed name has no Master_Product match and the picker gave no ID, the
            ' product editor opens; an empty result leaves the function returning False.
            If SingleInteger("Select ID From Master_Product Where Name='" & SEARCHFORM.SEARCHTXT.Text.Replace("'", "''") & "'", False) = 0 And Val(SEARCHFORM.SEARCHTXT.Tag) = 0 Then
                PRODUCTNAME = EDIT_PRODUCT(0, SEARCHFORM.SEARCHTXT.Text)
                If PRODUCTNAME = "" Then
                    Exit Function
                Else
                    SEARCHFORM.SEARCHTXT.Text = PRODUCTNAME
                    ' The ID is read again by the name the editor returned. If it is still 0, the
                    ' next line returns True without adding a grid line.
                    SEARCHFORM.SEARCHTXT.Tag = SingleInteger("Select Id from Master_product where name='" & SEARCHFORM.SEARCHTXT.Text.Replace("'", "''") & "'", False)
                    If Val(SEARCHFORM.SEARCHTXT.Tag) = 0 Then Return True
                End If
            End If

            ' Tag holds either the ID the picker chose or the ID read back after the editor.
            ' Visual Basic converts it to Integer implicitly.
            PRODUCTID = SEARCHFORM.SEARCHTXT.Tag
            Dim BATCH As New MASTER_BATCH

            BATCH.VNo = TInvoice.Text
            BATCH.GridName = "MASTERBATCH_SALES"
            BATCH.AccessibleDescription = "NEW"
            BATCH.Tag = PRODUCTID
            BATCH.AccessibleName = SEARCHFORM.SEARCHTXT.Text
            BATCH.AccessibleDefaultActionDescription = BARCODE

            ' A Batch value of 1 marks a batch-tracked product, which needs a batch picked before
            ' a line can be added.
            If SingleInteger("Select Batch From Master_Product Where ID='" & PRODUCTID & "'", False) = 1 Then
                If BATCH.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim AQUANTITY As Decimal = 0.0
                    Try
                        ' If the batch grid has no rows, or BQty cannot be read, the exception is
                        ' swallowed and the quantity stays 0.
                        AQUANTITY = Val(BATCH.DGV.Rows(0).Cells("BQty").Value)
                    Catch ex As Exception
                    End Try

                    Grid_Row_BatchAdd_Only(BATCH.BATCHTXT.Tag, INDEXFROM, AQUANTITY)
                Else
                    Return False
                End If

            Else
                ' Non-batch products go into the grid's current row, so PGrid must have a current
                ' row at this point.
                Grid_Row_Product_Only(PGrid.CurrentRow.Index, INDEXFROM, PRODUCTID)
            End If

        Else
            Return False
        End If
        End Using
        Return True
    End Function
    ''' <summary>
    ''' An empty value exits at once with the default result False. So does a batch product that has
    ''' no batches.
    ''' </summary>
    Function BARCODESEARCH(ByVal BARCODEVALUE As String, ByVal Indexfrom As String) As Boolean
        Dim PRODUCTID, CNT As Integer
        Dim BARCODEOPTION As String
        If BARCODEVALUE = "" Then
            Exit Function
        End If
        BARCODEOPTION = MAINFORM.GENERAL_OPTIONS_1("BARCODESEARCH")
        If BARCODEOPTION = "BARCODE" Or BARCODEOPTION = "SHORTNAME" Then
            ' The option text is inserted as the column name, so only the two values tested above
            ' ever reach the query.
            PRODUCTID = SingleInteger("SELECT ID FROM MASTER_PRODUCT WHERE " & BARCODEOPTION & "='" & BARCODEVALUE.Replace("'", "''") & "'", False)
            ' An unknown barcode gives PRODUCTID 0, which fails the Batch test. The else branch
            ' then returns False.
            If SingleInteger("Select Batch From Master_Product Where ID='" & PRODUCTID & "'", False) = 1 Then
                CNT = SingleInteger("Select Count(*) From Master_BatchList Where Product='" & PRODUCTID & "'", False)
                If CNT = 0 Then
                    MsgBox("No Batch Found")
                Else
                    BARCODESEARCH = BATCHSEARCH("NEW", PRODUCTID, Indexfrom)
                End If
            Else
                If Val(PRODUCTID) = 0 Then
                    BARCODESEARCH = False
                    Exit Function
                End If
                Grid_Row_Product_Only(0, Indexfrom, PRODUCTID)
                BARCODESEARCH = True
                Exit Function
            End If
        ElseIf BARCODEOPTION = "BATCH/PRODUCT" Then

            ' In this branch PRODUCTID holds a Master_BatchList ID, not a product ID.
            PRODUCTID = SingleInteger("SELECT ID FROM MASTER_BATCHLIST WHERE BATCHNO='" & BARCODEVALUE.Replace("'", "''") & "'", False)
            If Not PRODUCTID = 0 Then
                ' The ID was read from this same table just above, so the count is normally 1 and
                ' the "SELECT" call further down runs.
                CNT = SingleInteger("Select Count(*) From Master_BatchList Where ID='" & PRODUCTID & "'", False)
                If CNT = 0 Then
                    BARCODESEARCH = BATCHIDSEARCH("NEW", PRODUCTID, Indexfrom)
                    Exit Function
                End If

                BARCODESEARCH = BATCHIDSEARCH("SELECT", PRODUCTID, Indexfrom)
            ElseIf PRODUCTID = 0 Then
                ' The fallback matches only products with Batch=0. A batch product's own barcode
                ' does not resolve here and goes to the search dialog instead.
                PRODUCTID = SingleInteger("SELECT ID FROM MASTER_PRODUCT WHERE BARCODE='" & BARCODEVALUE.Replace("'", "''") & "' AND BATCH=0", False)
                If PRODUCTID = 0 Then
                    ' The scanned text is preloaded into the search dialog as its search value.
                    If PRODUCTSEARCH(BARCODEVALUE, Indexfrom) = False Then
                        BARCODESEARCH = False
                    Else
                        BARCODESEARCH = True
                    End If
                Else
                    Grid_Row_Product_Only(0, Indexfrom, PRODUCTID)
                    BARCODESEARCH = True
                End If
            End If
        Else
            BARCODESEARCH = False
        End If

    End Function

    ''' <summary>
    ''' TYPE picks the mode. "Qty" adds QTY to the Quantity of the first row whose BatchNo cell Tag
    ''' matches, so QTY 2 plus an existing 3 returns 5. "FQty" does the same with FreeProductQty,
    ''' but only while the FreeProduct column is visible. "ExistQty" returns the matching row index.
    ''' With no match, or with any other TYPE, QTY comes back unchanged.
    ''' </summary>
    Function BATCHEXIST(ByVal BatchNo As Integer, ByVal QTY As Double, ByVal TYPE As String) As Double
        '--------------------- Check the particular "RETAIL/Batch" already exist in the grid.if exist then add the qty value only  
        Dim K As Integer = 0
        Dim FQTY, Rowindex As Double
        Dim ALREADYEXIST As Boolean = False
        If TYPE = "Qty" Then
            BATCHEXIST = QTY
            ' The loop stops one row short of the grid's last row, so that row is never matched.
            For K = 0 To PGrid.Rows.Count - 2
                If Val(PGrid.Rows(K).Cells("BatchNo").Tag) = BatchNo Then
                    BATCHEXIST = QTY + Val(PGrid.Rows(K).Cells("Quantity").Value)
                    ALREADYEXIST = True
                    Exit For
                End If
            Next
            If ALREADYEXIST = True Then Return BATCHEXIST
        ElseIf TYPE = "FQty" Then
            FQTY = QTY
            If FreeProduct.Visible Then
                For K = 0 To PGrid.Rows.Count - 2
                    If Val(PGrid.Rows(K).Cells("BatchNo").Tag) = BatchNo Then
                        FQTY = QTY + Val(PGrid.Rows(K).Cells("FreeProductQty").Value)
                        ALREADYEXIST = True
                        Exit For
                    End If
                Next
                If ALREADYEXIST = True Then Return FQTY
            End If
        ElseIf TYPE = "ExistQty" Then
            BATCHEXIST = QTY
            Dim R As Integer = 0
            For R = 0 To PGrid.Rows.Count - 2
                If Val(PGrid.Rows(R).Cells("BatchNo").Tag) = BatchNo Then
                    Return R
                End If
            Next
            ' 10001 is the "not found" marker for ExistQty. Callers must compare against it,
            ' because row 0 is a valid result.
            Return 10001
        End If
        Return QTY
    End Function

    ''' <summary>
    ''' Works the same way as BATCHEXIST, but matches rows on the Product cell Tag instead of
    ''' BatchNo.
    ''' </summary>
    Function PRODUCTEXIST(ByVal ProductID As Integer, ByVal QTY As Double, ByVal TYPE As String) As Double
        '--------------------- Check the particular "RETAIL/Batch" already exist in the grid.if exist then add the qty value only  
        Dim K As Integer = 0
        Dim FQTY, Rowindex As Double
        Dim ALREADYEXIST As Boolean = False
        If TYPE = "Qty" Then
            PRODUCTEXIST = QTY
            For K = 0 To PGrid.Rows.Count - 2
                If Val(PGrid.Rows(K).Cells("Product").Tag) = ProductID Then
                    PRODUCTEXIST = QTY + Val(PGrid.Rows(K).Cells("Quantity").Value)
                    ALREADYEXIST = True
                    Exit For
                End If
            Next
            If ALREADYEXIST = True Then Return PRODUCTEXIST
        ElseIf TYPE = "FQty" Then
            FQTY = QTY
            If FreeProduct.Visible Then
                For K = 0 To PGrid.Rows.Count - 2
                    If Val(PGrid.Rows(K).Cells("Product").Tag) = ProductID Then
                        FQTY = QTY + Val(PGrid.Rows(K).Cells("FreeProductQty").Value)
                        ALREADYEXIST = True
                        Exit For
                    End If
                Next
                If ALREADYEXIST = True Then Return FQTY
            End If
        ElseIf TYPE = "ExistQty" Then
            PRODUCTEXIST = QTY
            Dim R As Integer = 0
            For R = 0 To PGrid.Rows.Count - 2
                If Val(PGrid.Rows(R).Cells("Product").Tag) = ProductID Then
                    Return R
                End If
            Next
            Return 10001
        End If
        Return QTY
    End Function
    ''' <summary>
    ''' The batch must exist and must pass the expiry rule and NEGATIVESTOCK before it is added with
    ''' quantity 0. Any exception returns False.
    ''' </summary>
    Function BATCHIDSEARCH(ByVal AccessDesc As String, ByVal BatchID As Integer, ByVal Indexfrom As String) As Boolean
        Dim BATCHNAME As String
        Try

            If SingleInteger("Select Count(*) From Master_BatchList Where ID='" & BatchID & "'", False) = 0 Then
                BATCHIDSEARCH = False
                Exit Function
            End If
            If MAINFORM.GENERAL_OPTIONS_1("EXPIRYPRODUCT") = "NOT ALLOW" Then
                ' Only a batch whose ExpiryDate is strictly before today is refused, so a batch
                ' expiring today is still accepted.
                If SingleInteger("Select Count(*) From Master_BatchList Where ID='" & BatchID & "' and ExpiryDate<'" & Format(Now, "MM/dd/yyyy") & "'", False) = 1 Then
                    MsgBox("Expiry stock not allowed")
                    BATCHIDSEARCH = False
                    Exit Function
                End If
            End If
            ' Returning here leaves the default result False and adds no line.
            If Not NEGATIVESTOCK("Master_BatchList", BatchID) Then Exit Function

            Grid_Row_BatchAdd_Only(BatchID, Indexfrom, 0.0)
            ' Focus goes back to the grid only when the call came from the grid.
            If Indexfrom = "Grid" Then PGrid.Focus()
            BATCHIDSEARCH = True
            Exit Function

        Catch ex As Exception
            BATCHIDSEARCH = False
            Exit Function
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Picks a batch for a product, checks it and adds it to the grid with quantity 0. It returns
    ''' False on every refusal, on cancel and on any exception after the batch is chosen.
    ''' </summary>
    Function BATCHSEARCH(ByVal AccessDesc As String, ByVal ProductID As Integer, ByVal Indexfrom As String) As Boolean

        Dim BATCHID As Integer = 0
        Dim BATCHNAME As String = ""
        ' Example: one batch with StopSales null and one with StopSales 1 gives a count of 1, so
        ' that batch is taken without a dialog. Two open batches, or none, lead to the dialog
        ' instead.
        If SingleInteger("Select Count(*) From Master_BatchList Where Product='" & ProductID & "' And IsNull(StopSales,0)=0", False) = 1 Then
            BATCHID = SingleInteger("Select ID From Master_BatchList Where Product='" & ProductID & "' And IsNull(StopSales,0)=0", False)
        Else
            ' Without batch tracking there is nothing to choose from, so the function returns
            ' False before any dialog opens.
            If SingleInteger("Select count(*) From Master_Product Where Batch=1 and ID='" & ProductID & "'", False) = 0 Then
                Return False
            End If
            Dim BATCH As New MASTER_BATCH

            BATCH.VNo = TInvoice.Text
            BATCH.GridName = "MASTERBATCH_SALES"
            BATCH.GridFrom = "SALES"
            BATCH.AccessibleDescription = AccessDesc
            BATCH.Tag = ProductID
            BATCH.AccessibleName = SingleString("Select Name From Master_Product Where ID='" & ProductID & "'")
            If BATCH.ShowDialog = Windows.Forms.DialogResult.OK Then
                BATCHID = BATCH.BATCHTXT.Tag

                ' BATCHNAME is set only on the dialog path. On the single-batch shortcut it stays
                ' empty, and the ID is used below.
                BATCHNAME = BATCH.BATCHTXT.AccessibleName
            Else
                Return False
            End If
        End If

        Try
            If SingleInteger("Select Count(*) From Master_BatchList Where ID='" & BATCHID & "'", False) = 0 Then
                Return False
            End If
            If MAINFORM.GENERAL_OPTIONS_1("EXPIRYPRODUCT") = "NOT ALLOW" Then
                ' The expiry cutoff here comes from DateValue.
                If SingleInteger("Select Count(*) From Master_BatchList Where ID='" & BATCHID & "' and ExpiryDate<'" & Format(DateValue, "MM/dd/yyyy") & "'", False) = 1 Then
                    MsgBox("Expiry stock not allowed")
                    Return False
                End If
            End If
            ' Unlike BATCHIDSEARCH, the NEGATIVESTOCK check runs only when TABLE is "SALESRETURN".
            If TABLE = "SALESRETURN" Then
                If Not NEGATIVESTOCK("Master_BatchList", BATCHID) Then Return False
            End If
            ' A missing AccessibleName is turned into "" so the Contains call below is not made on
            ' Nothing.
            If BATCHNAME Is Nothing Then BATCHNAME = ""
            ' When the name contains a comma, the whole text is passed in place of the numeric ID.
            If BATCHNAME.Contains(",") = True Then
                Grid_Row_BatchAdd_Only(BATCHNAME, Indexfrom, 0.0)
            Else
                Grid_Row_BatchAdd_Only(BATCHID, Indexfrom, 0.0)
            End If

            If Indexfrom = "Grid" Then PGrid.Focus()
            Return True
        Catch ex As Exception
            Return False

        End Try
    End Function

End Class

' Copies the row picked in the lookup grid CGrid into the current row of the entry grid PGrid, and
' keeps that row's rates, discounts and totals consistent. The key handler acts on every key
' press. For a Product or group pick it copies the highlighted lookup row at once, so moving
' through the list fills the row. Enter then commits the pick for the column named by PGridSearch
' and recomputes row and form totals. Grid_Row_Batch_Less keeps the percent and amount forms of
' the discount and the two deductions in step, and derives unit quantity and tax amount.
' Grid_Row_Clear resets a row before the product branches refill it, and relies on the row Tag
' being set beforehand.
Imports System.IO.File
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form


#Region "CGRID KEY TAB"
    ''' <summary>
    ''' Runs for every key, not only Enter. PGridSearch names the PGrid column that the lookup
    ''' serves, and decides which cells are written.
    ''' </summary>
    Private Sub CGrid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CGrid.KeyDown
        Try
            ' Before any key test, a Product pick rewrites the row. The product ID goes into the
            ' cell Tag and the name into Value. The location name is found through the product's
            ' Location field, and the batch number starts as "BASE".
            If PGridSearch = "Product" Then
                PGrid.CurrentRow.Cells("Product").Tag = CGrid.CurrentRow.Cells("ID").Value                'ID
                PGrid.CurrentRow.Cells("Product").Value = CGrid.CurrentRow.Cells("Name").Value  'Name
                PGrid.CurrentRow.Cells("Location").Value = SingleString("Select Name From Master_Location Where ID=(Select Location From Master_Product Where ID='" & PGrid.CurrentRow.Cells("Product").Tag & "')")
                PGrid.CurrentRow.Cells("BatchNO").Value = "BASE"
                ' The row Tag holds the product's Batch field. It must be set before
                ' Grid_Row_Clear, which reads it to decide whether BatchNO goes back to "BASE".
                PGrid.CurrentRow.Tag = SingleInteger("Select Batch From Master_Product Where ID='" & Val(PGrid.CurrentRow.Cells("Product").Tag) & "'", False)

                ' Grid_Row_Clear blanks Product.Value but leaves Product.Tag. The ID read on the
                ' next line therefore still holds the picked product, while the name just written
                ' is cleared again.
                Grid_Row_Clear(PGrid.CurrentRow.Index)
                Grid_Row_Product_Only(PGrid.CurrentRow.Index, "Grid", PGrid.CurrentRow.Cells("Product").Tag)
                RowSummations(PGrid.CurrentRow.Index, "")
                Summations("")

            ElseIf PGridSearch = Groupname.Name Then
                PGrid.CurrentRow.Cells(Groupname.Name).Tag = CGrid.CurrentRow.Cells("ID").Value                'ID
                PGrid.CurrentRow.Cells(Groupname.Name).Value = CGrid.CurrentRow.Cells("Name").Value
            End If

            ' Everything from here on happens only when Enter commits the pick.
            If (e.KeyCode = Keys.Enter) Then
                ' cgridoff stays 1 while the commit runs. It is reset after the block and also in
                ' the Catch, so a failure does not leave it set.
                cgridoff = 1
                CellEditEnded = 0
                If Grid_Search_By = "Body" Then
                    TAB_Enter_By = True
                    If Not CGrid Is Nothing Then

                        ' An empty lookup list commits nothing and skips the totals.
                        If CGrid.RowCount <> 0 Then
                            If PGridSearch = "BENEFIT" Then
                                PGrid.CurrentRow.Cells("BENEFIT").Tag = CGrid.CurrentRow.Cells("ID").Value                'ID
                                PGrid.CurrentRow.Cells("BENEFIT").Value = CGrid.CurrentRow.Cells("Name").Value  'Name
                                PGrid.Focus()

                            ElseIf PGridSearch = "Product" Then
                                '21ST OCT
                                cgridoff = 1
                                ' Enter repeats the product copy from the top of the handler, so
                                ' Product.Tag is the picked ID when the batch check below runs.
                                PGrid.CurrentRow.Cells("Product").Tag = CGrid.CurrentRow.Cells("ID").Value                'ID
                                PGrid.CurrentRow.Cells("Product").Value = CGrid.CurrentRow.Cells("Name").Value  'Name
                                PGrid.CurrentRow.Cells("Location").Value = SingleString("Select Name From Master_Location Where ID=(Select Location From Master_Product Where ID='" & PGrid.CurrentRow.Cells("Product").Tag & "')")
                                ' cgridoff is cleared before the focus change and the Tab, so that
                                ' move happens with the flag at 0.
                                cgridoff = 0
                                PGrid.Focus()
                                ' SendKeys.Send does not wait for the key to be processed, so the
                                ' rest of this branch runs before PGrid moves to the next cell.
                                SendKeys.Send("{Tab}")

                                PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
                                ' The product ID is captured before any clear, and stays 0 if the
                                ' conversion fails.
                                Dim tempProduct As Integer = 0
                                Try
                                    tempProduct = Val(PGrid.CurrentRow.Cells("Product").Tag)
                                Catch ex As Exception

                                End Try

                                ' The row is refilled from the product only when BATCHSEARCH
                                ' returns False. Otherwise the copied ID, name and location are
                                ' left as they are.
                                If BATCHSEARCH("SELECT", Val(PGrid.CurrentRow.Cells("Product").Tag), "Grid") = False Then
                                    PGrid.CurrentRow.Tag = SingleInteger("Select Batch From Master_Product Where ID='" & Val(PGrid.CurrentRow.Cells("Product").Tag) & "'", False)

                                    Grid_Row_Clear(PGrid.CurrentRow.Index)
                                    Grid_Row_Product_Only(PGrid.CurrentRow.Index, "Grid", tempProduct)
                                    Check_Error_Grid(PGrid.CurrentRow.Index, 0)
                                End If

                            ElseIf PGridSearch = "FreeProduct" Then
                                PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.CurrentRow.Cells("ID").Value                'ID
                                PGrid.CurrentRow.Cells("FreeProduct").Value = CGrid.CurrentRow.Cells("Name").Value  'Name
                                PGrid.Focus()

                            ElseIf PGridSearch = Groupname.Name Then
                                PGrid.CurrentRow.Cells(Groupname.Name).Tag = CGrid.CurrentRow.Cells("ID").Value                'ID
                                PGrid.CurrentRow.Cells(Groupname.Name).Value = CGrid.CurrentRow.Cells("Name").Value
                                PGrid.Focus()

                            ElseIf PGridSearch = "Salesman" Then
                                PGrid.CurrentRow.Cells("Salesman").Tag = CGrid.CurrentRow.Cells("ID").Value                'ID
                                PGrid.CurrentRow.Cells("Salesman").Value = CGrid.CurrentRow.Cells("Name").Value  'Name
                                PGrid.Focus()

                            ElseIf PGridSearch = "BatchNO" Then
                                ' The batch lookup's first column becomes the batch number. No ID
                                ' is stored in the Tag.
                                PGrid.CurrentRow.Cells("BatchNO").Value = CGrid.CurrentRow.Cells(0).Value()
                                PGrid.Focus()

                            ElseIf PGridSearch = "Unit" Then
                                ' The unit lookup is read by position: column 0 is the ID, column
                                ' 1 the unit name, and column 2 the quantity per unit, which goes
                                ' into UnitQty.Tag.
                                PGrid.CurrentRow.Cells("Unit").Tag = CGrid.CurrentRow.Cells(0).Value        'Tag = Id
                                PGrid.CurrentRow.Cells("Unit").Value = CGrid.CurrentRow.Cells(1).Value      'Value = UnitName
                                PGrid.CurrentRow.Cells("UnitQty").Tag = CGrid.CurrentRow.Cells(2).Value

                                ' The Batch flag is read again from the product, so the price
                                ' source below matches the current product even if the row Tag
                                ' changed.
                                PGrid.CurrentRow.Tag = SingleInteger("Select Batch from Master_Product Where ID='" & PGrid.CurrentRow.Cells(Product.Name).Tag & "'", False)
                                'PGrid.CurrentRow.Tag 0 mean- Brinjal
                                'PGrid.CurrentRow.Tag 1 mean- Camera

                                If PGrid.CurrentRow.Tag = 0 Then
                                    'Stock         = Qty * StockUnitQty * DefaultPurchaseRate
                                    'Not Batch Costing     1(Qty * DefaultPurchaseRate)

                                    If TPricelist.Text = "STANDARD" Then
                                        PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.CurrentRow.Cells(4).Value
                                    ElseIf TPricelist.Text = "PRICE1" Then
                                        PGrid.CurrentRow.Cells("SalesRate").Value = SingleDecimal("SELECT Salesrate1 FROM MASTER_PRICELIST Where ID='" & Val(PGrid.CurrentRow.Cells(Unit.Name).Tag) & "'")
                                    ElseIf TPricelist.Text = "PRICE2" Then
                                        PGrid.CurrentRow.Cells("SalesRate").Value = SingleDecimal("SELECT Salesrate2 FROM MASTER_PRICELIST Where ID='" & Val(PGrid.CurrentRow.Cells(Unit.Name).Tag) & "'")
                                    Else
                                        PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.CurrentRow.Cells("SalesRate").Value
                                    End If

                                    PGrid.CurrentRow.Cells("MRPRate").Value = CGrid.CurrentRow.Cells("MRPRate").Value  'No Need Condition

                                    PGrid.CurrentRow.Cells("DiscountRate").Value = CGrid.CurrentRow.Cells("DiscountRate").Value

                                    ' Columns 6 and 7 of the unit lookup give the free product ID
                                    ' and its quantity. The name is fetched separately by that ID.
                                    PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.CurrentRow.Cells(6).Value
                                    PGrid.CurrentRow.Cells("FreeProduct").Value = SingleString("Select Name From Master_Product Where ID='" & CGrid.CurrentRow.Cells(6).Value & "'")
                                    PGrid.CurrentRow.Cells("FreeProductQty").Tag = Val(CGrid.CurrentRow.Cells(7).Value)

                                    PGrid.CurrentRow.Cells("PurchaseRate").Value = CGrid.CurrentRow.Cells(8).Value  'No Need Condition
                                    ' Inclrate and its tooltip both take the chosen sales rate.
                                    ' Grid_Row_Batch_Less reads that tooltip as the price whenever
                                    ' Inclrate.Tag is 1.
                                    PGrid.CurrentRow.Cells("Inclrate").Value = PGrid.CurrentRow.Cells("SalesRate").Value

                                    PGrid.CurrentRow.Cells("Inclrate").ToolTipText = PGrid.CurrentRow.Cells("SalesRate").Value
                                    'BATCHCOSTING
                                Else
                                    ' A batch product's rates come from the batch list, looked up
                                    ' by BatchNo.Tag and scaled by the unit quantity. For example,
                                    ' a batch rate of 12 with UnitQty.Tag 10 gives 120. Each
                                    ' lookup has its own Try, so one failure leaves that cell
                                    ' unchanged and the others still run.
                                    Try
                                        PGrid.CurrentRow.Cells(SalesRate.Name).Value = Val(SingleDecimal("SELECT Salesrate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'") * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                                    Catch ex As Exception

                                    End Try

                                    Try

                                        PGrid.CurrentRow.Cells(PurchaseRate.Name).Value = Val(SingleDecimal("SELECT PurchaseRate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'") * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                                    Catch ex As Exception

                                    End Try


                                    Try
                                        PGrid.CurrentRow.Cells(MRPRate.Name).Value = Val(SingleDecimal("SELECT MRP FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'") * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                                    Catch ex As Exception

                                    End Try

                                    'No Need Condition
                                    Dim oldunit As Integer = PGrid.CurrentRow.Cells("Unit").Tag
                                    ' UnitQty.Tag is replaced by the price list quantity only
                                    ' after the three rates above have used the value from lookup
                                    ' column 2.
                                    PGrid.CurrentRow.Cells("UnitQty").Tag = SingleDecimal("SELECT Qty  FROM Master_Pricelist WHERE ID='" & Val(PGrid.CurrentRow.Cells("Unit").Tag) & "'")

                                End If
                                PGrid.Focus()

                            ElseIf PGridSearch = "TAX" Then
                                ' The tax lookup gives the ID, the name, and in column 2 the rate.
                                ' The rate is kept in TAXAmount.Tag, where the TAX branch of
                                ' Grid_Row_Batch_Less reads it as a percent.
                                PGrid.CurrentRow.Cells("TAX").Tag = CGrid.CurrentRow.Cells(0).Value()
                                PGrid.CurrentRow.Cells("TAX").Value = CGrid.CurrentRow.Cells(1).Value()

                                PGrid.CurrentRow.Cells("TAXAmount").Tag = CGrid.CurrentRow.Cells(2).Value()
                                PGrid.Focus()
                            End If
                            ' Totals are recomputed after every committed pick, with PGridSearch
                            ' passed as the changed column.
                            RowSummations(PGrid.CurrentRow.Index, PGridSearch)
                            Summations("")
                        End If 'RowCount
                    End If
                End If
                cgridoff = 0
            End If ' keyENter

        Catch ex As Exception
            ' Totals are still recomputed after a failure. The inner Try ignores a second failure,
            ' for example when PGrid has no current row.
            cgridoff = 0
            Try
                RowSummations(PGrid.CurrentRow.Index, PGridSearch)
                Summations("")
            Catch
            End Try
        End Try

    End Sub

#End Region

#Region "PURCHASE RETURN BATCH LESS CALCULATION & GRID ROW CLEAR"

    ''' <summary>
    ''' Recomputes the cells paired with the edited column ColumnName on PGrid's current row only. A
    ''' name that matches no branch changes nothing. Any exception is swallowed, which can leave a
    ''' pair half updated.
    ''' </summary>
    Public Sub Grid_Row_Batch_Less(ByVal ColumnName As String)
        Try
            Dim Price As Decimal
            Dim DiscountS, DiscountP, DiscountQ As Decimal
            Dim DeductionS1, DeductionP1, DeductionQ1 As Decimal
            Dim DeductionS2, DeductionP2, DeductionQ2 As Decimal
            ' SalesRate is read through Val. A cleared row holds "" here, which gives a price
            ' of 0.
            Price = Val(PGrid.CurrentRow.Cells("Salesrate").Value)

            ' Percent to amount: amount = price × percent / 100 × quantity. For example, 50 × 10 /
            ' 100 × 3 = 15.
            If ColumnName = "DiscountRate" Then
                'Multiply Purchaserate for pricebatchcosting
                If Val(PGrid.CurrentRow.Cells(Inclrate.Name).Tag) = 1 Then
                    Price = Val(PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText)
                End If

                DiscountP = Val(PGrid.CurrentRow.Cells("DiscountRate").Value)
                ' Quantity is used without Val, so a non-numeric quantity raises an error and ends
                ' the method through the Catch.
                DiscountQ = PGrid.CurrentRow.Cells("Quantity").Value

                ' Writing the converted value back turns blank or text input into a number, such
                ' as 0.
                PGrid.CurrentRow.Cells("DiscountRate").Value = DiscountP
                DiscountS = (((Price * (DiscountP / 100)) * DiscountQ))     'Percentare
                PGrid.CurrentRow.Cells("DiscountAmount").Value = DiscountS

            ElseIf ColumnName = "DiscountAmount" Then
                'Multiply Purchaserate for pricebatchcosting
                If Val(PGrid.CurrentRow.Cells(Inclrate.Name).Tag) = 1 Then
                    Price = Val(PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText)
                End If

                DiscountS = Val(PGrid.CurrentRow.Cells("DiscountAmount").Value)
                DiscountQ = PGrid.CurrentRow.Cells("Quantity").Value
                PGrid.CurrentRow.Cells("DiscountAmount").Value = DiscountS
                ' This is the reverse of the percent branch. For example, 15 * 100 / (100 * 3) =
                ' 5%. A zero price or quantity leaves the percent at 0.
                If Price * DiscountQ <> 0 Then DiscountP = (((DiscountS * 100) / (Price * DiscountQ)))     'Amount
                PGrid.CurrentRow.Cells("DiscountRate").Value = DiscountP

            ElseIf ColumnName = "Deductionrate1" Then
                'Deduction 1

                If Val(PGrid.CurrentRow.Cells(Inclrate.Name).Tag) = 1 Then
                    Price = Val(PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText)
                End If

                DeductionP1 = Val(PGrid.CurrentRow.Cells("Deductionrate1").Value)
                DeductionQ1 = PGrid.CurrentRow.Cells("Quantity").Value
                PGrid.CurrentRow.Cells("Deductionrate1").Value = DeductionP1

                ' The first deduction uses the same formula as the discount. For example, 50 × 2 /
                ' 100 × 3 = 3.
                DeductionS1 = ((Price * (DeductionP1 / 100)) * DeductionQ1)
                PGrid.CurrentRow.Cells("Deductionamount1").Value = DeductionS1
            ElseIf ColumnName = "Deductionamount1" Then
                'Multiply Purchaserate for pricebatchcosting

                If Val(PGrid.CurrentRow.Cells(Inclrate.Name).Tag) = 1 Then
                    Price = Val(PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText)
                End If

                DeductionS1 = Val(PGrid.CurrentRow.Cells("Deductionamount1").Value)
                DeductionQ1 = PGrid.CurrentRow.Cells("Quantity").Value
                PGrid.CurrentRow.Cells("Deductionamount1").Value = DeductionS1

                ' A zero price or quantity leaves the percent at 0 here as well.
                If Price * DeductionQ1 <> 0 Then DeductionP1 = (((DeductionS1 * 100) / (Price * DeductionQ1)))
                PGrid.CurrentRow.Cells("Deductionrate1").Value = DeductionP1

                'deduction 2
            ElseIf ColumnName = "Deductionrate2" Then

                If Val(PGrid.CurrentRow.Cells(Inclrate.Name).Tag) = 1 Then
                    Price = Val(PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText)
                End If

                DeductionP2 = Val(PGrid.CurrentRow.Cells("Deductionrate2").Value)
                DeductionQ2 = PGrid.CurrentRow.Cells("Quantity").Value
                PGrid.CurrentRow.Cells("Deductionrate2").Value = DeductionP2

                ' The second deduction repeats the same percent-to-amount calculation in its own
                ' pair of cells.
                DeductionS2 = ((Price * (DeductionP2 / 100)) * DeductionQ2)
                PGrid.CurrentRow.Cells("Deductionamount2").Value = DeductionS2
            ElseIf ColumnName = "Deductionamount2" Then
                'Multiply Purchaserate for pricebatchcosting

                If Val(PGrid.CurrentRow.Cells(Inclrate.Name).Tag) = 1 Then
                    Price = Val(PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText)
                End If

                DeductionS2 = Val(PGrid.CurrentRow.Cells("Deductionamount2").Value)
                DeductionQ2 = PGrid.CurrentRow.Cells("Quantity").Value
                PGrid.CurrentRow.Cells("Deductionamount2").Value = DeductionS2

                ' A zero price or quantity leaves the percent at 0 here as well.
                If Price * DeductionQ2 <> 0 Then DeductionP2 = (((DeductionS2 * 100) / (Price * DeductionQ2)))
                PGrid.CurrentRow.Cells("Deductionrate2").Value = DeductionP2

            ElseIf ColumnName = "Unit" Then
                ' The unit quantity cell holds quantity × units per pack. For example, 4 × 12 =
                ' 48.
                PGrid.CurrentRow.Cells("UnitQty").Value = PGrid.CurrentRow.Cells("Quantity").Value * PGrid.CurrentRow.Cells("UnitQty").Tag

            ElseIf ColumnName = "TAX" Then
                ' Tax amount = TAXAmount.Tag percent of (PurchaseRate − DiscountRate). For
                ' example, 5 / 100 × (200 − 20) = 9.
                PGrid.CurrentRow.Cells("TAXAmount").Value = ((Val(PGrid.CurrentRow.Cells("TAXAmount").Tag) / 100) * (PGrid.CurrentRow.Cells("Purchaserate").Value - Val(PGrid.CurrentRow.Cells("DiscountRate").Value)))

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Resets every listed cell of row RN to "" or 0. It leaves Product.Tag, Location and the row
    ''' Tag untouched, so callers can still read the product ID and batch flag after the clear.
    ''' </summary>
    Public Sub Grid_Row_Clear(ByVal RN As Integer)
        PGrid.Rows(RN).Cells("CID").Value = "" ' CompanyCategory
        PGrid.Rows(RN).Cells("Company").Value = "" '   Company
        PGrid.Rows(RN).Cells("Product").Value = "" '   Product
        PGrid.Rows(RN).Cells("Package").Value = ""
        PGrid.Rows(RN).Cells("BatchNO").Value = ""

        ' The row Tag is the product's Batch flag. A value of 0 sets the batch number back to
        ' "BASE". A Tag that was never set (Nothing) also equals 0 in Visual Basic and takes this
        ' branch.
        If PGrid.Rows(RN).Tag = 0 Then
            PGrid.Rows(RN).Cells("BatchNO").Value = "BASE"
        End If

        ' Quantity and UnitQty restart at 0, so the Unit branch of Grid_Row_Batch_Less yields 0
        ' until both are filled.
        PGrid.Rows(RN).Cells("Quantity").Value = 0

        PGrid.Rows(RN).Cells("UnitQty").Value = 0
        PGrid.Rows(RN).Cells("UnitQty").Tag = 0
        PGrid.Rows(RN).Cells("Unit").Value = ""
        PGrid.Rows(RN).Cells("Unit").Tag = ""

        ' SalesRate is cleared to "", not 0, which Grid_Row_Batch_Less reads as a price of 0 until a
        ' rate is filled.
        PGrid.Rows(RN).Cells("SalesRate").Value = ""
        PGrid.Rows(RN).Cells("MRPRate").Value = ""
        PGrid.Rows(RN).Cells("Code").Value = ""
        ' PurchaseRate is reset to 0, so the TAX branch of Grid_Row_Batch_Less gets a numeric rate
        ' on a cleared row.
        PGrid.Rows(RN).Cells("PurchaseRate").Value = 0
        PGrid.Rows(RN).Cells("DiscountAmount").Value = 0
        PGrid.Rows(RN).Cells("DiscountRate").Value = 0

        PGrid.Rows(RN).Cells("Deductionamount1").Value = 0
        PGrid.Rows(RN).Cells("Deductionrate1").Value = 0
        'deduction 2 clear
        PGrid.Rows(RN).Cells("Deductionamount2").Value = 0
        PGrid.Rows(RN).Cells("Deductionrate2").Value = 0

        ' Tax and free product are cleared in both Value and Tag, so the rate from a previous tax
        ' pick does not carry over to the new product.
        PGrid.Rows(RN).Cells("TaxAmount").Value = 0
        PGrid.Rows(RN).Cells("Tax").Value = ""
        PGrid.Rows(RN).Cells("Tax").Tag = ""
        PGrid.Rows(RN).Cells("FreeProduct").Value = ""
        PGrid.Rows(RN).Cells("FreeProduct").Tag = ""
        PGrid.Rows(RN).Cells("FreeProductQty").Value = 0
        PGrid.Rows(RN).Cells("Gross").Value = 0

        PGrid.Rows(RN).Cells("NetAmount").Value = 0
        PGrid.Rows(RN).Cells("OrderDeliveryVNo").Value = ""
        PGrid.Rows(RN).Cells("Variance").Value = 0
        ' Remarks1 is reset to the number 0, while the other text cells get an empty string.
        PGrid.Rows(RN).Cells("Remarks1").Value = 0

        PGrid.Rows(RN).Cells("BDescription").Value = ""

    End Sub

#End Region

End Class

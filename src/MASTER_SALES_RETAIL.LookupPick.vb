' Handles the retail sales form's lookup grid CGrid and the line-item grid PGrid that it fills.
' When Enter is pressed in CGrid, the selected lookup row is written into the PGrid cell named by
' PGridSearch. Usually the record ID goes into that cell's Tag and the display name into its
' Value, and product and unit picks fetch further values by SQL. After each pick, RowSummations
' and Summations recompute the row and the form totals. Grid_Row_Batch_Less keeps paired
' percentage and amount cells of the current row in step. Grid_Row_Clear blanks a row and relies
' on the row's Tag being set first, because a Tag of 0 makes the batch read BASE.
Partial Public Class MASTER_SALES_RETAIL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lookup list shown while a PGrid cell is being searched; it is declared WithEvents so that
    ''' CGrid_KeyDown can handle its keys.
    ''' </summary>
    Public WithEvents CGrid As MyDataGridView
    ''' <summary>
    ''' Its Text (STANDARD, PRICE1, PRICE2 or anything else) decides where a unit pick takes the
    ''' sales rate from.
    ''' </summary>
    Private WithEvents TPricelist As Label

    ''' <summary>
    ''' Commits the highlighted lookup row on Enter. Nothing happens unless Grid_Search_By is "Body"
    ''' and CGrid has at least one row. Any exception is swallowed, so a failed pick leaves the
    ''' cells that were already written in place.
    ''' </summary>
    Private Sub CGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CGrid.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CellEditEnded = 0
                If Grid_Search_By = "Body" Then
                    TAB_Enter_By = True
                    If Not CGrid Is Nothing Then
                        If CGrid.RowCount <> 0 Then
                            If PGridSearch = "BENEFIT" Then
                                ' Tag/Value pattern used by most branches: the Tag keeps the ID
                                ' for later queries and the Value shows the name.
                                PGrid.CurrentRow.Cells("BENEFIT").Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells("BENEFIT").Value = CGrid.CurrentRow.Cells("Name").Value
                                PGrid.Focus()

                            ElseIf PGridSearch = "Product" Then
                                PGrid.CurrentRow.Cells("Product").Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells("Product").Value = CGrid.CurrentRow.Cells("Name").Value
                                ' The nested subquery turns the product ID into its location name
                                ' in one round trip.
                                PGrid.CurrentRow.Cells("Location").Value = SingleString("Select Name From Master_Location Where ID=(Select Location From Master_Product Where ID='" & PGrid.CurrentRow.Cells("Product").Tag & "')")
                                PGrid.Focus()

                                ' PID stays 0 if the Tag cannot be converted. Val returns 0 for
                                ' non-numeric text, and an overflow from CInt is caught.
                                Dim PID As Integer = 0
                                Try
                                    PID = CInt(Val(PGrid.CurrentRow.Cells("Product").Tag))
                                Catch ex As Exception
                                End Try

                                ' Only when BATCHSEARCH returns False for the product is the row
                                ' rebuilt here from the product alone.
                                If BATCHSEARCH("SELECT", CInt(Val(PGrid.CurrentRow.Cells("Product").Tag)), "Grid") = False Then
                                    ' The row Tag must be set before Grid_Row_Clear runs, because
                                    ' Grid_Row_Clear reads it to decide whether BatchNO becomes
                                    ' "BASE".
                                    PGrid.CurrentRow.Tag = SingleInteger("Select Batch From Master_Product Where ID='" & Val(PGrid.CurrentRow.Cells("Product").Tag) & "'", False)
                                    Grid_Row_Clear(PGrid.CurrentRow.Index)
                                    Grid_Row_Product_Only(PGrid.CurrentRow.Index, "Grid", CStr(PID))
                                    Check_Error_Grid(PGrid.CurrentRow.Index)
                                End If

                            ElseIf PGridSearch = "FreeProduct" Then
                                PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells("FreeProduct").Value = CGrid.CurrentRow.Cells("Name").Value
                                PGrid.Focus()

                            ElseIf PGridSearch = Groupname.Name Then
                                PGrid.CurrentRow.Cells(Groupname.Name).Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells(Groupname.Name).Value = CGrid.CurrentRow.Cells("Name").Value
                                PGrid.Focus()

                            ElseIf PGridSearch = "Salesman" Then
                                PGrid.CurrentRow.Cells("Salesman").Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells("Salesman").Value = CGrid.CurrentRow.Cells("Name").Value
                                PGrid.Focus()

                            ElseIf PGridSearch = "BatchNO" Then
                                ' Only the batch text is copied; the BatchNo Tag that the Unit
                                ' branch reads is not touched here.
                                PGrid.CurrentRow.Cells("BatchNO").Value = CGrid.CurrentRow.Cells(0).Value
                                PGrid.Focus()

                            ElseIf PGridSearch = "Unit" Then
                                ' For unit lookups, CGrid is read by column position: 0 is the
                                ' unit ID, 1 its name and 2 the quantity per unit. Columns 4 and
                                ' 6–8 are used below.
                                PGrid.CurrentRow.Cells("Unit").Tag = CGrid.CurrentRow.Cells(0).Value
                                PGrid.CurrentRow.Cells("Unit").Value = CGrid.CurrentRow.Cells(1).Value
                                PGrid.CurrentRow.Cells("UnitQty").Tag = CGrid.CurrentRow.Cells(2).Value

                                ' A row Tag of 0 marks a row without a batch. Its rates come from
                                ' the lookup row or the price list, while other rows take batch
                                ' rates from Master_Batchlist.
                                If PGrid.CurrentRow.Tag = 0 Then
                                    If TPricelist.Text = "STANDARD" Then
                                        PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.CurrentRow.Cells(4).Value
                                    ElseIf TPricelist.Text = "PRICE1" Then
                                        ' PRICE1 and PRICE2 look up the alternative rate by the
                                        ' price-list ID held in the Unit Tag.
                                        PGrid.CurrentRow.Cells("SalesRate").Value = SingleDecimal("SELECT Salesrate1 FROM MASTER_PRICELIST Where ID='" & Val(PGrid.CurrentRow.Cells(Unit.Name).Tag) & "'")
                                    ElseIf TPricelist.Text = "PRICE2" Then
                                        PGrid.CurrentRow.Cells("SalesRate").Value = SingleDecimal("SELECT Salesrate2 FROM MASTER_PRICELIST Where ID='" & Val(PGrid.CurrentRow.Cells(Unit.Name).Tag) & "'")
                                    Else
                                        PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.CurrentRow.Cells("SalesRate").Value
                                    End If
                                    PGrid.CurrentRow.Cells("MRPRate").Value = CGrid.CurrentRow.Cells("MRPRate").Value
                                    PGrid.CurrentRow.Cells("DiscountRate").Value = CGrid.CurrentRow.Cells("DiscountRate").Value
                                    PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.CurrentRow.Cells(6).Value
                                    PGrid.CurrentRow.Cells("FreeProduct").Value = SingleString("Select Name From Master_Product Where ID='" & CGrid.CurrentRow.Cells(6).Value & "'")
                                    PGrid.CurrentRow.Cells("FreeProductQty").Tag = Val(CGrid.CurrentRow.Cells(7).Value)
                                    PGrid.CurrentRow.Cells("PurchaseRate").Value = CGrid.CurrentRow.Cells(8).Value
                                    ' Inclrate copies whichever sales rate was chosen above, and
                                    ' its tooltip shows the same figure as text.
                                    PGrid.CurrentRow.Cells("Inclrate").Value = PGrid.CurrentRow.Cells("SalesRate").Value
                                    PGrid.CurrentRow.Cells("Inclrate").ToolTipText = CStr(PGrid.CurrentRow.Cells("SalesRate").Value)
                                Else
                                    Try
                                        ' The batch rate is scaled by the quantity per unit taken
                                        ' from CGrid column 2. For example, a batch rate of 10
                                        ' with 12 per unit gives 120. Each rate has its own Try,
                                        ' so one failed query does not stop the others.
                                        PGrid.CurrentRow.Cells(SalesRate.Name).Value = Val(Convert.ToDouble(SingleDecimal("SELECT Salesrate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'")) * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                                    Catch ex As Exception
                                    End Try

                                    Try
                                        PGrid.CurrentRow.Cells(PurchaseRate.Name).Value = Val(Convert.ToDouble(SingleDecimal("SELECT PurchaseRate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'")) * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                                    Catch ex As Exception
                                    End Try

                                    Try
                                        PGrid.CurrentRow.Cells(MRPRate.Name).Value = Val(Convert.ToDouble(SingleDecimal("SELECT MRP FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'")) * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                                    Catch ex As Exception
                                    End Try

                                    Dim CUnitid As Integer = CInt(PGrid.CurrentRow.Cells("Unit").Tag)
                                    ' This replaces UnitQty.Tag with the price-list Qty only after
                                    ' the three batch rates have used the value from CGrid.
                                    PGrid.CurrentRow.Cells("UnitQty").Tag = SingleDecimal("SELECT Qty  FROM Master_Pricelist WHERE ID='" & Val(PGrid.CurrentRow.Cells("Unit").Tag) & "'")
                                End If
                                PGrid.Focus()
                            ElseIf PGridSearch = "TAX" Then
                                PGrid.CurrentRow.Cells("TAX").Tag = CGrid.CurrentRow.Cells(0).Value
                                PGrid.CurrentRow.Cells("TAX").Value = CGrid.CurrentRow.Cells(1).Value
                                ' This Tag is the tax percentage that the TAX branch of
                                ' Grid_Row_Batch_Less divides by 100.
                                PGrid.CurrentRow.Cells("TAXAmount").Tag = CGrid.CurrentRow.Cells(2).Value
                                PGrid.Focus()
                            End If
                            ' This runs after every branch, including when PGridSearch matched
                            ' none of them, and is followed by the form-wide totals.
                            RowSummations(PGrid.CurrentRow.Index, PGridSearch)
                            Summations("")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the partner cell when a discount, deduction, unit or tax cell of the current row
    ''' changes. Rate is read from SalesRate first, so an empty SalesRate (as Grid_Row_Clear leaves
    ''' it) makes CDec throw, and the catch leaves every cell untouched.
    ''' </summary>
    Public Sub Grid_Row_Batch_Less(ByVal ColumnName As String)
        Try
            Dim Rate As Decimal = CDec(PGrid.CurrentRow.Cells("Salesrate").Value)
            Dim d1Amount As Decimal = 0, d1Rate As Decimal = 0, d2Amount As Decimal = 0, d2Rate As Decimal = 0
            Dim drRate As Decimal = 0, drAmount As Decimal = 0, d1Qty As Decimal = 0, d2Qty As Decimal = 0, DQty As Decimal = 0

            If ColumnName = "DiscountRate" Then
                drRate = CDec(Val(PGrid.CurrentRow.Cells("DiscountRate").Value))
                DQty = CDec(PGrid.CurrentRow.Cells("Quantity").Value)
                PGrid.CurrentRow.Cells("DiscountRate").Value = drRate
                ' A percentage becomes an amount over the whole quantity. For example, a rate of
                ' 50, 10% and a quantity of 3 gives 50 × 0.10 × 3 = 15.
                drAmount = Rate * (drRate / 100) * DQty
                PGrid.CurrentRow.Cells("DiscountAmount").Value = (drAmount)

            ElseIf ColumnName = "DiscountAmount" Then
                drAmount = CDec(Val(PGrid.CurrentRow.Cells("DiscountAmount").Value))
                DQty = CDec(PGrid.CurrentRow.Cells("Quantity").Value)
                PGrid.CurrentRow.Cells("DiscountAmount").Value = drAmount
                ' This is the inverse: 15 × 100 / (50 × 3) = 10%. A zero rate or quantity makes
                ' the Decimal division throw after the amount cell was written, so the rate cell
                ' keeps its old value.
                drRate = (drAmount * 100) / (Rate * DQty)
                PGrid.CurrentRow.Cells("DiscountRate").Value = (drRate)

            ElseIf ColumnName = "Deductionrate1" Then
                d1Rate = CDec(Val(PGrid.CurrentRow.Cells("Deductionrate1").Value))
                d1Qty = CDec(PGrid.CurrentRow.Cells("Quantity").Value)
                PGrid.CurrentRow.Cells("Deductionrate1").Value = d1Rate
                ' Deduction 1 uses the same percentage-to-amount rule as the discount.
                d1Amount = Rate * (d1Rate / 100) * d1Qty
                PGrid.CurrentRow.Cells("Deductionamount1").Value = (d1Amount)

            ElseIf ColumnName = "Deductionamount1" Then
                d1Amount = CDec(Val(PGrid.CurrentRow.Cells("Deductionamount1").Value))
                d1Qty = CDec(PGrid.CurrentRow.Cells("Quantity").Value)
                PGrid.CurrentRow.Cells("Deductionamount1").Value = d1Amount
                ' Same inverse rule and zero-divisor behaviour as DiscountAmount.
                d1Rate = (d1Amount * 100) / (Rate * d1Qty)
                PGrid.CurrentRow.Cells("Deductionrate1").Value = d1Rate

            ElseIf ColumnName = "Deductionrate2" Then
                d2Rate = CDec(Val(PGrid.CurrentRow.Cells("Deductionrate2").Value))
                d2Qty = CDec(PGrid.CurrentRow.Cells("Quantity").Value)
                PGrid.CurrentRow.Cells("Deductionrate2").Value = d2Rate
                ' Deduction 2 follows the same pair of rules as deduction 1.
                d2Amount = Rate * (d2Rate / 100) * d2Qty
                PGrid.CurrentRow.Cells("Deductionamount2").Value = (d2Amount)
            ElseIf ColumnName = "Deductionamount2" Then
                d2Amount = CDec(Val(PGrid.CurrentRow.Cells("Deductionamount2").Value))
                d2Qty = CDec(PGrid.CurrentRow.Cells("Quantity").Value)
                PGrid.CurrentRow.Cells("Deductionamount2").Value = d2Amount
                d2Rate = (d2Amount * 100) / (Rate * d2Qty)
                PGrid.CurrentRow.Cells("Deductionrate2").Value = d2Rate
            ElseIf ColumnName = "Unit" Then
                ' The total base quantity is the entered Quantity times the per-unit quantity in
                ' the Tag, e.g. 3 × 12 = 36.
                PGrid.CurrentRow.Cells("UnitQty").Value = PGrid.CurrentRow.Cells("Quantity").Value * PGrid.CurrentRow.Cells("UnitQty").Tag
            ElseIf ColumnName = "TAX" Then
                ' The Tag holds the tax percentage, applied to PurchaseRate minus the DiscountRate
                ' cell. For example, 5% with a PurchaseRate of 200 and a DiscountRate of 0 gives
                ' 10.
                PGrid.CurrentRow.Cells("TAXAmount").Value = (Val(PGrid.CurrentRow.Cells("TAXAmount").Tag) / 100) * (PGrid.CurrentRow.Cells("Purchaserate").Value - Val(PGrid.CurrentRow.Cells("DiscountRate").Value))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets every value cell of row RN to blank or zero. The row Tag is not reset, so callers set
    ''' it beforehand.
    ''' </summary>
    Public Sub Grid_Row_Clear(ByVal RN As Integer)
        PGrid.Rows(RN).Cells("CID").Value = ""
        PGrid.Rows(RN).Cells("Company").Value = ""
        PGrid.Rows(RN).Cells("Product").Value = ""
        PGrid.Rows(RN).Cells("Package").Value = ""
        PGrid.Rows(RN).Cells("BatchNO").Value = ""
        ' A row Tag of 0 gives the row the placeholder batch "BASE" instead of an empty one.
        If PGrid.Rows(RN).Tag = 0 Then PGrid.Rows(RN).Cells("BatchNO").Value = "BASE"
        PGrid.Rows(RN).Cells("Quantity").Value = 0
        PGrid.Rows(RN).Cells("UnitQty").Value = 0
        ' UnitQty.Tag is zeroed along with its Value, so the Unit calculation gives 0 until a unit
        ' is picked again.
        PGrid.Rows(RN).Cells("UnitQty").Tag = 0
        PGrid.Rows(RN).Cells("Unit").Value = ""
        PGrid.Rows(RN).Cells("Unit").Tag = ""
        ' SalesRate and MRPRate are cleared to empty text rather than 0, which Grid_Row_Batch_Less
        ' cannot convert.
        PGrid.Rows(RN).Cells("SalesRate").Value = ""
        PGrid.Rows(RN).Cells("MRPRate").Value = ""
        PGrid.Rows(RN).Cells("Code").Value = ""
        PGrid.Rows(RN).Cells("PurchaseRate").Value = 0
        PGrid.Rows(RN).Cells("DiscountAmount").Value = 0
        PGrid.Rows(RN).Cells("DiscountRate").Value = 0
        PGrid.Rows(RN).Cells("Deductionamount1").Value = 0
        PGrid.Rows(RN).Cells("Deductionrate1").Value = 0
        PGrid.Rows(RN).Cells("Deductionamount2").Value = 0
        PGrid.Rows(RN).Cells("Deductionrate2").Value = 0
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
        ' Remarks1 is set to 0, unlike the other text columns, which get an empty string.
        PGrid.Rows(RN).Cells("Remarks1").Value = 0
        PGrid.Rows(RN).Cells("BDescription").Value = ""
    End Sub

End Class

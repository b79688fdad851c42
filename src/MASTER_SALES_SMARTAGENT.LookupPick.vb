' Handles the sales form's lookup grid and the arithmetic on the item grid PGrid. Pressing Enter
' in the lookup grid CGrid copies the highlighted entry into the current PGrid row, choosing the
' target columns by PGridSearch, and then recomputes that row's totals and the form totals.
' Grid_Row_Batch_Less keeps each rate column and its matching amount column consistent with each
' other. Grid_Row_Clear resets a row. The row's Tag holds the product's Batch value, and a value
' of 0 sends the code down the non-batch paths.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CarlosAg.ExcelXmlWriter
Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pick list shown during a body search; the KeyDown handler below reads its ID and Name
    ''' columns, or its columns by position for Unit, BatchNO and TAX.
    ''' </summary>
    Public WithEvents CGrid As MyDataGridView
    ''' <summary>
    ''' Its Text chooses which price a Unit pick copies: "STANDARD", "PRICE1", "PRICE2" or any other
    ''' value.
    ''' </summary>
    Private WithEvents TPricelist As System.Windows.Forms.Label

    ''' <summary>
    ''' Only Enter is handled, and only when Grid_Search_By is "Body" and CGrid has rows.
    ''' PGridSearch names the PGrid column being filled, so it must be set before the list is shown.
    ''' </summary>
    Private Sub CGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CGrid.KeyDown
        ' Any exception in this handler, such as a missing column or a null CurrentRow, is caught
        ' and ignored, and the row is left as far as it had been filled.
        Try
            If e.KeyCode = Keys.Enter Then
                CellEditEnded = 0
                If Grid_Search_By = "Body" Then
                    TAB_Enter_By = True
                    If Not CGrid Is Nothing Then
                        If Not CGrid.RowCount = 0 Then
                            If PGridSearch = "BENEFIT" Then
                                ' For simple lookups the Tag keeps the picked ID and the Value
                                ' shows its Name. Later SQL reads the Tag, not the text.
                                PGrid.CurrentRow.Cells("BENEFIT").Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells("BENEFIT").Value = CGrid.CurrentRow.Cells("Name").Value
                                PGrid.Focus()

                            ElseIf PGridSearch = "Product" Then
                                PGrid.CurrentRow.Cells("Product").Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells("Product").Value = CGrid.CurrentRow.Cells("Name").Value
                                ' Resolves the product's location name through a nested query on
                                ' Master_Location. Single quotes in the ID are doubled before
                                ' being placed in the SQL.
                                PGrid.CurrentRow.Cells("Location").Value = General_Class.SingleString("Select Name From Master_Location Where ID=(Select Location From Master_Product Where ID='" & Convert.ToString(PGrid.CurrentRow.Cells("Product").Tag).Replace("'", "''") & "')")
                                PGrid.Focus()
                                Dim PickedProductID As Integer = 0
                                Try
                                    PickedProductID = Val(PGrid.CurrentRow.Cells("Product").Tag)
                                Catch ex As Exception
                                End Try
                                ' Only when BATCHSEARCH returns False is the row rebuilt here. The
                                ' row Tag is loaded from the product's Batch field first, because
                                ' Grid_Row_Clear reads that Tag to decide whether BatchNO becomes
                                ' "BASE".
                                If BATCHSEARCH("SELECT", Val(PGrid.CurrentRow.Cells("Product").Tag), "Grid") = False Then
                                    PGrid.CurrentRow.Tag = General_Class.SingleInteger("Select Batch From Master_Product Where ID='" & Val(PGrid.CurrentRow.Cells("Product").Tag) & "'", False)
                                    Grid_Row_Clear(PGrid.CurrentRow.Index)
                                    ' PickedProductID was read before the clear, so the product ID
                                    ' passed here comes from the Tag captured at the time of
                                    ' selection.
                                    Grid_Row_Product_Only(PGrid.CurrentRow.Index, "Grid", PickedProductID)
                                    ' Runs after the row has been refilled, so the checks see the
                                    ' new product's values.
                                    Check_Error_Grid(PGrid.CurrentRow.Index)
                                End If
                            ElseIf PGridSearch = "FreeProduct" Then
                                PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells("FreeProduct").Value = CGrid.CurrentRow.Cells("Name").Value
                                PGrid.Focus()

                            ElseIf PGridSearch = Groupname.Name Then
                                ' The column name comes from the Groupname column object, so this
                                ' branch follows that column's Name.
                                PGrid.CurrentRow.Cells(Groupname.Name).Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells(Groupname.Name).Value = CGrid.CurrentRow.Cells("Name").Value
                                PGrid.Focus()

                            ElseIf PGridSearch = "Salesman" Then
                                PGrid.CurrentRow.Cells("Salesman").Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells("Salesman").Value = CGrid.CurrentRow.Cells("Name").Value
                                PGrid.Focus()

                            ElseIf PGridSearch = "BatchNO" Then
                                ' Batch picks store only the text from the first list column. No
                                ' Tag is set here.
                                PGrid.CurrentRow.Cells("BatchNO").Value = CGrid.CurrentRow.Cells(0).Value
                                PGrid.Focus()

                            ElseIf PGridSearch = "Unit" Then
                                ' Column layout the Unit branch relies on: 0 is the unit ID, 1 the
                                ' unit name, 2 the quantity factor, 4 the standard rate, 6 the
                                ' free product ID, 7 the free quantity and 8 the purchase rate.
                                PGrid.CurrentRow.Cells("Unit").Tag = CGrid.CurrentRow.Cells(0).Value
                                PGrid.CurrentRow.Cells("Unit").Value = CGrid.CurrentRow.Cells(1).Value
                                PGrid.CurrentRow.Cells("UnitQty").Tag = CGrid.CurrentRow.Cells(2).Value
                                ' Reloads the row's batch flag from the current product so the
                                ' choice below matches the product master.
                                PGrid.CurrentRow.Tag = General_Class.SingleInteger("Select Batch from Master_Product Where ID='" & Convert.ToString(PGrid.CurrentRow.Cells(Product.Name).Tag).Replace("'", "''") & "'", False)
                                ' Non-batch product: the rates come from the picked unit row, or
                                ' from Master_Pricelist when a PRICE1 or PRICE2 list is active.
                                If PGrid.CurrentRow.Tag = 0 Then
                                    If TPricelist.Text = "STANDARD" Then
                                        PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.CurrentRow.Cells(4).Value
                                    ElseIf TPricelist.Text = "PRICE1" Then
                                        ' Looks up the alternate rate by the unit ID just stored
                                        ' in the Unit Tag.
                                        PGrid.CurrentRow.Cells("SalesRate").Value = General_Class.SingleDecimal("SELECT Salesrate1 FROM MASTER_PRICELIST Where ID='" & Val(PGrid.CurrentRow.Cells(Unit.Name).Tag) & "'")
                                    ElseIf TPricelist.Text = "PRICE2" Then
                                        PGrid.CurrentRow.Cells("SalesRate").Value = General_Class.SingleDecimal("SELECT Salesrate2 FROM MASTER_PRICELIST Where ID='" & Val(PGrid.CurrentRow.Cells(Unit.Name).Tag) & "'")
                                    Else
                                        PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.CurrentRow.Cells("SalesRate").Value
                                    End If
                                    PGrid.CurrentRow.Cells("MRPRate").Value = CGrid.CurrentRow.Cells("MRPRate").Value
                                    PGrid.CurrentRow.Cells("DiscountRate").Value = CGrid.CurrentRow.Cells("DiscountRate").Value
                                    PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.CurrentRow.Cells(6).Value
                                    PGrid.CurrentRow.Cells("FreeProduct").Value = General_Class.SingleString("Select Name From Master_Product Where ID='" & Convert.ToString(CGrid.CurrentRow.Cells(6).Value).Replace("'", "''") & "'")
                                    PGrid.CurrentRow.Cells("FreeProductQty").Tag = Val(CGrid.CurrentRow.Cells(7).Value)
                                    PGrid.CurrentRow.Cells("PurchaseRate").Value = CGrid.CurrentRow.Cells(8).Value
                                    ' Inclrate starts equal to SalesRate. Its ToolTipText keeps
                                    ' the same figure, which Grid_Row_Batch_Less uses as the price
                                    ' when Inclrate's Tag is 1.
                                    PGrid.CurrentRow.Cells("Inclrate").Value = PGrid.CurrentRow.Cells("SalesRate").Value
                                    PGrid.CurrentRow.Cells("Inclrate").ToolTipText = PGrid.CurrentRow.Cells("SalesRate").Value
                                Else
                                    ' Batch product: each rate is the batch's per-piece rate times
                                    ' the UnitQty Tag set above. For example, a batch rate of 10
                                    ' and a factor of 12 give 120. Each lookup has its own Try, so
                                    ' one failed lookup leaves only that cell unchanged.
                                    Try

                                        PGrid.CurrentRow.Cells(SalesRate.Name).Value = Val(Convert.ToDouble(General_Class.SingleDecimal("SELECT Salesrate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'")) * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))

                                    Catch ex As Exception

                                    End Try
                                    Try

                                        PGrid.CurrentRow.Cells(PurchaseRate.Name).Value = Val(Convert.ToDouble(General_Class.SingleDecimal("SELECT PurchaseRate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'")) * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))

                                    Catch ex As Exception

                                    End Try
                                    Try

                                        PGrid.CurrentRow.Cells(MRPRate.Name).Value = Val(Convert.ToDouble(General_Class.SingleDecimal("SELECT MRP FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'")) * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))

                                    Catch ex As Exception

                                    End Try

                                    Dim i As Integer = PGrid.CurrentRow.Cells("Unit").Tag
                                    ' This overwrites the UnitQty Tag with the Qty stored on the
                                    ' price-list row. It must come after the three
                                    ' multiplications, which use the factor copied from the list.
                                    PGrid.CurrentRow.Cells("UnitQty").Tag = General_Class.SingleDecimal("SELECT Qty  FROM Master_Pricelist WHERE ID='" & Val(PGrid.CurrentRow.Cells("Unit").Tag) & "'")
                                End If
                                PGrid.Focus()

                            ElseIf PGridSearch = "TAX" Then
                                ' Column 0 is the tax ID, column 1 its name, and column 2 the
                                ' percentage, which Grid_Row_Batch_Less later reads from the
                                ' TAXAmount Tag.
                                PGrid.CurrentRow.Cells("TAX").Tag = CGrid.CurrentRow.Cells(0).Value
                                PGrid.CurrentRow.Cells("TAX").Value = CGrid.CurrentRow.Cells(1).Value
                                PGrid.CurrentRow.Cells("TAXAmount").Tag = CGrid.CurrentRow.Cells(2).Value
                                PGrid.Focus()

                            End If
                            ' These run after every branch, including when PGridSearch matches
                            ' none, so the row and form totals are always refreshed after an Enter
                            ' pick.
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
    ''' Given the column just edited, recomputes its partner column on the current row. A rate gives
    ''' the amount as price × rate / 100 × quantity, and an amount gives the rate as amount × 100 /
    ''' (price × quantity).
    ''' </summary>
    Sub Grid_Row_Batch_Less(ByVal ColumnName As String)
        Try
            Dim Price, RowDiscountAmount, RowDiscountRate, RowDeductionAmount1, RowDeductionRate1, RowDeductionAmount2, RowDeductionRate2 As Decimal
            ' If SalesRate is blank, as Grid_Row_Clear leaves it, CDec throws and the whole method
            ' does nothing.
            Price = CDec(PGrid.CurrentRow.Cells("Salesrate").Value)
            If ColumnName = "DiscountRate" Then
                ' When Inclrate's Tag is 1, the price comes from its ToolTipText instead of
                ' SalesRate.
                If Val(PGrid.CurrentRow.Cells(Inclrate.Name).Tag) = 1 Then
                    Price = Val(PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText)
                End If
                RowDiscountRate = Val(PGrid.CurrentRow.Cells("DiscountRate").Value)
                Dim RowQuantity As Decimal = CDec(PGrid.CurrentRow.Cells("Quantity").Value)
                ' Writes back the Val-parsed number, so text such as "10abc" is stored as 10.
                PGrid.CurrentRow.Cells("DiscountRate").Value = RowDiscountRate
                ' Example: a price of 50, a rate of 10 and a quantity of 4 give an amount of 50 ×
                ' 0.10 × 4 = 20.
                RowDiscountAmount = ((Price * (RowDiscountRate / 100)) * RowQuantity)
                PGrid.CurrentRow.Cells("DiscountAmount").Value = RowDiscountAmount
            ElseIf ColumnName = "DiscountAmount" Then
                If Val(PGrid.CurrentRow.Cells(Inclrate.Name).Tag) = 1 Then
                    Price = Val(PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText)
                End If
                RowDiscountAmount = Val(PGrid.CurrentRow.Cells("DiscountAmount").Value)
                Dim RowQuantity As Decimal = CDec(PGrid.CurrentRow.Cells("Quantity").Value)
                PGrid.CurrentRow.Cells("DiscountAmount").Value = RowDiscountAmount
                ' Reverse of the above: 20 × 100 / (50 × 4) = 10. A zero price or quantity makes
                ' the Decimal division throw. The amount cell has already been written, but the
                ' rate cell keeps its old value.
                RowDiscountRate = ((RowDiscountAmount * 100) / (Price * RowQuantity))
                PGrid.CurrentRow.Cells("DiscountRate").Value = RowDiscountRate
            ElseIf ColumnName = "Deductionrate1" Then
                If Val(PGrid.CurrentRow.Cells(Inclrate.Name).Tag) = 1 Then
                    Price = Val(PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText)
                End If
                RowDeductionRate1 = Val(PGrid.CurrentRow.Cells("Deductionrate1").Value)
                Dim RowQuantity As Decimal = CDec(PGrid.CurrentRow.Cells("Quantity").Value)
                PGrid.CurrentRow.Cells("Deductionrate1").Value = RowDeductionRate1
                ' The same rate-to-amount rule, applied to the first deduction pair.
                RowDeductionAmount1 = ((Price * (RowDeductionRate1 / 100)) * RowQuantity)
                PGrid.CurrentRow.Cells("Deductionamount1").Value = RowDeductionAmount1
            ElseIf ColumnName = "Deductionamount1" Then
                If Val(PGrid.CurrentRow.Cells(Inclrate.Name).Tag) = 1 Then
                    Price = Val(PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText)
                End If
                RowDeductionAmount1 = Val(PGrid.CurrentRow.Cells("Deductionamount1").Value)
                Dim RowQuantity As Decimal = CDec(PGrid.CurrentRow.Cells("Quantity").Value)
                PGrid.CurrentRow.Cells("Deductionamount1").Value = RowDeductionAmount1
                ' The same amount-to-rate rule, with the same zero-divisor outcome.
                RowDeductionRate1 = ((RowDeductionAmount1 * 100) / (Price * RowQuantity))
                PGrid.CurrentRow.Cells("Deductionrate1").Value = RowDeductionRate1
            ElseIf ColumnName = "Deductionrate2" Then
                If Val(PGrid.CurrentRow.Cells(Inclrate.Name).Tag) = 1 Then
                    Price = Val(PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText)
                End If
                RowDeductionRate2 = Val(PGrid.CurrentRow.Cells("Deductionrate2").Value)
                Dim RowQuantity As Decimal = CDec(PGrid.CurrentRow.Cells("Quantity").Value)
                PGrid.CurrentRow.Cells("Deductionrate2").Value = RowDeductionRate2
                ' The second deduction pair follows the same rules as the first.
                RowDeductionAmount2 = ((Price * (RowDeductionRate2 / 100)) * RowQuantity)
                PGrid.CurrentRow.Cells("Deductionamount2").Value = RowDeductionAmount2
            ElseIf ColumnName = "Deductionamount2" Then
                If Val(PGrid.CurrentRow.Cells(Inclrate.Name).Tag) = 1 Then
                    Price = Val(PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText)
                End If
                RowDeductionAmount2 = Val(PGrid.CurrentRow.Cells("Deductionamount2").Value)
                Dim RowQuantity As Decimal = CDec(PGrid.CurrentRow.Cells("Quantity").Value)
                PGrid.CurrentRow.Cells("Deductionamount2").Value = RowDeductionAmount2
                RowDeductionRate2 = ((RowDeductionAmount2 * 100) / (Price * RowQuantity))
                PGrid.CurrentRow.Cells("Deductionrate2").Value = RowDeductionRate2
            ElseIf ColumnName = "Unit" Then
                ' Total units = quantity × unit factor. For example, 3 × 12 = 36.
                PGrid.CurrentRow.Cells("UnitQty").Value = PGrid.CurrentRow.Cells("Quantity").Value * PGrid.CurrentRow.Cells("UnitQty").Tag
            ElseIf ColumnName = "TAX" Then
                ' TAX amount = percentage / 100 × (Purchaserate − DiscountRate). For example, 5 /
                ' 100 × (200 − 0) = 10.
                PGrid.CurrentRow.Cells("TAXAmount").Value = (Val(PGrid.CurrentRow.Cells("TAXAmount").Tag) / 100) * (PGrid.CurrentRow.Cells("Purchaserate").Value - Val(PGrid.CurrentRow.Cells("DiscountRate").Value))
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resets every data cell of row RN to blank or zero. Callers set the row Tag before calling,
    ''' because the BatchNO default depends on it.
    ''' </summary>
    Sub Grid_Row_Clear(ByVal RN As Integer)
        PGrid.Rows(RN).Cells("CID").Value = ""
        PGrid.Rows(RN).Cells("Company").Value = ""
        PGrid.Rows(RN).Cells("Product").Value = ""
        PGrid.Rows(RN).Cells("Package").Value = ""
        PGrid.Rows(RN).Cells("BatchNO").Value = ""
        ' Non-batch rows (Tag 0) get "BASE" as their batch number instead of staying blank.
        If PGrid.Rows(RN).Tag = 0 Then
            PGrid.Rows(RN).Cells("BatchNO").Value = "BASE"
        End If
        PGrid.Rows(RN).Cells("Quantity").Value = 0
        PGrid.Rows(RN).Cells("UnitQty").Value = 0
        PGrid.Rows(RN).Cells("UnitQty").Tag = 0
        PGrid.Rows(RN).Cells("Unit").Value = ""
        ' The Unit, Tax and FreeProduct Tags are cleared along with their text, so later lookups
        ' keyed on these Tags read empty values until a new pick fills them.
        PGrid.Rows(RN).Cells("Unit").Tag = ""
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
        PGrid.Rows(RN).Cells("Remarks1").Value = 0
        PGrid.Rows(RN).Cells("BDescription").Value = ""
    End Sub
End Class

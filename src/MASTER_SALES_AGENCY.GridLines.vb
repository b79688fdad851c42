' Runs the line-item grid of a sales entry form: a lookup grid (CGrid) fills values into the
' current row of the entry grid (PGrid), and helpers reset a row or recompute paired amounts.
' Pressing Enter in CGrid usually copies the picked row's ID into a PGrid cell's Tag and its name
' into the cell's Value, and the form-level PGridSearch picks the target column. Picking a product
' may reset the row through Grid_Row_Clear before refilling it, and a row whose Tag is 0 is
' handled as having no batch. Hidden numbers live in cell Tags, such as the unit factor in UnitQty
' and the tax percentage in TAXAmount, and Grid_Row_Batch_Less reads them later.
Partial Public Class MASTER_SALES_AGENCY
    Inherits System.Windows.Forms.Form


    Friend WithEvents CID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Company As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The NoEnterColumn columns match the PGridSearch values that CGrid_KeyDown fills from the
    ''' lookup, except that BENEFIT, FreeProduct and Salesman take only an ID and a name.
    ''' </summary>
    Friend WithEvents BENEFIT As NoEnterColumn
    Friend WithEvents Product As NoEnterColumn
    Friend WithEvents BatchNO As NoEnterColumn
    Friend WithEvents Unit As NoEnterColumn
    Friend WithEvents Quantity As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The Value is Quantity times the Tag, and the Tag holds the unit's conversion factor set when
    ''' a unit is picked.
    ''' </summary>
    Friend WithEvents UnitQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchaseRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalesRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Inclrate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MRPRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Package As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FreeProduct As NoEnterColumn
    Friend WithEvents FreeProductQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Deductionrate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Deductionamount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Deductionrate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Deductionamount2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Variance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderDeliveryVNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Gross As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAX As NoEnterColumn
    ''' <summary>
    ''' The Tag holds the tax percentage copied from the third lookup column when a tax is picked.
    ''' </summary>
    Friend WithEvents TAXAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Salesman As NoEnterColumn
    Friend WithEvents Remarks1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents PGrid As cynetra.MyDataGridView
    Public WithEvents CGrid As cynetra.MyDataGridView

    ''' <summary>
    ''' Enter commits the highlighted lookup row into PGrid's current row, but only while
    ''' Grid_Search_By is "Body". Any exception, such as PGrid having no current row, is swallowed,
    ''' so the keystroke does nothing.
    ''' </summary>
    Private Sub CGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CGrid.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' These form-level flags are reset before the copy. Other handlers read them to
                ' know that the edit ended through the lookup.
                CellEditEnded = 0
                If Grid_Search_By = "Body" Then
                    TAB_Enter_By = True
                    If CGrid IsNot Nothing Then
                        ' RowCount is converted to Boolean, so an empty lookup list skips the
                        ' whole copy.
                        If CGrid.RowCount Then
                            If PGridSearch = "BENEFIT" Then
                                PGrid.CurrentRow.Cells("BENEFIT").Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells("BENEFIT").Value = CGrid.CurrentRow.Cells("Name").Value
                                PGrid.Focus()
                            ElseIf PGridSearch = "Product" Then
                                PGrid.CurrentRow.Cells("Product").Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells("Product").Value = CGrid.CurrentRow.Cells("Name").Value
                                ' The location name is found through the product's Location ID in
                                ' Master_Product, using the ID just stored in the Tag.
                                PGrid.CurrentRow.Cells("Location").Value = General_Class.SingleString("Select Name From Master_Location Where ID=(Select Location From Master_Product Where ID='" & Val(PGrid.CurrentRow.Cells("Product").Tag) & "')")
                                PGrid.Focus()


                                ' The ID is captured before the row is reset, because
                                ' Grid_Row_Clear blanks the Product name and Grid_Row_Product_Only
                                ' receives the ID as an argument.
                                Dim ProductID As Integer = 0
                                Try
                                    ProductID = Val(PGrid.CurrentRow.Cells("Product").Tag)
                                Catch ex As Exception

                                End Try

                                ' The row is rebuilt only when BATCHSEARCH returns False.
                                If BATCHSEARCH("SELECT", Val(PGrid.CurrentRow.Cells("Product").Tag), "Grid") = False Then

                                    ' The row Tag takes the product's Batch flag. When it is 0,
                                    ' Grid_Row_Clear writes "BASE" as the batch and the Unit
                                    ' branch takes its rates from the lookup instead of
                                    ' Master_Batchlist.
                                    PGrid.CurrentRow.Tag = General_Class.SingleInteger("Select Batch From Master_Product Where ID='" & Val(PGrid.CurrentRow.Cells("Product").Tag) & "'", False)


                                    ' The order matters: the row is wiped, then the product's data
                                    ' is written, then the row is checked for errors on its new
                                    ' contents.
                                    Grid_Row_Clear(PGrid.CurrentRow.Index)
                                    Grid_Row_Product_Only(PGrid.CurrentRow.Index, "Grid", ProductID)
                                    Check_Error_Grid(PGrid.CurrentRow.Index)


                                End If
                            ElseIf PGridSearch = "FreeProduct" Then
                                PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells("FreeProduct").Value = CGrid.CurrentRow.Cells("Name").Value
                                PGrid.Focus()
                            ElseIf PGridSearch = "Salesman" Then
                                PGrid.CurrentRow.Cells("Salesman").Tag = CGrid.CurrentRow.Cells("ID").Value
                                PGrid.CurrentRow.Cells("Salesman").Value = CGrid.CurrentRow.Cells("Name").Value
                                PGrid.Focus()
                            ElseIf PGridSearch = "BatchNO" Then
                                ' Only the batch text is copied here; the BatchNO Tag, which the
                                ' Unit branch uses to find rates, is not set in this branch.
                                PGrid.CurrentRow.Cells("BatchNO").Value = CGrid.CurrentRow.Cells(0).Value
                                PGrid.Focus()
                            ElseIf PGridSearch = "Unit" Then
                                ' The unit lookup is read by position: column 0 is the price-list
                                ' ID, column 1 the name and column 2 the quantity factor.
                                PGrid.CurrentRow.Cells("Unit").Tag = CGrid.CurrentRow.Cells(0).Value
                                PGrid.CurrentRow.Cells("Unit").Value = CGrid.CurrentRow.Cells(1).Value
                                PGrid.CurrentRow.Cells("UnitQty").Tag = CGrid.CurrentRow.Cells(2).Value
                                ' For a batchless row, the rates and the free-product offer come
                                ' straight from the lookup row. Columns 6 to 8 hold the free
                                ' product's ID, the free quantity and the purchase rate.
                                If PGrid.CurrentRow.Tag = 0 Then
                                    PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.CurrentRow.Cells("SalesRate").Value
                                    PGrid.CurrentRow.Cells("MRPRate").Value = CGrid.CurrentRow.Cells("MRPRate").Value
                                    PGrid.CurrentRow.Cells("DiscountRate").Value = CGrid.CurrentRow.Cells("DiscountRate").Value

                                    PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.CurrentRow.Cells(6).Value
                                    PGrid.CurrentRow.Cells("FreeProduct").Value = General_Class.SingleString("Select Name From Master_Product Where ID='" & Val(CGrid.CurrentRow.Cells(6).Value) & "'")
                                    PGrid.CurrentRow.Cells("FreeProductQty").Tag = Val(CGrid.CurrentRow.Cells(7).Value)
                                    PGrid.CurrentRow.Cells("PurchaseRate").Value = CGrid.CurrentRow.Cells(8).Value
                                Else
                                    ' For a batched row, each rate is the batch's per-piece rate
                                    ' times the unit factor. For example, a sales rate of 5 with a
                                    ' factor of 12 gives 60. Each query has its own Try, so a
                                    ' failed lookup leaves only that cell unchanged.
                                    Try
                                        PGrid.CurrentRow.Cells(SalesRate.Name).Value = Val(General_Class.SingleDecimal("SELECT Salesrate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'") * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        PGrid.CurrentRow.Cells(PurchaseRate.Name).Value = Val(General_Class.SingleDecimal("SELECT PurchaseRate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'") * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        PGrid.CurrentRow.Cells(MRPRate.Name).Value = Val(General_Class.SingleDecimal("SELECT MRP FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'") * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                                    Catch ex As Exception

                                    End Try
                                    Dim UnitVal As Integer = PGrid.CurrentRow.Cells("Unit").Tag
                                    ' The factor from lookup column 2 is replaced here by the Qty
                                    ' stored in Master_Pricelist for the chosen unit.
                                    PGrid.CurrentRow.Cells("UnitQty").Tag = General_Class.SingleDecimal("SELECT Qty  FROM Master_Pricelist WHERE ID='" & Val(PGrid.CurrentRow.Cells("Unit").Tag) & "'")

                                End If

                                PGrid.Focus()
                            ElseIf PGridSearch = "TAX" Then
                                ' Column 2 of the tax lookup is the percentage. It is kept in the
                                ' TAXAmount Tag for the TAX branch of Grid_Row_Batch_Less.
                                PGrid.CurrentRow.Cells("TAX").Tag = CGrid.CurrentRow.Cells(0).Value
                                PGrid.CurrentRow.Cells("TAX").Value = CGrid.CurrentRow.Cells(1).Value
                                PGrid.CurrentRow.Cells("TAXAmount").Tag = CGrid.CurrentRow.Cells(2).Value
                                PGrid.Focus()
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the partner of the column just edited in PGrid's current row: a percentage gives
    ''' an amount, and an amount gives a percentage. Other column names do nothing. Errors,
    ''' including division by zero, are swallowed, so the partner cell keeps its old value.
    ''' </summary>
    Public Sub Grid_Row_Batch_Less(ByVal ColumnName As String)
        Try
            Dim Rate, DiscountAmount, DiscountPercentage, Quantity As Decimal
            Dim DeductionRate As Decimal
            Dim DeductionAmount As Decimal
            ' The base rate is the row's SalesRate. Only the first deduction pair can switch it to
            ' MRP.
            Rate = PGrid.CurrentRow.Cells(SalesRate.Name).Value
            If ColumnName = "DiscountRate" Then
                DiscountPercentage = Val(PGrid.CurrentRow.Cells("DiscountRate").Value)
                Quantity = PGrid.CurrentRow.Cells("Quantity").Value

                ' The parsed number is written back, so text such as "5%" or a blank is replaced
                ' by 5 or 0.
                PGrid.CurrentRow.Cells("DiscountRate").Value = DiscountPercentage
                ' For example, a rate of 200 at 5% with a quantity of 3 gives a line discount of
                ' 30.
                DiscountAmount = (Rate * (DiscountPercentage / 100)) * Quantity
                PGrid.CurrentRow.Cells("DiscountAmount").Value = DiscountAmount
            ElseIf ColumnName = "DiscountAmount" Then
                DiscountAmount = Val(PGrid.CurrentRow.Cells("DiscountAmount").Value)
                Quantity = PGrid.CurrentRow.Cells("Quantity").Value

                PGrid.CurrentRow.Cells("DiscountAmount").Value = DiscountAmount
                ' This reverses the formula, so 30 * 100 / (200 * 3) gives back 5. A zero rate or
                ' quantity raises an error, and the rate cell is left as it was.
                DiscountPercentage = ((DiscountAmount * 100) / (Rate * Quantity))
                PGrid.CurrentRow.Cells("DiscountRate").Value = DiscountPercentage
            ElseIf ColumnName = "Deductionrate1" Then
                DeductionRate = Val(PGrid.CurrentRow.Cells("Deductionrate1").Value)
                Quantity = PGrid.CurrentRow.Cells("Quantity").Value
                ' When the DISCOUNT2_FROM_MRP_INCL option is 1, the first deduction is based on
                ' MRP and also sets the inclusive rate, which RowSummations then uses.
                If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT2_FROM_MRP_INCL") = 1 Then
                    Rate = PGrid.CurrentRow.Cells(MRPRate.Name).Value
                End If
                PGrid.CurrentRow.Cells("Deductionrate1").Value = DeductionRate
                DeductionAmount = (Rate * (DeductionRate / 100)) * Quantity
                PGrid.CurrentRow.Cells("Deductionamount1").Value = DeductionAmount
                If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT2_FROM_MRP_INCL") = 1 Then
                    ' DeductionAmount is the line total, so the per-unit deduction is taken from
                    ' the rate. For example, MRP 50 at 10% with quantity 2 gives 10, and Inclrate
                    ' becomes 45.
                    PGrid.CurrentRow.Cells(Inclrate.Name).Value = Rate - (Rate * (DeductionRate / 100))
                    RowSummations(PGrid.CurrentRow.Index, "inclrate")
                End If
            ElseIf ColumnName = "Deductionamount1" Then
                DeductionAmount = Val(PGrid.CurrentRow.Cells("Deductionamount1").Value)
                Quantity = PGrid.CurrentRow.Cells("Quantity").Value
                If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT2_FROM_MRP_INCL") = 1 Then
                    Rate = PGrid.CurrentRow.Cells(MRPRate.Name).Value
                End If
                PGrid.CurrentRow.Cells("Deductionamount1").Value = DeductionAmount
                ' For example, a deduction of 10 on MRP 50 with a quantity of 2 gives 10 * 100 /
                ' 100, which is 10%.
                DeductionRate = ((DeductionAmount * 100) / (Rate * Quantity))
                PGrid.CurrentRow.Cells("Deductionrate1").Value = DeductionRate
                If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT2_FROM_MRP_INCL") = 1 Then
                    ' The line amount is turned back into a per-unit amount before it is
                    ' subtracted, so the example gives 50 - 10 / 2, which is 45.
                    PGrid.CurrentRow.Cells(Inclrate.Name).Value = Rate - (DeductionAmount / Quantity)
                    RowSummations(PGrid.CurrentRow.Index, "inclrate")
                End If
            ElseIf ColumnName = "Deductionrate2" Then
                DeductionRate = Val(PGrid.CurrentRow.Cells("Deductionrate2").Value)
                Quantity = PGrid.CurrentRow.Cells("Quantity").Value

                PGrid.CurrentRow.Cells("Deductionrate2").Value = DeductionRate
                ' The second deduction always uses SalesRate, whatever the MRP option is set to.
                DeductionAmount = (Rate * (DeductionRate / 100)) * Quantity
                PGrid.CurrentRow.Cells("Deductionamount2").Value = DeductionAmount
            ElseIf ColumnName = "Deductionamount2" Then
                DeductionAmount = Val(PGrid.CurrentRow.Cells("Deductionamount2").Value)
                Quantity = PGrid.CurrentRow.Cells("Quantity").Value

                PGrid.CurrentRow.Cells("Deductionamount2").Value = DeductionAmount
                DeductionRate = ((DeductionAmount * 100) / (Rate * Quantity))
                PGrid.CurrentRow.Cells("Deductionrate2").Value = DeductionRate
            ElseIf ColumnName = "Unit" Then
                ' The total pieces are the quantity entered times the unit factor in the Tag. For
                ' example, 4 units with a factor of 12 give 48.
                PGrid.CurrentRow.Cells("UnitQty").Value = PGrid.CurrentRow.Cells("Quantity").Value * (PGrid.CurrentRow.Cells("UnitQty").Tag)
            ElseIf ColumnName = "TAX" Then
                ' The percentage held in the Tag is applied to SalesRate minus the DiscountRate
                ' cell. For example, 12% with a SalesRate of 100 and a DiscountRate of 0 gives 12.
                PGrid.CurrentRow.Cells("TAXAmount").Value = (Val(PGrid.CurrentRow.Cells("TAXAmount").Tag) / 100) * (PGrid.CurrentRow.Cells(SalesRate.Name).Value - Val(PGrid.CurrentRow.Cells("DiscountRate").Value))
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resets every entry cell of row RN to a blank or zero. It has no Try, so a bad index or a
    ''' missing column raises to the caller. It leaves alone the row Tag, the Product Tag, Location,
    ''' BENEFIT, Salesman and Inclrate.
    ''' </summary>
    Public Sub Grid_Row_Clear(RN As Integer)
        PGrid.Rows(RN).Cells("CID").Value = ""
        PGrid.Rows(RN).Cells("Company").Value = ""
        PGrid.Rows(RN).Cells("Product").Value = ""
        PGrid.Rows(RN).Cells("Package").Value = ""
        PGrid.Rows(RN).Cells("BatchNO").Value = ""
        ' The row Tag is read as it stands, so callers set it first, as CGrid_KeyDown does. A
        ' batchless row then shows "BASE" rather than an empty batch.
        If PGrid.Rows(RN).Tag = 0 Then
            PGrid.Rows(RN).Cells("BatchNO").Value = "BASE"
        End If
        PGrid.Rows(RN).Cells("Quantity").Value = 0
        PGrid.Rows(RN).Cells("UnitQty").Value = 0
        PGrid.Rows(RN).Cells("UnitQty").Tag = 0
        PGrid.Rows(RN).Cells("Unit").Value = ""
        ' Tags are set to "", which Val reads as 0, so the unit factor and tax percentage count as
        ' zero until something new is picked.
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

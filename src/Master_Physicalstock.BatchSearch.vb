' Handles batch selection and per-row arithmetic for the physical stock entry grid PGrid. When the
' user presses Enter on the lookup grid CGrid, the chosen value is copied into the current PGrid
' row according to PGridSearch. Choosing a product then runs BATCHSEARCH, which opens a
' MASTER_BATCH dialog, checks the picked batch against Master_BatchList and the EXPIRYPRODUCT
' option, and adds it through Grid_Row_BatchAdd_Only. If no batch is added, the row is cleared and
' refilled from the product alone. Grid_Row_Batch_Less and Extraamount keep each rate column
' consistent with its amount column after one of them is edited. The row Tag holds the product's
' Batch value, and Grid_Row_Clear and the Unit lookup read it, so it must be set before they run.
Partial Public Class Master_Physicalstock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry grid whose current row receives every lookup result and every recalculated rate or
    ''' amount.
    ''' </summary>
    Public WithEvents PGrid As cynetra.MyDataGridView
    ''' <summary>
    ''' Lookup grid; its current row is the source when Enter is pressed in CGrid_KeyDown.
    ''' </summary>
    Public WithEvents CGrid As cynetra.MyDataGridView
    ''' <summary>
    ''' Its Tag carries the company id, which is read with Val and handed to the batch dialog.
    ''' </summary>
    Public WithEvents BTN_Local_CompanyID As System.Windows.Forms.Label
    ''' <summary>
    ''' Its Tag carries the user id, which is passed to the batch dialog the same way.
    ''' </summary>
    Public WithEvents BTN_Local_UserID As System.Windows.Forms.Label
    ''' <summary>
    ''' Its text is passed to the batch dialog as the voucher number.
    ''' </summary>
    Private WithEvents TInvoice As System.Windows.Forms.Label

#Region ""
    ''' <summary>
    ''' Adds a known batch id straight to the grid without a dialog. The id must exist in
    ''' Master_BatchList. When EXPIRYPRODUCT is NOT ALLOW, a batch whose ExpiryDate is before today
    ''' is refused with a message. Returns True only after the row was added, and any exception
    ''' returns False.
    ''' </summary>
    Public Function BATCHIDSEARCH(ByVal AccessDesc As String, ByVal BatchID As Integer, ByVal Indexfrom As String) As Boolean
        Try
            If SingleInteger("Select Count(*) From Master_BatchList Where ID='" & BatchID & "'", False) = 0 Then
                BATCHIDSEARCH = False
                Exit Function
            End If
            If MAINFORM.GENERAL_OPTIONS_1.Item("EXPIRYPRODUCT") = "NOT ALLOW" Then
                ' Today is formatted MM/dd/yyyy inside the query, and a count of exactly 1 means
                ' the batch has expired.
                If SingleInteger("Select Count(*) From Master_BatchList Where ID='" & BatchID & "' and ExpiryDate<'" & Format(Now, "MM/dd/yyyy") & "'", False) = 1 Then
                    MsgBox("Expiry stock not allowed")
                    BATCHIDSEARCH = False
                    Exit Function
                End If
            End If
            ' When NEGATIVESTOCK returns False nothing is added, and the function keeps its
            ' default result, False.
            If NEGATIVESTOCK("Master_BatchList", BatchID) = False Then

            Else
                Grid_Row_BatchAdd_Only(BatchID, Indexfrom, 0)
                ' Focus returns to PGrid only when Indexfrom is Grid.
                If Indexfrom = "Grid" Then
                    PGrid.Focus()
                End If
                BATCHIDSEARCH = True
            End If
        Catch ex As Exception
            BATCHIDSEARCH = False
        End Try
    End Function
    ''' <summary>
    ''' Lets the user pick a batch for a product through the MASTER_BATCH dialog and adds it to the
    ''' grid. A product without Batch=1 returns False at once, and the caller in CGrid_KeyDown then
    ''' treats the row as a plain product. Cancelling the dialog, an unknown batch id, an expired
    ''' batch under NOT ALLOW, or any exception also return False.
    ''' </summary>
    Public Function BATCHSEARCH(ByVal AccessDesc As String, ByVal ProductID As Integer, ByVal Indexfrom As String) As Boolean
        If SingleInteger("Select count(*) From Master_Product Where Batch=1 and ID='" & ProductID & "'", False) = 0 Then
            BATCHSEARCH = False
            Exit Function
        End If
        Dim MB As New MASTER_BATCH
        MB.CompanyID = Val(BTN_Local_CompanyID.Tag)
        MB.UserID = Val(BTN_Local_UserID.Tag)
        MB.VNo = TInvoice.Text
        MB.GridName = "MASTERBATCH_PURCHASE"
        MB.AccessibleDescription = AccessDesc
        MB.Tag = ProductID
        MB.AccessibleName = SingleString("Select Name From Master_Product Where ID='" & ProductID & "'")
        Try
            ' After OK, the chosen batch id is read from MB.BATCHTXT.Tag. An exception raised
            ' while the dialog runs is caught below and gives False.
            If MB.ShowDialog = Windows.Forms.DialogResult.OK Then
                If SingleInteger("Select Count(*) From Master_BatchList Where ID='" & MB.BATCHTXT.Tag & "'", False) = 0 Then
                    BATCHSEARCH = False
                    Exit Function
                End If
                If MAINFORM.GENERAL_OPTIONS_1.Item("EXPIRYPRODUCT") = "NOT ALLOW" Then
                    ' This applies the same expiry rule as BATCHIDSEARCH, here to the batch picked
                    ' in the dialog.
                    If SingleInteger("Select Count(*) From Master_BatchList Where ID='" & MB.BATCHTXT.Tag & "' and ExpiryDate<'" & Format(DateValue, "MM/dd/yyyy") & "'", False) = 1 Then
                        MsgBox("Expiry stock not allowed")
                        BATCHSEARCH = False
                        Exit Function
                    End If
                End If
                ' A Nothing AccessibleName is replaced with an empty string so that the Contains
                ' test below cannot throw.
                If MB.BATCHTXT.AccessibleName Is Nothing Then MB.BATCHTXT.AccessibleName = ""
                ' When AccessibleName contains a comma, that whole string is passed to
                ' Grid_Row_BatchAdd_Only instead of the single id in Tag.
                If MB.BATCHTXT.AccessibleName.Contains(",") Then
                    Grid_Row_BatchAdd_Only(MB.BATCHTXT.AccessibleName, Indexfrom, 0)
                Else
                    Grid_Row_BatchAdd_Only(MB.BATCHTXT.Tag, Indexfrom, 0)
                End If
                If Indexfrom = "Grid" Then
                    PGrid.Focus()
                End If
                BATCHSEARCH = True
            Else
                BATCHSEARCH = False
            End If
        Catch ex As Exception
            BATCHSEARCH = False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Pressing Enter in CGrid copies the highlighted lookup row into the current PGrid row,
    ''' choosing the target cells by PGridSearch. This happens only when Grid_Search_By is Body and
    ''' CGrid has rows. Most branches store the id in the cell Tag and the display text in the cell
    ''' Value, then return focus to PGrid.
    ''' </summary>
    Private Sub CGrid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CGrid.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' CellEditEnded is reset to 0 on every Enter, whatever the search mode.
            CellEditEnded = 0
            If Grid_Search_By = "Body" Then
                TAB_Enter_By = True
                If CGrid Is Nothing = False Then
                    If CGrid.RowCount = 0 Then
                    Else
                        If PGridSearch = "BENEFIT" Then
                            PGrid.CurrentRow.Cells("BENEFIT").Tag = CGrid.CurrentRow.Cells("ID").Value
                            PGrid.CurrentRow.Cells("BENEFIT").Value = CGrid.CurrentRow.Cells("Name").Value
                            PGrid.Focus()
                        ElseIf PGridSearch = "Product" Then
                            PGrid.CurrentRow.Cells("Product").Tag = CGrid.CurrentRow.Cells("ID").Value
                            PGrid.CurrentRow.Cells("Product").Value = CGrid.CurrentRow.Cells("Name").Value
                            ' ProductID is read from the Tag just set. Val turns a missing or
                            ' non-numeric id into 0, and any exception also leaves it 0.
                            Dim ProductID As Integer = 0
                            Try
                                ProductID = Val(PGrid.CurrentRow.Cells("Product").Tag)
                            Catch ex As Exception

                            End Try

                            ' Location is filled from the product's Location id through a subquery
                            ' on Master_Location.
                            PGrid.CurrentRow.Cells("Location").Value = SingleString("Select Name From Master_Location Where ID=(Select Location From Master_Product Where ID='" & PGrid.CurrentRow.Cells("Product").Tag & "')")

                            PGrid.Focus()
                            ' If no batch gets added, the row falls back to product-only entry.
                            ' Its Tag stores the product's Batch value, then the row is cleared,
                            ' refilled for ProductID and checked for errors. The Tag must be set
                            ' before Grid_Row_Clear, which reads it.
                            If BATCHSEARCH("SELECT", Val(PGrid.CurrentRow.Cells("Product").Tag), "Grid") = False Then

                                PGrid.CurrentRow.Tag = SingleInteger("Select Batch From Master_Product Where ID='" & Val(PGrid.CurrentRow.Cells("Product").Tag) & "'", False)
                                Grid_Row_Clear(PGrid.CurrentRow.Index)
                                Grid_Row_Product_Only(PGrid.CurrentRow.Index, "Grid", ProductID)
                                Check_Error_Grid(PGrid.CurrentRow.Index)
                            End If
                        ElseIf PGridSearch = "FreeProduct" Then
                            PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.CurrentRow.Cells("ID").Value
                            PGrid.CurrentRow.Cells("FreeProduct").Value = CGrid.CurrentRow.Cells("Name").Value
                            PGrid.Focus()

                        ElseIf PGridSearch = "BatchNO" Then
                            ' Batch lookup rows carry the batch number in their first column, so
                            ' only the Value is set here.
                            PGrid.CurrentRow.Cells("BatchNO").Value = CGrid.CurrentRow.Cells(0).Value
                            PGrid.Focus()
                        ElseIf PGridSearch = "Unit" Then
                            ' Unit lookup columns by position: 0 is the unit id, 1 is the unit
                            ' name, and 2 is the per-unit quantity kept in UnitQty.Tag for the
                            ' Unit recalculation.
                            PGrid.CurrentRow.Cells("Unit").Tag = CGrid.CurrentRow.Cells(0).Value
                            PGrid.CurrentRow.Cells("Unit").Value = CGrid.CurrentRow.Cells(1).Value
                            PGrid.CurrentRow.Cells("UnitQty").Tag = CGrid.CurrentRow.Cells(2).Value
                            ' Rates, discount and free-product details are taken from the unit
                            ' only when the row Tag is 0. For any other Tag they are left as they
                            ' are.
                            If PGrid.CurrentRow.Tag = 0 Then
                                PGrid.CurrentRow.Cells("DiscountRate").Value = CGrid.CurrentRow.Cells(3).Value
                                PGrid.CurrentRow.Cells("Purchaserate").Value = CGrid.CurrentRow.Cells("PurchaseRate").Value
                                PGrid.CurrentRow.Cells("Salesrate").Value = CGrid.CurrentRow.Cells("Salesrate").Value
                                PGrid.CurrentRow.Cells("MRPRate").Value = CGrid.CurrentRow.Cells(5).Value
                                PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.CurrentRow.Cells("FP").Value
                                ' The free product's name is looked up by the FP id in the unit
                                ' row.
                                PGrid.CurrentRow.Cells("FreeProduct").Value = SingleString("Select Name From Master_Product Where ID='" & CGrid.CurrentRow.Cells("fp").Value & "'")
                                PGrid.CurrentRow.Cells("FreeProductQty").Tag = Val((CGrid.CurrentRow.Cells("FPQty").Value))

                            End If
                            PGrid.Focus()
                        ElseIf PGridSearch = "TAX" Then
                            ' Tax lookup columns: 0 is the id, 1 is the name, and 2 is the
                            ' percentage kept in TAXAmount.Tag for the TAX recalculation.
                            PGrid.CurrentRow.Cells("TAX").Tag = CGrid.CurrentRow.Cells(0).Value
                            PGrid.CurrentRow.Cells("TAX").Value = CGrid.CurrentRow.Cells(1).Value
                            PGrid.CurrentRow.Cells("TAXAmount").Tag = CGrid.CurrentRow.Cells(2).Value
                            PGrid.Focus()
                        End If

                    End If
                End If
            End If
        End If
    End Sub


#Region "Rate and amount pairs"

    ''' <summary>
    ''' Recalculates the partner of the rate or amount column named by ColumnName, so that the two
    ''' stay consistent. Discount and other-cost percentages are taken on Purchaserate times
    ''' UnitQty, and deductions are taken on ShortCalculation of the row. Any exception, such as
    ''' dividing by a zero base, is swallowed and leaves the remaining cells unchanged.
    ''' </summary>
    Sub Grid_Row_Batch_Less(ByVal ColumnName As String)
        Dim PurchaseExcessRate As Decimal
        Dim Rate As Decimal
        Dim DiscountAmount As Decimal
        Dim BatchQty As Decimal
        Dim DiscountRate As Decimal
        Dim ReportDiscounrate As Decimal
        Dim ReportDiscountAmount As Decimal
        Try
            ' These reads fail for empty or non-numeric cells, and the catch then skips every
            ' branch.
            Rate = PGrid.CurrentRow.Cells("Purchaserate").Value

            BatchQty = PGrid.CurrentRow.Cells("UnitQty").Value
            ' This is the base for percentage amounts; for example, Rate 50 and UnitQty 4 give
            ' 200.
            PurchaseExcessRate = Rate * BatchQty
            If ColumnName = "DiscountRate" Then
                DiscountRate = Val(PGrid.CurrentRow.Cells("DiscountRate").Value)
                PGrid.CurrentRow.Cells("DiscountRate").Value = DiscountRate
                ' With that example base, DiscountRate 10 gives 50 x 0.10 x 4 = 20.
                DiscountAmount = Rate * (DiscountRate / 100) * BatchQty
                PGrid.CurrentRow.Cells("DiscountAmount").Value = DiscountAmount
            ElseIf ColumnName = "DiscountAmount" Then
                ReportDiscountAmount = Val(PGrid.CurrentRow.Cells("DiscountAmount").Value)
                PGrid.CurrentRow.Cells("DiscountAmount").Value = ReportDiscountAmount
                ' This reverses the rate branch: an amount of 20 gives 20 x 100 / 200 = 10
                ' percent. A zero base throws, and the rate cell is left as it was.
                ReportDiscounrate = (ReportDiscountAmount * 100) / (Rate * BatchQty)
                PGrid.CurrentRow.Cells("DiscountRate").Value = ReportDiscounrate
            ElseIf ColumnName = "Unit" Then
                ' UnitQty becomes Quantity times the per-unit quantity in the Tag, e.g. 3 x 12 =
                ' 36. UnitQty was already read above, so the new value affects only later calls.
                PGrid.CurrentRow.Cells("UnitQty").Value = PGrid.CurrentRow.Cells("Quantity").Value * PGrid.CurrentRow.Cells("UnitQty").Tag
            ElseIf ColumnName = "TAX" Then
                ' The percentage in TAXAmount.Tag is applied to Purchaserate less the DiscountRate
                ' cell value. For example, Tag 5, rate 50 and DiscountRate 10 give 0.05 x 40 = 2.
                PGrid.CurrentRow.Cells("TAXAmount").Value = (Val(PGrid.CurrentRow.Cells("TAXAmount").Tag) / 100) * (PGrid.CurrentRow.Cells("Purchaserate").Value - Val(PGrid.CurrentRow.Cells("DiscountRate").Value))

            ElseIf ColumnName = "deductionrate1" Then
                Dim deductionrate1 As Decimal
                Dim deductionamount1 As Decimal

                deductionrate1 = Val(PGrid.CurrentRow.Cells("deductionrate1").Value)
                PGrid.CurrentRow.Cells("deductionrate1").Value = deductionrate1
                ' Deductions use the row figure from ShortCalculation as their base; a base of 180
                ' at rate 5 gives 9.
                Dim DeductionBase As Decimal = ShortCalculation(PGrid.CurrentRow.Index)
                deductionamount1 = DeductionBase * (deductionrate1 / 100)
                PGrid.CurrentRow.Cells("deductionamount1").Value = deductionamount1
            ElseIf ColumnName = "deductionamount1" Then
                Dim deductionrate1 As Decimal
                Dim deductionamount1 As Decimal
                deductionamount1 = Val(PGrid.CurrentRow.Cells("deductionamount1").Value)
                PGrid.CurrentRow.Cells("deductionamount1").Value = deductionamount1
                Dim DeductionBase As Decimal = ShortCalculation(PGrid.CurrentRow.Index)
                ' This reverses the branch above. A zero base throws, and the exception is
                ' swallowed.
                deductionrate1 = (deductionamount1 * 100) / DeductionBase
                PGrid.CurrentRow.Cells("deductionrate1").Value = deductionrate1
            ElseIf ColumnName = "othercostrate1" Then
                Dim othercostrate1 As Decimal
                Dim othercostamount1 As Decimal
                othercostrate1 = Val(PGrid.CurrentRow.Cells("othercostrate1").Value)
                PGrid.CurrentRow.Cells("othercostrate1").Value = othercostrate1
                ' Other costs use the Purchaserate x UnitQty base; for example, 200 at 2 percent
                ' gives 4.
                othercostamount1 = PurchaseExcessRate * (othercostrate1 / 100)
                PGrid.CurrentRow.Cells("othercostamount1").Value = othercostamount1
            ElseIf ColumnName = "othercostamount1" Then
                Dim othercostrate1 As Decimal
                Dim othercostamount1 As Decimal
                othercostamount1 = Val(PGrid.CurrentRow.Cells("othercostamount1").Value)
                PGrid.CurrentRow.Cells("othercostamount1").Value = othercostamount1
                ' This reverses the branch above, e.g. 4 x 100 / 200 = 2 percent, and a zero base
                ' throws.
                othercostrate1 = (othercostamount1 * 100) / PurchaseExcessRate
                PGrid.CurrentRow.Cells("othercostrate1").Value = othercostrate1
            ElseIf ColumnName = "othercostrate2" Then
                Dim othercostrate2 As Decimal
                Dim othercostamount2 As Decimal
                othercostrate2 = Val(PGrid.CurrentRow.Cells("othercostrate2").Value)
                PGrid.CurrentRow.Cells("othercostrate2").Value = othercostrate2
                othercostamount2 = PurchaseExcessRate * (othercostrate2 / 100)
                PGrid.CurrentRow.Cells("othercostamount2").Value = othercostamount2
            ElseIf ColumnName = "othercostamount2" Then
                Dim othercostrate2 As Decimal
                Dim othercostamount2 As Decimal
                othercostamount2 = Val(PGrid.CurrentRow.Cells("othercostamount2").Value)
                PGrid.CurrentRow.Cells("othercostamount2").Value = othercostamount2
                ' This is the same reverse step as for othercost 1, applied to the second pair.
                othercostrate2 = (othercostamount2 * 100) / PurchaseExcessRate
                PGrid.CurrentRow.Cells("othercostrate2").Value = othercostrate2
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Re-derives both other-cost rates from their amounts, and the deduction amount from its rate,
    ''' for the current row. Each step has its own Try, so a failure in one, such as a zero base,
    ''' does not stop the rest. The reads before the first Try sit outside any Try, so an empty or
    ''' non-numeric Purchaserate or UnitQty raises to the caller.
    ''' </summary>
    Sub Extraamount(ByVal inclamount As Decimal)
        Dim Rate As Decimal
        Dim othercostamount2, othercostrate1, othercostrate2, BatchQty, PurchaseExcessRate, othercostamount1 As Decimal

        Rate = PGrid.CurrentRow.Cells("Purchaserate").Value
        BatchQty = PGrid.CurrentRow.Cells("UnitQty").Value
        PurchaseExcessRate = Rate * BatchQty
        Try
            othercostamount2 = Val(PGrid.CurrentRow.Cells("othercostamount2").Value)
            PGrid.CurrentRow.Cells("othercostamount2").Value = othercostamount2
            othercostrate2 = (othercostamount2 * 100) / PurchaseExcessRate
            ' Only this rate is rounded to two places; othercostrate1 below is stored unrounded.
            PGrid.CurrentRow.Cells("othercostrate2").Value = Math.Round(othercostrate2, 2)

        Catch ex As Exception

        End Try

        Try
            othercostamount1 = Val(PGrid.CurrentRow.Cells("othercostamount1").Value)
            PGrid.CurrentRow.Cells("othercostamount1").Value = othercostamount1
            othercostrate1 = (othercostamount1 * 100) / PurchaseExcessRate
            PGrid.CurrentRow.Cells("othercostrate1").Value = othercostrate1
        Catch ex As Exception

        End Try

        Try

            Dim deductionrate1 As Decimal
            Dim deductionamount1 As Decimal
            deductionrate1 = Val(PGrid.CurrentRow.Cells("deductionrate1").Value)
            PGrid.CurrentRow.Cells("deductionrate1").Value = deductionrate1
            ' The deduction amount follows from its rate, which is the reverse direction from the
            ' other costs above.
            Dim DeductionBase As Decimal = ShortCalculation(PGrid.CurrentRow.Index)
            deductionamount1 = DeductionBase * (deductionrate1 / 100)
            PGrid.CurrentRow.Cells("deductionamount1").Value = deductionamount1

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Resets every value cell of row RN to empty or zero before a product is entered again. The
    ''' row Tag must already be set, because a Tag of 0 puts BASE in BatchNO instead of leaving it
    ''' empty.
    ''' </summary>
    Sub Grid_Row_Clear(ByVal RN As Integer)
        PGrid.Rows(RN).Cells("Package").Value = ""
        PGrid.Rows(RN).Cells("BatchNO").Value = ""
        If PGrid.Rows(RN).Tag = 0 Then PGrid.Rows(RN).Cells("BatchNO").Value = "BASE"
        PGrid.Rows(RN).Cells("Quantity").Value = 0
        PGrid.Rows(RN).Cells("UnitQty").Value = 0
        PGrid.Rows(RN).Cells("UnitQty").Tag = 0
        PGrid.Rows(RN).Cells("Unit").Value = ""
        PGrid.Rows(RN).Cells("Unit").Tag = ""
        PGrid.Rows(RN).Cells("SalesRate").Value = ""
        PGrid.Rows(RN).Cells("MRPRate").Value = ""
        PGrid.Rows(RN).Cells("Code").Value = ""
        PGrid.Rows(RN).Cells("PurchaseRate").Value = 0
        PGrid.Rows(RN).Cells("DiscountAmount").Value = 0
        PGrid.Rows(RN).Cells("DiscountRate").Value = 0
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
        PGrid.Rows(RN).Cells("BExpiryDate").Value = ""
        PGrid.Rows(RN).Cells("BDescription").Value = ""
        PGrid.Rows(RN).Cells("BMFRDate").Value = ""
    End Sub
End Class

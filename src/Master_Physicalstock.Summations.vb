' Computes line amounts for a stock grid (PGrid), totals them into two labels, and validates and
' guards rows as they are edited. RowSummations derives gross, discount, tax, net and per-unit
' rates from the rate, quantity, weight and percentages held in cell Tags, then Roundof_info
' rounds the results. ShortCalculation repeats the gross, discount and tax part and returns the
' net without writing GROSS or NetAmount. Summations adds up the row quantities and nets for
' display. Check_Error_Grid flags invalid cells, and Clear_Un_Releted_GridValue keeps a cell's
' pre-edit value in its tooltip so that a zeroed entry can be restored.
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class Master_Physicalstock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Summations writes the sum of the row NetAmount cells here and the sum of the row Quantity
    ''' cells into QuantityLBL.
    ''' </summary>
    Private WithEvents InvoiceValueLBL As System.Windows.Forms.Label
    Private WithEvents QuantityLBL As System.Windows.Forms.Label

    ''' <summary>
    ''' Any exception, such as a bad row index or a missing column, stops the remaining cells
    ''' silently, so the cells before it stay rounded and the cells after it do not.
    ''' </summary>
    Sub Roundof_info(ByVal RN As Integer, ByVal Rnd As Integer)
        Try
            ' Val turns blank or non-numeric text into 0, and Math.Round on a Decimal rounds
            ' halves to even, so 12.345 becomes 12.34 and 12.355 becomes 12.36.
            PGrid.Rows(RN).Cells("NetAmount").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("NetAmount").Value)), 2)
            PGrid.Rows(RN).Cells("TAXAmount").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("TAXAmount").Value)), 2)
            PGrid.Rows(RN).Cells("DiscountAmount").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("DiscountAmount").Value)), 2)
            PGrid.Rows(RN).Cells("DiscountRate").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("DiscountRate").Value)), 2)
            PGrid.Rows(RN).Cells("Inclrate").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("Inclrate").Value)), 2)
            PGrid.Rows(RN).Cells("splInclrate").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("splInclrate").Value)), 2)
            PGrid.Rows(RN).Cells("GROSS").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("GROSS").Value)), 2)
            PGrid.Rows(RN).Cells("deductionamount1").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("deductionamount1").Value)), 2)
            PGrid.Rows(RN).Cells("deductionrate1").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("deductionrate1").Value)), 2)
            PGrid.Rows(RN).Cells("PurchaseRate").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("PurchaseRate").Value)), 2)
            ' Quantities are only turned into numbers here, never rounded, so fractional weights
            ' or pack counts keep their precision.
            PGrid.Rows(RN).Cells("Quantity").Value = Val(PGrid.Rows(RN).Cells("Quantity").Value)
            PGrid.Rows(RN).Cells("FreeProductQty").Value = Val(PGrid.Rows(RN).Cells("FreeProductQty").Value)
            PGrid.Rows(RN).Cells("TAXAmount").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("TAXAmount").Value)), 2)
            PGrid.Rows(RN).Cells("othercostamount1").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("othercostamount1").Value)), 2)
            PGrid.Rows(RN).Cells("othercostamount2").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("othercostamount2").Value)), 2)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Worked example with rate 10, Quantity 5, discount 10% and tax Tag 5, in the non-GROSS mode:
    ''' gross is 50, discount 5, tax 2.25 and net 47.25. Inclrate is then 10 + 2.25/5 - 5/5 = 9.45.
    ''' </summary>
    Public Sub RowSummations(ByVal RN As Integer, Optional ByVal Sender As String = "")
        Dim DisAmt As Decimal = 0
        Dim QtyAmt As Decimal = 0
        Dim DisRte As Decimal = 0
        Dim LineValue As Decimal = 0
        Dim Avl_QUNT, Avl_Free As Decimal
        Dim netamount12 As Decimal = 0
        Dim TaxAmount As Decimal = 0
        Dim LGross As Decimal = 0
        Dim WTvalue As Decimal = 0
        Dim Actual_Qty As Decimal = 0
        Try
            LineValue = Val(PGrid.Rows(RN).Cells("PurchaseRate").Value)
            ' The UnitQty cell's Tag holds the conversion factor, so 5 packs with a Tag of 12 give
            ' a UnitQty of 60.
            PGrid.Rows(RN).Cells("UnitQty").Value = PGrid.Rows(RN).Cells("Quantity").Value * PGrid.Rows(RN).Cells("UnitQty").Tag
            QtyAmt = Val(PGrid.Rows(RN).Cells("UnitQty").Value)
            Avl_Free = Val(PGrid.Rows(RN).Cells("FreeProductQty").Value)
            Actual_Qty = Val(PGrid.Rows(RN).Cells("Quantity").Value)
            If MAINFORM.GENERAL_OPTIONS_1.Item("MEDICAL") = 1 Or MAINFORM.GENERAL_OPTIONS_1.Item("PACKQTY") = 1 Then Actual_Qty = Val(PGrid.Rows(RN).Cells("Quantity").Value)

            ' On weight-scaled rows the quantity used for pricing is quantity times weight, so 5 ×
            ' 0.5 gives 2.5.
            If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                WTvalue = Val(PGrid.Rows(RN).Cells("weight").Value)
                Actual_Qty = WTvalue * Actual_Qty
            End If
            LGross = Actual_Qty * LineValue

            DisRte = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
            DisAmt = (DisRte / 100) * LGross
            PGrid.Rows(RN).Cells("DiscountAmount").Value = DisAmt
            ' The tax percentage lives in the TAXAmount cell's Tag. GROSS mode taxes the amount
            ' before the discount, while any other mode taxes it after, for example 5% of 45
            ' instead of 5% of 50.
            If MAINFORM.GENERAL_OPTIONS_1.Item("VATTYPE") = "GROSS" Then
                PGrid.Rows(RN).Cells("TAXAmount").Value = (Val(PGrid.Rows(RN).Cells("TAXAmount").Tag) / 100) * LGross
            Else
                PGrid.Rows(RN).Cells("TAXAmount").Value = (Val(PGrid.Rows(RN).Cells("TAXAmount").Tag) / 100) * (LGross - DisAmt)
            End If
            ' The tax is read back from the cell, so the net uses exactly the value that was
            ' stored there.
            TaxAmount = PGrid.Rows(RN).Cells("TAXAmount").Value
            netamount12 = LGross + TaxAmount - DisAmt

            PGrid.Rows(RN).Cells("GROSS").Value = LGross
            PGrid.Rows(RN).Cells("NetAmount").Value = netamount12
            Extraamount(netamount12)
            ' A zero quantity makes this Decimal division throw, which jumps to the Catch. GROSS
            ' and NetAmount are already written by then, but Inclrate, splInclrate and the
            ' adjusted NetAmount keep their old values.
            Dim Inclrate As Decimal = (LineValue + (TaxAmount) / (Actual_Qty) - (DisAmt) / (Actual_Qty))


            PGrid.Rows(RN).Cells("Inclrate").Value = Inclrate

            Dim Deduction_Amount As Decimal = Val(PGrid.Rows(RN).Cells("othercostamount1").Value) + Val(PGrid.Rows(RN).Cells("othercostamount2").Value) - Val(PGrid.Rows(RN).Cells("deductionamount1").Value)
            ' Spreads the landed cost over paid plus free units: with other costs of 2 and 1, no
            ' deduction and 1 free unit, (9.45×5 + 3)/6 = 8.375.
            Dim SpecialInclRate As Decimal = (((Inclrate * Actual_Qty) + (Deduction_Amount)) / (Avl_Free + Actual_Qty))
            PGrid.Rows(RN).Cells("splInclrate").Value = SpecialInclRate
            ' othercostamount2 is added through Deduction_Amount and subtracted again, so the net
            ' changes only by othercostamount1 minus deductionamount1. In the example that is
            ' 47.25 + 3 - 1 = 49.25.
            PGrid.Rows(RN).Cells("NetAmount").Value = (netamount12 + (Deduction_Amount)) - Val(PGrid.Rows(RN).Cells("othercostamount2").Value)
        Catch ex As Exception
        End Try
        ' Sits outside the Try, so the rounding runs even when the calculation above failed
        ' partway.
        Roundof_info(RN, 2)
    End Sub
    ''' <summary>
    ''' Has no exception handler, so a bad row or a non-numeric Tag reaches the caller. It still
    ''' writes DiscountAmount and TAXAmount into the row as a side effect.
    ''' </summary>
    Function ShortCalculation(ByVal rn As Integer) As Decimal
        Dim LineValue As Decimal = 0
        LineValue = Val(PGrid.Rows(rn).Cells("PurchaseRate").Value)
        Dim QtyAmt As Decimal = 0
        QtyAmt = Val(PGrid.Rows(rn).Cells("UnitQty").Value)
        Dim Avl_QUNT As Decimal
        Avl_QUNT = 0
        Dim WTvalue As Decimal = 0
        ' A row Tag of 1 prices by UnitQty instead of Quantity; Check_Error_Grid treats the same
        ' flag as requiring a batch.
        If PGrid.Rows(rn).Tag = 1 Then
            Avl_QUNT = Val(PGrid.Rows(rn).Cells("UnitQty").Value)
        Else
            Avl_QUNT = Val(PGrid.Rows(rn).Cells("Quantity").Value)
        End If

        If Val(PGrid.Rows(rn).Cells("Weightscale").Tag) = 1 Then
            WTvalue = Val(PGrid.Rows(rn).Cells("weight").Value)
            Avl_QUNT = WTvalue * Avl_QUNT
        End If
        Dim LGross As Decimal = Avl_QUNT * LineValue

        Dim DisAmt As Decimal = 0
        Dim DisRte As Decimal = 0
        DisRte = Val(PGrid.Rows(rn).Cells("DiscountRate").Value)
        DisAmt = (DisRte / 100) * LGross
        PGrid.Rows(rn).Cells("DiscountAmount").Value = DisAmt
        If MAINFORM.GENERAL_OPTIONS_1.Item("VATTYPE") = "GROSS" Then
            PGrid.Rows(rn).Cells("TAXAmount").Value = (Val(PGrid.Rows(rn).Cells("TAXAmount").Tag) / 100) * LGross
        Else
            PGrid.Rows(rn).Cells("TAXAmount").Value = (Val(PGrid.Rows(rn).Cells("TAXAmount").Tag) / 100) * (LGross - DisAmt)
        End If
        Dim TaxAmount As Decimal
        TaxAmount = PGrid.Rows(rn).Cells("TAXAmount").Value
        Return LGross + TaxAmount - DisAmt
    End Function
    ''' <summary>
    ''' Stops at RowCount - 2, leaving out the grid's last row, which in a DataGridView that allows
    ''' adding rows is the uncommitted new row. When that is the only row, both labels show 0.
    ''' </summary>
    Public Sub Summations(Optional ByVal actionFrom As String = "")
        Dim DisAmt As Decimal = 0
        Dim QtyAmt As Decimal = 0
        Dim NetAmt As Decimal = 0
        Dim DisRte As Decimal = 0
        Dim Avl_QUNT As Decimal = 0
        Dim TotalQuantity As Decimal = 0
        Dim LineValue As Decimal = 0
        Dim TaxAmount As Decimal = 0
        Dim LGross As Decimal = 0
        Dim WTvalue As Decimal = 0
        Dim TWT As Decimal = 0
        Try
            For i As Integer = 0 To PGrid.RowCount - 2
                Avl_QUNT += Val(PGrid.Rows(i).Cells("UnitQty").Value)
                TotalQuantity += Val(PGrid.Rows(i).Cells("Quantity").Value)
                TWT += Val(PGrid.Rows(i).Cells("weight").Value)
                ' Sums the stored NetAmount cells as they stand, so rows must already have gone
                ' through RowSummations for the total to be current.
                NetAmt = Val(NetAmt) + Val(PGrid.Rows(i).Cells("NetAmount").Value)
            Next
            QuantityLBL.Text = TotalQuantity
            InvoiceValueLBL.Text = NetAmt
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each check either sets or clears its cell's ErrorText, so rerunning after a correction
    ''' removes stale marks. Failing names build up in order, for example "Error: Qty;Unit;".
    ''' </summary>
    Public Sub Check_Error_Grid(ByVal RowIndex As Integer)
        Dim HasError As Boolean = False
        Dim DESC As String = ""

        If Val(PGrid.Rows(RowIndex).Cells("Quantity").Value) = 0 Then
            PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = "Invalid Quantity"
            DESC = "Qty;"
            HasError = True
        Else
            PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
        End If
        ' A product needs both a nonzero id in the Tag and non-empty display text.
        If Val(PGrid.Rows(RowIndex).Cells("Product").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Product").Value = "" Then
            PGrid.Rows(RowIndex).Cells("Product").ErrorText = "Invalid Product"
            DESC = DESC & "Product;"
            HasError = True
        Else
            PGrid.Rows(RowIndex).Cells("Product").ErrorText = ""
        End If
        ' Rows without the batch flag get their BatchNO overwritten with "BASE", so any batch text
        ' typed there is discarded.
        If Val(PGrid.Rows(RowIndex).Tag) = 1 Then
            If Convert.ToString(PGrid.Rows(RowIndex).Cells("BatchNO").Value) = "" Or Val(PGrid.Rows(RowIndex).Cells("BatchNO").Tag) = 0 Then
                PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = "Invalid BatchNO"
                DESC = DESC & "BatchNO;"
                HasError = True
            Else
                PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = ""
            End If
        Else
            PGrid.Rows(RowIndex).Cells("BatchNO").Value = "BASE"
            PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = ""
        End If
        If Val(PGrid.Rows(RowIndex).Cells("Weightscale").Tag) = 1 Then
            ' Zero or negative weights fail, but only on weight-scaled rows.
            If 0 >= Val(PGrid.Rows(RowIndex).Cells("weight").Value) Then
                PGrid.Rows(RowIndex).Cells("weight").ErrorText = "Invalid Unit"
                DESC = DESC & "weight;"
                HasError = True
            Else
                PGrid.Rows(RowIndex).Cells("weight").ErrorText = ""
            End If
        Else
            PGrid.Rows(RowIndex).Cells("weight").ErrorText = ""
        End If
        If Val(PGrid.Rows(RowIndex).Cells("Unit").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Unit").Value = "" Then
            PGrid.Rows(RowIndex).Cells("Unit").ErrorText = "Invalid Unit"
            DESC = DESC & "Unit;"
            HasError = True
        Else
            PGrid.Rows(RowIndex).Cells("Unit").ErrorText = ""
        End If
        If HasError = True Then
            PGrid.Rows(RowIndex).ErrorText = "Error: " & DESC
        Else
            PGrid.Rows(RowIndex).ErrorText = ""
        End If
        If HasError = True Then
            PGrid.Rows(RowIndex).ErrorText = "Error: " & DESC
        Else
            PGrid.Rows(RowIndex).ErrorText = ""
        End If
    End Sub
    ''' <summary>
    ''' Applies only to columns whose DataPropertyName parses to 1. Tag "B" stores the current value
    ''' in the cell tooltip, and "E" restores that value when the edited value comes back as 0.
    ''' </summary>
    Public Sub Clear_Un_Releted_GridValue(ByVal I As Integer, ByVal J As Integer, ByVal Tag As String)
        If Tag = "B" Then
            If Val(PGrid.Columns(J).DataPropertyName) = 1 Then
                PGrid.Rows(I).Cells(J).ToolTipText = PGrid.Rows(I).Cells(J).Value
            End If
        ElseIf Tag = "E" Then
            If Val(PGrid.Columns(J).DataPropertyName) = 1 Then
                If Val(PGrid.Rows(I).Cells(J).Value) = 0 Then
                    ' If the stored value was also zero or blank, the cell is set to numeric 0.
                    ' For example, a cell that held 25 and was cleared gets 25 back.
                    If Val(PGrid.Rows(I).Cells(J).ToolTipText) = 0 Then
                        PGrid.Rows(I).Cells(J).Value = 0
                    Else
                        PGrid.Rows(I).Cells(J).Value = PGrid.Rows(I).Cells(J).ToolTipText
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes the snapshot before the user types, so the "E" branch has the pre-edit value to fall
    ''' back on.
    ''' </summary>
    Private Sub PGrid_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles PGrid.CellBeginEdit
        Clear_Un_Releted_GridValue(e.RowIndex, e.ColumnIndex, "B")
    End Sub
End Class

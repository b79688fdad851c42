' Recomputes the money cells of one row of the sales grid PGrid from its quantity, rates and
' weight scale, and from the discount and tax options held in MAINFORM's GENERAL_OPTIONS_1 and
' GENERAL_OPTIONS_2. RowSummations either works backward from a tax-inclusive rate or forward from
' SalesRate. It takes the backward path when the row's Inclrate tag is 1 or the call comes from
' the Inclrate cell, writes gross, tax, discount and net amounts back into the row, then passes
' the row to Roundof_info. Per-row settings live in cell Tags: the UnitQty tag holds units per
' quantity, the TAXAmount tag holds the tax percentage, and a Weightscale tag of 1 turns on
' weight-based quantity. RowSummationsCELLEND works on the current row only, deriving gross and a
' purchase rate from an edited NetAmount, or the net amount from Purchaserate. Exceptions inside
' the Try blocks are swallowed, so a row can be left partly updated.
Imports System.Data.OleDb
Partial Public Class MASTER_SALES_RETAIL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rounds the row's stored figures in place: amounts and rates to 2 places, discount to 3
    ''' places, deductions to 4 places. Each cell passes through Val, so blank or non-numeric text
    ''' becomes 0. An exception stops the remaining cells from being rounded and is ignored.
    ''' </summary>
    Public Sub Roundof_info(ByVal RN As Integer, ByVal Rnd As Integer)
        Try
            PGrid.Rows.Item(RN).Cells("NetAmount").Value = Math.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("NetAmount").Value)), 2)
            PGrid.Rows.Item(RN).Cells("TAXAmount").Value = Math.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("TAXAmount").Value)), 4)
            PGrid.Rows.Item(RN).Cells("DiscountAmount").Value = Math.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("DiscountAmount").Value)), 3)
            PGrid.Rows.Item(RN).Cells("DiscountRate").Value = Math.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("DiscountRate").Value)), 3)
            PGrid.Rows.Item(RN).Cells("Inclrate").Value = Math.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("Inclrate").Value)), 2)
            PGrid.Rows.Item(RN).Cells("GROSS").Value = Math.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("GROSS").Value)), 2)


            PGrid.Rows.Item(RN).Cells("deductionamount1").Value = Math.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("deductionamount1").Value)), 4)
            PGrid.Rows.Item(RN).Cells("deductionrate1").Value = Math.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("deductionrate1").Value)), 4)

            PGrid.Rows.Item(RN).Cells("deductionamount2").Value = Math.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("deductionamount2").Value)), 4)
            PGrid.Rows.Item(RN).Cells("deductionrate2").Value = Math.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("deductionrate2").Value)), 4)

            PGrid.Rows.Item(RN).Cells("SalesRate").Value = Math.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("SalesRate").Value)), 2)
            ' Quantities are only turned into numbers through Val, not rounded, so fractional
            ' quantities survive.
            PGrid.Rows.Item(RN).Cells("Quantity").Value = Val(PGrid.Rows.Item(RN).Cells("Quantity").Value)
            PGrid.Rows.Item(RN).Cells("UnitQty").Value = Val(PGrid.Rows.Item(RN).Cells("UnitQty").Value)
            PGrid.Rows.Item(RN).Cells("FreeProductQty").Value = Val(PGrid.Rows.Item(RN).Cells("FreeProductQty").Value)


            ' Tax is rounded a second time, so the cell ends at 2 places, e.g. 13.17647 becomes
            ' 13.1765 and then 13.18.
            PGrid.Rows.Item(RN).Cells("TAXAmount").Value = Math.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("TAXAmount").Value)), 2)


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Recalculates row RN. Sender names the cell that triggered the call. Only "inclrate", in any
    ''' case, changes behaviour: it forces the inclusive path and reads the typed rate instead of
    ''' calling Inclusive_Rate. Both paths end in Roundof_info unless an inclusive-path guard exits
    ''' first.
    ''' </summary>
    Public Sub RowSummations(ByVal RN As Integer, Optional ByVal Sender As String = "")
        Dim VQTY As Decimal = 0
        Dim PRATE As Decimal = 0
        Dim InclusiveRate As Decimal = 0
        Dim DISCNT As Decimal = 0
        Dim TX As Decimal = 0
        Dim TXAMT As Decimal = 0
        Dim GRSS As Decimal = 0
        Dim ADDDISCNT As Decimal = 0
        Dim LESSDISCNT As Decimal = 0
        Dim ADDDISCNTAMT As Decimal = 0
        Dim DEDUCTIONAT1 As Decimal = 0
        Dim DEDUCTIONAT2 As Decimal = 0
        Dim DEDUCTIONRT1 As Decimal = 0
        Dim DEDUCTIONRT2 As Decimal = 0
        Dim DEDUCTVATAMT As Decimal = 0
        Dim WeightValue As Decimal = 0

        ' UnitQty is rebuilt as Quantity times the units-per-quantity kept in the UnitQty tag,
        ' e.g. 3 × 12 = 36, before either path runs.
        PGrid.Rows(RN).Cells("UnitQty").Value = Val(PGrid.Rows.Item(RN).Cells("Quantity").Value) * Val(PGrid.Rows.Item(RN).Cells("UnitQty").Tag)

        'Decimal QTY BEGIN
            If Val(PGrid.Rows(RN).Cells("Inclrate").Tag) = 1 Or Sender.ToLower = "inclrate" Then
                ''''WHEN INCLUSIVE RATE IS ENABLED

                If Sender.ToLower = "inclrate" Then
                    ' Uses the edited cell; an empty cell or text that is not numeric reads as 0.
                    InclusiveRate = CellValue(PGrid.Rows.Item(RN).Cells("Inclrate").Value)
                Else
                    ' Otherwise the inclusive rate comes from Inclusive_Rate for the row.
                    InclusiveRate = Inclusive_Rate(PGrid.Rows.Item(RN))
                End If

                ''''TAKE UPTP PRODUCT QTY.
                VQTY = Val(PGrid.Rows.Item(RN).Cells("Quantity").Value)
                ''TAKE UP UNIT QTY
                If VQTY = 0 Then
                    ' A zero or blank quantity is taken as 1 and written back, with UnitQty
                    ' rebuilt to match. This keeps the per-unit SalesRate below from dividing by
                    ' zero.
                    VQTY = 1 : PGrid.Rows.Item(RN).Cells("Quantity").Value = 1
                    PGrid.Rows(RN).Cells("UnitQty").Value = Val(PGrid.Rows.Item(RN).Cells("Quantity").Value) * Val(PGrid.Rows.Item(RN).Cells("UnitQty").Tag)
                End If

                ''''CHECK IF WEIGHT IS ON'
                If Val(PGrid.Rows.Item(RN).Cells("Weightscale").Tag) = 1 Then
                    Dim ScaleValue As Decimal
                    'FOR WEIGHTSCALE
                    ScaleValue = General_Class.SingleWeightscale(PGrid.Rows.Item(RN).Cells("Weightscale").Value)
                    WeightValue = Val(PGrid.Rows.Item(RN).Cells("weight").Value)
                    ' A weight or scale factor of 0 is replaced by 1 in both the cell and the
                    ' variable, so the product keeps the quantity: weight 2.5, scale 1 and
                    ' quantity 2 give VQTY 5.
                    If WeightValue = 0 Then PGrid.Rows.Item(RN).Cells("weight").Value = 1 : WeightValue = 1
                    If ScaleValue = 0 Then PGrid.Rows.Item(RN).Cells("Weightscale").Value = 1 : ScaleValue = 1
                    VQTY = WeightValue * ScaleValue * VQTY
                End If
                ''CALCULATE GROSS AMOUNT
                PRATE = VQTY * InclusiveRate

                'GET THE TAX RATE
                TX = Val(PGrid.Rows.Item(RN).Cells("TAXAmount").Tag)

                ''DISCOUNT 1  GROSSVAT  GROSSLESSVAT  NETVAT::::: ADVANCED
                If (MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT1TYPE") = "GROSSVAT") Then
                    DISCNT = Val(PGrid.Rows.Item(RN).Cells("DiscountRate").Value)
                    ' If the tax rate minus the discount rate makes the divisor 0 (tax 0, discount
                    ' 100), the routine leaves without writing anything and without rounding.
                    If 100 + TX - DISCNT = 0 Then Exit Sub
                    ' With PRATE 112, tax 12 and discount 10, the base is 11200 / 102 = 109.80,
                    ' the discount is 10.98 and the tax is 13.18. GRSS below comes back to 109.80.
                    ADDDISCNTAMT = ((PRATE * 100) / (100 + TX - DISCNT)) * DISCNT / 100
                    ' Under GROSSVAT tax and discount are both shares of the gross, which is worked
                    ' back so that gross plus tax less discount gives the inclusive amount.
                    TXAMT = ((PRATE * 100) / (100 + TX - DISCNT)) * TX / 100
                Else
                    DISCNT = Val(PGrid.Rows.Item(RN).Cells("DiscountRate").Value)
                    TXAMT = (((PRATE) * TX) / (TX + 100))
                    ' Discount is grossed up from the tax-free amount, so it is a share of GRSS.
                    ' With PRATE 112, tax 12% and discount 10%: tax 12, discount 100 × 10 / 90 =
                    ' 11.11, GRSS 111.11. A discount rate of 100 has no such gross, and the row is
                    ' left as it stands.
                    If DISCNT = 100 Then Exit Sub
                    ADDDISCNTAMT = ((PRATE - TXAMT) * DISCNT) / (100 - DISCNT)
                End If
                ' GRSS is the inclusive amount with tax removed and the discount added back.
                GRSS = (PRATE - TXAMT) + ADDDISCNTAMT

                ' NetAmount keeps the full inclusive amount less whatever deduction amounts
                ' already sit in the row; this path does not recompute deductions from their
                ' rates.
                PGrid.Rows.Item(RN).Cells("NetAmount").Value = PRATE - Val(PGrid.Rows.Item(RN).Cells("Deductionamount1").Value) - Val(PGrid.Rows.Item(RN).Cells("Deductionamount2").Value)
                PGrid.Rows.Item(RN).Cells("TAXAmount").Value = TXAMT
                PGrid.Rows.Item(RN).Cells("DiscountAmount").Value = ADDDISCNTAMT
                PGrid.Rows.Item(RN).Cells("Inclrate").Value = InclusiveRate
                PGrid.Rows.Item(RN).Cells("GROSS").Value = GRSS
                ' SalesRate becomes gross per weighted quantity, e.g. GRSS 111.11 over VQTY 1
                ' gives 111.11, so a forward pass from that rate rebuilds the same gross.
                PGrid.Rows.Item(RN).Cells("SalesRate").Value = GRSS / VQTY
            Else
            ''PLAIN RATE CALCULATION BEGINS HERE
            Try

                ' The forward path starts from the exclusive SalesRate; unlike the inclusive path,
                ' quantity is not forced to 1 here.
                PRATE = Val(PGrid.Rows.Item(RN).Cells("SalesRate").Value)
                ' The raw cell values are multiplied without Val. Any failure here drops to the
                ' Catch and skips the rest of the calculation, though rounding still follows.
                PGrid.Rows(RN).Cells("UnitQty").Value = PGrid.Rows.Item(RN).Cells("Quantity").Value * PGrid.Rows.Item(RN).Cells("UnitQty").Tag

                'Decimal QTY BEGIN
                VQTY = Val(PGrid.Rows.Item(RN).Cells("Quantity").Value)

                ''''CHECK IF WEIGHT IS ON'
                If Val(PGrid.Rows.Item(RN).Cells("Weightscale").Tag) = 1 Then
                    Dim ScaleValue As Decimal
                    'FOR WEIGHTSCALE
                    ScaleValue = General_Class.SingleWeightscale(PGrid.Rows.Item(RN).Cells("Weightscale").Value)
                    WeightValue = Val(PGrid.Rows.Item(RN).Cells("weight").Value)
                    If WeightValue = 0 Then PGrid.Rows.Item(RN).Cells("weight").Value = 1 : WeightValue = 1
                    If ScaleValue = 0 Then PGrid.Rows.Item(RN).Cells("Weightscale").Value = 1 : ScaleValue = 1
                    VQTY = WeightValue * ScaleValue * VQTY
                End If
                'Decimal QTY END

                GRSS = VQTY * PRATE

                ' When DISCOUNT1TYPE in GENERAL_OPTIONS_2 is AUTO, the discount amount is derived
                ' as a percentage of gross and written to the row. Otherwise the amount already in
                ' DiscountAmount is used as typed.
                If MAINFORM.GENERAL_OPTIONS_2.Item("DISCOUNT1TYPE") = "AUTO" Then
                    DISCNT = Val(PGrid.Rows.Item(RN).Cells("DiscountRate").Value)
                    ADDDISCNTAMT = ((DISCNT / 100)) * GRSS
                    PGrid.Rows.Item(RN).Cells("DiscountAmount").Value = ADDDISCNTAMT
                End If


                ' Both deduction amounts follow the DISCOUNT2TYPE setting of GENERAL_OPTIONS_2.
                ' Each is its rate as a percentage of gross, e.g. 5% of 200 is 10.
                If MAINFORM.GENERAL_OPTIONS_2.Item("DISCOUNT2TYPE") = "AUTO" Then
                    DEDUCTIONRT1 = Val(PGrid.Rows.Item(RN).Cells("Deductionrate1").Value)
                    DEDUCTIONAT1 = ((DEDUCTIONRT1 / 100)) * GRSS
                    PGrid.Rows.Item(RN).Cells("Deductionamount1").Value = DEDUCTIONAT1
                End If

                If MAINFORM.GENERAL_OPTIONS_2.Item("DISCOUNT2TYPE") = "AUTO" Then
                    DEDUCTIONRT2 = Val(PGrid.Rows.Item(RN).Cells("Deductionrate2").Value)
                    DEDUCTIONAT2 = ((DEDUCTIONRT2 / 100)) * GRSS
                    PGrid.Rows.Item(RN).Cells("Deductionamount2").Value = DEDUCTIONAT2
                End If


                ' The three amounts are read back from the cells, so typed and AUTO amounts are
                ' treated alike, and blank cells count as 0.
                ADDDISCNTAMT = CellValue(PGrid.Rows.Item(RN).Cells("DiscountAmount").Value)
                DEDUCTIONAT1 = CellValue(PGrid.Rows.Item(RN).Cells("Deductionamount1").Value)
                DEDUCTIONAT2 = CellValue(PGrid.Rows.Item(RN).Cells("Deductionamount2").Value)

                ' GENERAL_OPTIONS_1 decides where each amount comes off. GROSSVAT amounts are
                ' subtracted after tax is worked out, and GROSSLESSVAT amounts shrink the taxable
                ' base first. An amount with any other setting is not subtracted at all.
                If MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT1TYPE") = "GROSSVAT" Then
                    ADDDISCNT += ADDDISCNTAMT
                ElseIf MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT1TYPE") = "GROSSLESSVAT" Then
                    LESSDISCNT += ADDDISCNTAMT
                End If

                If MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT2TYPE") = "GROSSVAT" Then
                    ADDDISCNT += DEDUCTIONAT1
                ElseIf MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT2TYPE") = "GROSSLESSVAT" Then
                    LESSDISCNT += DEDUCTIONAT1
                End If

                If MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT3TYPE") = "GROSSVAT" Then
                    ADDDISCNT += DEDUCTIONAT2
                ElseIf MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT3TYPE") = "GROSSLESSVAT" Then
                    LESSDISCNT += DEDUCTIONAT2
                End If

                ' Tax is the tag percentage of gross less the GROSSLESSVAT amounts. With gross
                ' 100, tax 12% and a discount of 10, GROSSLESSVAT gives tax 10.8 and net 100.8,
                ' while GROSSVAT gives tax 12 and net 102.
                PGrid.Rows.Item(RN).Cells("TAXAmount").Value = Val(PGrid.Rows.Item(RN).Cells("TAXAmount").Tag) / 100 * (GRSS - LESSDISCNT)
                TXAMT = PGrid.Rows.Item(RN).Cells("TAXAmount").Value

                ' PRATE is reused here to hold the row's net total.
                PRATE = GRSS + TXAMT - LESSDISCNT - ADDDISCNT

                PGrid.Rows.Item(RN).Cells("GROSS").Value = GRSS
                PGrid.Rows.Item(RN).Cells("NetAmount").Value = PRATE
                ' Inclrate gets the net per weighted unit. A quantity of 0 makes this division
                ' throw after GROSS and NetAmount were written; the exception is swallowed and
                ' Inclrate keeps its old value.
                PGrid.Rows.Item(RN).Cells("Inclrate").Value = PRATE / VQTY

            Catch ex As Exception

            Finally

            End Try
            End If
            ' Rounding runs after either path, including after a swallowed exception in the
            ' forward path.
            Roundof_info(RN, 2)
    End Sub

    ''' <summary>
    ''' Turns a cell value into Decimal: Nothing and DBNull become 0, and anything else goes through
    ''' Val, so "12.5kg" reads as 12.5 and "abc" as 0.
    ''' </summary>
    Private Function CellValue(ByVal V As Object) As Decimal
        If V Is Nothing OrElse IsDBNull(V) Then Return 0
        Return CDec(Val(V))
    End Function

    ''' <summary>
    ''' Recomputes the current row when an edit ends. Ending on NetAmount works backward from the
    ''' net to gross, tax, discount and purchase rate. Ending on any other column works forward from
    ''' Purchaserate. No rounding pass follows.
    ''' </summary>
    Public Sub RowSummationsCELLEND()
        Dim DDTAX As Decimal = 0
        Dim DDDISCNT As Decimal = 0
        Dim DDPQTY As Decimal = 0
        Dim DDIQTY As Decimal = 0
        Dim DDPRATE As Decimal = 0
        Dim DDAURATE As Decimal = 0
        Dim DDGROSS As Decimal = 0
        Dim TAXAMT As Decimal = 0
        Dim DISCNTAMT As Decimal = 0
        ' The column test sits outside the Try, so it needs PGrid.CurrentCell to be set.
        If PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name.ToUpper = "NETAMOUNT" Then 'THIS IS FOR THE COLUMN ENDING WITH NETAMOUNT
            Try

                'TO CALCULATE AUTORATE AMOUNT BEGIN
                DDAURATE = Val(PGrid.CurrentRow.Cells("NetAmount").Value)
                DDTAX = Val(PGrid.CurrentRow.Cells("TaxAmount").Tag)
                ' Tax is taken out of the net as an inclusive share: a net of 112 at 12% gives tax
                ' 12.
                TAXAMT = (DDAURATE * DDTAX) / (100 + DDTAX)

                ''discount percent
                DDDISCNT = Val(PGrid.Rows.Item(PGrid.CurrentRow.Index).Cells("DiscountRate").Value)
                ' The discount is grossed up from the tax-free amount: 100 at 10% gives 100 × 10 /
                ' 90 = 11.11 and a gross of 111.11. A discount rate of 100 divides by zero, and
                ' the Catch leaves the row untouched.
                DISCNTAMT = ((DDAURATE - TAXAMT) * DDDISCNT) / (100 - DDDISCNT)

                DDGROSS = (DDAURATE + DISCNTAMT) - TAXAMT

                PGrid.CurrentRow.Cells("GROSS").Value = DDGROSS
                PGrid.CurrentRow.Cells("TAXAmount").Value = Math.Round(TAXAMT, 3)
                PGrid.CurrentRow.Cells("DiscountAmount").Value = DISCNTAMT
                'WEIGHT SCALE IS CALCULATED FOR RATE CALCULATION
                PGrid.CurrentRow.Cells("UnitQty").Value = PGrid.CurrentRow.Cells("Quantity").Value * PGrid.CurrentRow.Cells("UnitQty").Tag
                ' A row tag of 1 makes the purchase rate per UnitQty; otherwise it is per
                ' Quantity. A zero quantity divides by zero below after GROSS, tax and discount
                ' were already written.
                If PGrid.CurrentRow.Tag = 1 Then
                    DDIQTY = Val(PGrid.CurrentRow.Cells("UnitQty").Value)
                Else
                    DDIQTY = Val(PGrid.CurrentRow.Cells("Quantity").Value)
                End If

                'Decimal QTY END

                DDPRATE = DDGROSS / DDIQTY
                PGrid.CurrentRow.Cells("Purchaserate").Value = DDPRATE
            Catch ex As Exception

            End Try
        Else
                'PURCHASE COLUMN
                Try
                    ' The forward path goes from Purchaserate: total = quantity × rate, the
                    ' discount is a percentage of that total, and tax applies to the total less
                    ' discount. Rate 50, quantity 2, discount 10% and tax 12% give gross 100,
                    ' discount 10, tax 10.8 and net 100.8.
                    DDPRATE = Val(PGrid.CurrentRow.Cells("Purchaserate").Value)
                    PGrid.CurrentRow.Cells("UnitQty").Value = PGrid.CurrentRow.Cells("Quantity").Value * PGrid.CurrentRow.Cells("UnitQty").Tag

                    'Decimal QTY BEGIN
                    DDPQTY = Val(PGrid.CurrentRow.Cells("UnitQty").Value)

                    If PGrid.CurrentRow.Tag = 1 Then
                        DDIQTY = Val(PGrid.CurrentRow.Cells("UnitQty").Value)
                    Else
                        DDIQTY = Val(PGrid.CurrentRow.Cells("Quantity").Value)
                    End If
                    ' DDPRATE now holds the line total, not the rate.
                    DDPRATE = DDIQTY * DDPRATE

                    'PREPARE GROSS
                    'DISCOUNT PERCENT
                    DDDISCNT = Val(PGrid.Rows.Item(PGrid.CurrentRow.Index).Cells("DiscountRate").Value)
                    DISCNTAMT = ((DDDISCNT / 100)) * DDPRATE
                    PGrid.Rows.Item(PGrid.CurrentRow.Index).Cells("DiscountAmount").Value = DISCNTAMT

                    TAXAMT = Val(PGrid.CurrentRow.Cells("TAXAmount").Tag) / 100 * (DDPRATE - DISCNTAMT)

                    PGrid.CurrentRow.Cells("TAXAmount").Value = Val(PGrid.CurrentRow.Cells("TAXAmount").Tag) / 100 * (DDPRATE - DISCNTAMT)
                    PGrid.CurrentRow.Cells("GROSS").Value = DDPRATE
                    ' Unlike RowSummations, deductions do not enter this net.
                    DDGROSS = DDPRATE + TAXAMT - DISCNTAMT
                    PGrid.Rows.Item(PGrid.CurrentRow.Index).Cells("NetAmount").Value = DDGROSS
                Catch ex As Exception

                End Try
        End If
    End Sub
End Class

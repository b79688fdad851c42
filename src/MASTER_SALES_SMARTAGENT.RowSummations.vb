' Recalculates the money columns of one PGrid row, then tidies their precision. RowSummations
' reads quantity, rate, weight, discount and tax settings from the row's cell values and Tags. The
' Inclrate Tag picks a tax-inclusive or a tax-exclusive path, and the results are written back as
' gross, tax, discount and net amounts. Discount handling follows the DISCOUNT1TYPE to
' DISCOUNT3TYPE keys in the MAINFORM option collections. RowSummations ends by calling
' Roundof_info for the same row, which only rounds or converts values already in the cells.
Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites each listed cell of row RN in place. Val keeps only a leading number, so "12.5kg"
    ''' becomes 12.5 and text with no leading number becomes 0. Decimal.Round rounds halves to even,
    ''' so 2.345 becomes 2.34. The single Catch swallows any failure, which leaves that cell and
    ''' every later cell unchanged.
    ''' </summary>
    Sub Roundof_info(ByVal RN As Integer, ByVal Rnd As Integer)
        Try


            PGrid.Rows.Item(RN).Cells("NetAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("NetAmount").Value)), 2)

            PGrid.Rows.Item(RN).Cells("TAXAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("TAXAmount").Value)), 4)

            PGrid.Rows.Item(RN).Cells("DiscountAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("DiscountAmount").Value)), 2)
            PGrid.Rows.Item(RN).Cells("DiscountRate").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("DiscountRate").Value)), 5)

            PGrid.Rows.Item(RN).Cells("Inclrate").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("Inclrate").Value)), 2)
            PGrid.Rows.Item(RN).Cells("GROSS").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("GROSS").Value)), 2)

            PGrid.Rows.Item(RN).Cells("deductionamount1").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("deductionamount1").Value)), 4)
            PGrid.Rows.Item(RN).Cells("deductionrate1").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("deductionrate1").Value)), 4)

            PGrid.Rows.Item(RN).Cells("deductionamount2").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("deductionamount2").Value)), 4)
            PGrid.Rows.Item(RN).Cells("deductionrate2").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("deductionrate2").Value)), 4)


            PGrid.Rows.Item(RN).Cells("SalesRate").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("SalesRate").Value)), 2)

            ' Quantities are only turned into numbers here, never rounded.
            PGrid.Rows.Item(RN).Cells("Quantity").Value = Val(PGrid.Rows.Item(RN).Cells("Quantity").Value)
            PGrid.Rows.Item(RN).Cells("UnitQty").Value = Val(PGrid.Rows.Item(RN).Cells("UnitQty").Value)
            PGrid.Rows.Item(RN).Cells("FreeProductQty").Value = Val(PGrid.Rows.Item(RN).Cells("FreeProductQty").Value)

            ' TAXAmount is rounded again, this time to 2 places, so this is the precision the row
            ' is left with.
            PGrid.Rows.Item(RN).Cells("TAXAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("TAXAmount").Value)), 2)


        Catch ex As Exception

        End Try


    End Sub
    Sub RowSummations(ByVal RN As Integer, Optional ByVal Sender As String = "")
        Dim PrdRate As Decimal = 0

        Dim ProductQty As Decimal = 0
        Dim FreeQty As Decimal = 0
        Dim DiscRate As Decimal = 0
        Dim DiscAmount As Decimal = 0
        Dim Deduction1Rate As Decimal = 0
        Dim Deduction1Amount As Decimal = 0
        Dim Deduction2Rate As Decimal = 0
        Dim Deduction2Amount As Decimal = 0
        Dim PrecadAmount As Decimal = 0

        Dim RPER As Decimal = 0
        Dim Wdta As Decimal = 0
        Dim RowTax As Decimal = 0
        Dim NetAmt As Decimal = 0

        Dim DiscountAfterTax As Decimal = 0
        Dim DiscountBeforeTax As Decimal = 0


        Try

            ' The FreeProductQty Tag acts as free units per ordered unit. A Tag of 0.5 with
            ' Quantity 10 gives 5. A zero Tag leaves any typed free quantity as it is, and errors
            ' are ignored.
            If Val(PGrid.Rows.Item(RN).Cells(FreeProductQty.Name).Tag) <> 0 Then
                PGrid.Rows.Item(RN).Cells(FreeProductQty.Name).Value = Val(PGrid.Rows.Item(RN).Cells(FreeProductQty.Name).Tag) * Val(PGrid.Rows.Item(RN).Cells(Quantity.Name).Value)

            End If
        Catch ex As Exception

        End Try


        ' UnitQty is always derived from Quantity times the UnitQty Tag, so Quantity 3 with Tag 12
        ' gives 36. Anything typed into UnitQty is overwritten.
        PGrid.Rows.Item(RN).Cells("UnitQty").Value = Val(PGrid.Rows.Item(RN).Cells("Quantity").Value) * Val(PGrid.Rows.Item(RN).Cells("UnitQty").Tag)

        ' An Inclrate Tag of 1 selects the tax-inclusive path, where the price from Inclusive_Rate
        ' already contains tax. This branch is not inside a Try, so an error here skips
        ' Roundof_info.
        If Val(PGrid.Rows.Item(RN).Cells("Inclrate").Tag) = 1 Then
            PRDRATE = Inclusive_Rate(PGrid.Rows.Item(RN))
            ProductQty = Val(PGrid.Rows.Item(RN).Cells("Quantity").Value)
            FreeQty = Val(PGrid.Rows.Item(RN).Cells(FreeProductQty.Name).Value)

            ' A row with neither a quantity nor free goods is given a quantity of 1, and UnitQty
            ' is recomputed. A row with only free goods keeps a quantity of 0, so its amount is 0.
            If ProductQty = 0 Then
                If FreeQty = 0 Then
                    ProductQty = 1
                    PGrid.Rows.Item(RN).Cells("Quantity").Value = 1
                    PGrid.Rows.Item(RN).Cells("UnitQty").Value = Val(PGrid.Rows.Item(RN).Cells("Quantity").Value) * Val(PGrid.Rows.Item(RN).Cells("UnitQty").Tag)
                End If
            End If


            ' A Weightscale Tag of 1 makes the quantity weight times scale factor times count. For
            ' example, 2.5 × 1 × 4 gives 10. A zero weight or scale is replaced by 1 in both the
            ' cell and the variable, so the quantity never collapses to 0.
            If Val(PGrid.Rows.Item(RN).Cells("Weightscale").Tag) = 1 Then
                Dim WScale As Decimal = General_Class.SingleWeightscale(PGrid.Rows.Item(RN).Cells("Weightscale").Value)
                Wdta = Val(PGrid.Rows.Item(RN).Cells("weight").Value)

                If Wdta = 0 Then
                    PGrid.Rows.Item(RN).Cells("weight").Value = 1
                    Wdta = 1
                End If

                If WScale = 0 Then
                    PGrid.Rows.Item(RN).Cells("Weightscale").Value = 1
                    WScale = 1
                End If

                ProductQty = Wdta * WScale * ProductQty
                Try
                    ' The count of '+'-separated parts of the Weightscale text is stored, so
                    ' "1+2+3" gives 3.
                    PGrid.Rows.Item(RN).Cells(WeightPlusQty.Name).Value = Val(PGrid.Rows.Item(RN).Cells("Weightscale").Value.ToString.Split("+").Length)
                Catch ex As Exception

                End Try


            End If

            Try
                ' The amount is quantity times (rate plus Othercostamount1). For example, 10 ×
                ' (11.5 + 0.5) gives 120. If this fails, PrecadAmount stays 0.
                PrecadAmount = (ProductQty * PRDRATE) + (ProductQty * Val(PGrid.Rows.Item(RN).Cells(Othercostamount1.Name).Value))
            Catch ex As Exception

            End Try

            ' The tax percentage for the row is carried in the TAXAmount Tag.
            RPER = Val(PGrid.Rows.Item(RN).Cells("TAXAmount").Tag)

            ' In AUTO mode the discount amount is recomputed as a percentage of PrecadAmount.
            ' Otherwise the local DiscAmount stays 0 in this branch, so only automatic amounts
            ' reach the tax split below, while NetAmount subtracts whatever the cells hold.
            If MAINFORM.GENERAL_OPTIONS_2("DISCOUNT1TYPE") = "AUTO" Then
                DiscRate = Val(PGrid.Rows.Item(RN).Cells("DiscountRate").Value)
                DiscAmount = (DiscRate / 100) * PrecadAmount
                PGrid.Rows.Item(RN).Cells("DiscountAmount").Value = DiscAmount
            End If


            ' Both deductions are controlled by the same DISCOUNT2TYPE key.
            If MAINFORM.GENERAL_OPTIONS_2("DISCOUNT2TYPE") = "AUTO" Then
                Deduction1Rate = Val(PGrid.Rows.Item(RN).Cells("Deductionrate1").Value)
                Deduction1Amount = (Deduction1Rate / 100) * PrecadAmount
                PGrid.Rows.Item(RN).Cells("Deductionamount1").Value = Deduction1Amount
            End If

            If MAINFORM.GENERAL_OPTIONS_2("DISCOUNT2TYPE") = "AUTO" Then
                Deduction2Rate = Val(PGrid.Rows.Item(RN).Cells("Deductionrate2").Value)
                Deduction2Amount = (Deduction2Rate / 100) * PrecadAmount
                PGrid.Rows.Item(RN).Cells("Deductionamount2").Value = Deduction2Amount
            End If

            ' GROSSVAT counts an amount as taken after tax, and GROSSLESSVAT counts it as taken
            ' before tax. Any other value leaves it out of both sums. DISCOUNT2TYPE governs
            ' deduction 1, and DISCOUNT3TYPE governs deduction 2.
            If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT1TYPE") = "GROSSVAT" Then
                DiscountAfterTax = DiscountAfterTax + DiscAmount
            ElseIf MAINFORM.GENERAL_OPTIONS_1("DISCOUNT1TYPE") = "GROSSLESSVAT" Then
                DiscountBeforeTax = DiscountBeforeTax + DiscAmount
            End If
            If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT2TYPE") = "GROSSVAT" Then
                DiscountAfterTax = DiscountAfterTax + Deduction1Amount
            ElseIf MAINFORM.GENERAL_OPTIONS_1("DISCOUNT2TYPE") = "GROSSLESSVAT" Then
                DiscountBeforeTax = DiscountBeforeTax + Deduction1Amount
            End If

            If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT3TYPE") = "GROSSVAT" Then
                DiscountAfterTax = DiscountAfterTax + Deduction2Amount
            ElseIf MAINFORM.GENERAL_OPTIONS_1("DISCOUNT3TYPE") = "GROSSLESSVAT" Then
                DiscountBeforeTax = DiscountBeforeTax + Deduction2Amount
            End If


            ' Extracts the tax contained in the inclusive amount. With 120, a 12 before-tax
            ' discount and 5%, the tax is 108 × 5 / 105 ≈ 5.1429. The exclusive unit rate is then
            ' (120 − 12 − 5.1429) / 10 ≈ 10.2857. When the quantity is 0, that rate stays 0.
            RowTax = (PrecadAmount - DiscountBeforeTax) * RPER / (100 + RPER)
            Dim ExcludVatAmount As Decimal = 0
            If ProductQty <> 0 Then
                ExcludVatAmount = (PrecadAmount - DiscountBeforeTax - RowTax) / ProductQty
            End If
            ' Tax is not added here because it is already inside PrecadAmount.
            PGrid.Rows.Item(RN).Cells("NetAmount").Value = PrecadAmount - Val(PGrid.Rows.Item(RN).Cells(DiscountAmount.Name).Value) - Val(PGrid.Rows.Item(RN).Cells(Deductionamount1.Name).Value) - Val(PGrid.Rows.Item(RN).Cells(Deductionamount2.Name).Value)
            PGrid.Rows.Item(RN).Cells("TAXAmount").Value = RowTax
            ' Inclrate receives the rate that Inclusive_Rate returned.
            PGrid.Rows.Item(RN).Cells("Inclrate").Value = PRDRATE

            ' SalesRate now holds the tax-exclusive unit rate; the inclusive rate stays in the tooltip.
            PGrid.Rows.Item(RN).Cells("GROSS").Value = ExcludVatAmount * ProductQty
            PGrid.Rows.Item(RN).Cells("SalesRate").Value = ExcludVatAmount

            Dim cVATPERC As Decimal
            Dim cGROSSVAT As Decimal
            Dim cVATVALUE As Decimal
            Dim cGROSSDISCOUNT As Decimal

            Try
                ' A 5% rate gives a multiplier of 1.05. cGROSSVAT is the tax-free value of the row
                ' before discounts, using the rate only and not the other cost. With 10 × 12, that
                ' is 114.2857. Subtracting the discounted tax-free gross of 102.857 gives
                ' cGROSSDISCOUNT ≈ 11.43, which is the tax-free share of the discount. The results
                ' are rounded to 2 places.
                cVATPERC = (RPER * 0.01) + 1
                cGROSSVAT = (ProductQty * PRDRATE) / cVATPERC
                cVATVALUE = PRDRATE / cVATPERC
                cGROSSDISCOUNT = cGROSSVAT - (ProductQty * ExcludVatAmount)

                PGrid.Rows.Item(RN).Cells(Inc_GrossVat.Name).Value = Math.Round(cGROSSVAT, 2)
                PGrid.Rows.Item(RN).Cells(Inc_GrossDiscount.Name).Value = Math.Round(cGROSSDISCOUNT, 2)
                PGrid.Rows.Item(RN).Cells(Inc_Rate.Name).Value = Math.Round(cVATVALUE, 2)
            Catch ex As Exception

            End Try

        Else
            Try

                ' In the exclusive path, SalesRate is the tax-free unit price. Any error inside
                ' this Try skips every later write for the row, but Roundof_info still runs.
                PRDRATE = Val(PGrid.Rows.Item(RN).Cells("SalesRate").Value)
                ' UnitQty is multiplied without Val here, so a non-numeric cell throws and exits
                ' the branch.
                PGrid.Rows.Item(RN).Cells("UnitQty").Value = PGrid.Rows.Item(RN).Cells("Quantity").Value * PGrid.Rows.Item(RN).Cells("UnitQty").Tag
                ProductQty = Val(PGrid.Rows.Item(RN).Cells("Quantity").Value)

                If Val(PGrid.Rows.Item(RN).Cells("Weightscale").Tag) = 1 Then
                    Dim WScale As Decimal = General_Class.SingleWeightscale(PGrid.Rows.Item(RN).Cells("Weightscale").Value)
                    Wdta = Val(PGrid.Rows.Item(RN).Cells("weight").Value)

                    If Wdta = 0 Then
                        PGrid.Rows.Item(RN).Cells("weight").Value = 1
                        Wdta = 1
                    End If

                    If WScale = 0 Then
                        PGrid.Rows.Item(RN).Cells("Weightscale").Value = 1
                        WScale = 1
                    End If

                    ProductQty = Wdta * WScale * ProductQty
                    Try
                        PGrid.Rows.Item(RN).Cells(WeightPlusQty.Name).Value = Val(PGrid.Rows.Item(RN).Cells("Weightscale").Value.ToString.Split("+").Length)
                    Catch ex As Exception

                    End Try


                End If


                ' This path ignores Othercostamount1.
                PrecadAmount = ProductQty * PRDRATE

                If MAINFORM.GENERAL_OPTIONS_2("DISCOUNT1TYPE") = "AUTO" Then
                    DiscRate = Val(PGrid.Rows.Item(RN).Cells("DiscountRate").Value)
                    DiscAmount = (DiscRate / 100) * PrecadAmount
                    PGrid.Rows.Item(RN).Cells("DiscountAmount").Value = DiscAmount
                End If


                If MAINFORM.GENERAL_OPTIONS_2("DISCOUNT2TYPE") = "AUTO" Then
                    Deduction1Rate = Val(PGrid.Rows.Item(RN).Cells("Deductionrate1").Value)
                    Deduction1Amount = (Deduction1Rate / 100) * PrecadAmount
                    PGrid.Rows.Item(RN).Cells("Deductionamount1").Value = Deduction1Amount
                End If

                If MAINFORM.GENERAL_OPTIONS_2("DISCOUNT2TYPE") = "AUTO" Then
                    Deduction2Rate = Val(PGrid.Rows.Item(RN).Cells("Deductionrate2").Value)
                    Deduction2Amount = (Deduction2Rate / 100) * PrecadAmount
                    PGrid.Rows.Item(RN).Cells("Deductionamount2").Value = Deduction2Amount
                End If
                ' The amounts are reloaded from the cells so that manually entered discounts count
                ' when a key is not AUTO.
                DiscAmount = PGrid.Rows.Item(RN).Cells("DiscountAmount").Value
                Deduction1Amount = PGrid.Rows.Item(RN).Cells("Deductionamount1").Value
                Deduction2Amount = PGrid.Rows.Item(RN).Cells("Deductionamount2").Value

                If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT1TYPE") = "GROSSVAT" Then
                    DiscountAfterTax = DiscountAfterTax + DiscAmount
                ElseIf MAINFORM.GENERAL_OPTIONS_1("DISCOUNT1TYPE") = "GROSSLESSVAT" Then
                    DiscountBeforeTax = DiscountBeforeTax + DiscAmount
                End If
                If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT2TYPE") = "GROSSVAT" Then
                    DiscountAfterTax = DiscountAfterTax + Deduction1Amount
                ElseIf MAINFORM.GENERAL_OPTIONS_1("DISCOUNT2TYPE") = "GROSSLESSVAT" Then
                    DiscountBeforeTax = DiscountBeforeTax + Deduction1Amount
                End If


                If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT3TYPE") = "GROSSVAT" Then
                    DiscountAfterTax = DiscountAfterTax + Deduction2Amount
                ElseIf MAINFORM.GENERAL_OPTIONS_1("DISCOUNT3TYPE") = "GROSSLESSVAT" Then
                    DiscountBeforeTax = DiscountBeforeTax + Deduction2Amount
                End If


                ' Tax is the percentage of the amount after before-tax discounts. With 120, a 12
                ' discount and 5%, that is 5.4.
                PGrid.Rows.Item(RN).Cells("TAXAmount").Value = Val(PGrid.Rows.Item(RN).Cells("TAXAmount").Tag) / 100 * (PrecadAmount - DiscountBeforeTax)
                RowTax = PGrid.Rows.Item(RN).Cells("TAXAmount").Value


                ' Continuing that example with no after-tax discount, net is 120 + 5.4 − 12 =
                ' 113.4. Inclrate then becomes 11.34 per unit.
                NetAmt = PrecadAmount + RowTax - DiscountBeforeTax - DiscountAfterTax

                PGrid.Rows.Item(RN).Cells("GROSS").Value = PrecadAmount
                PGrid.Rows.Item(RN).Cells("NetAmount").Value = NetAmt
                ' Net per unit, tax included. A zero quantity writes 0 instead.
                If ProductQty <> 0 Then
                    PGrid.Rows.Item(RN).Cells("Inclrate").Value = NetAmt / ProductQty
                Else
                    PGrid.Rows.Item(RN).Cells("Inclrate").Value = 0
                End If

            Catch ex As Exception

            Finally

            End Try
        End If
        ' Roundof_info runs even after swallowed errors, but not after an exception from the
        ' unguarded lines above.
        Call Roundof_info(RN, 2)

    End Sub


End Class

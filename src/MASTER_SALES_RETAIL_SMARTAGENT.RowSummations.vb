' Recalculates one row of the PGrid sales grid: it works out quantities, gross, discounts, tax and
' net amount, then rounds the results. RowSummations chooses a tax-inclusive path or a
' tax-exclusive path from the row's Inclrate tag. Both paths apply weight-scale multipliers and
' derive discount amounts from rates when the AUTO options are set. Each discount is then classed
' as before-tax (GROSSLESSVAT) or after-tax (GROSSVAT), and RowSummations finishes by calling
' Roundof_info. Besides cell values, the row's cell Tags carry inputs such as the tax percentage,
' the unit factor and the mode flags, and settings are read from MAINFORM's GENERAL_OPTIONS_1 and
' GENERAL_OPTIONS_2.
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Normalises row RN's numeric cells to fixed decimal places; Val turns blank or non-numeric
    ''' cells into 0. Decimal.Round uses banker's rounding, so 2.345 becomes 2.34. A single Try
    ''' wraps every step, so one failing cell silently skips the rest.
    ''' </summary>
    Sub Roundof_info(ByVal RN As Integer, ByVal Rnd As Integer)
        Try

            PGrid.Rows.Item(RN).Cells("NetAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("NetAmount").Value)), 2)
            ' TAXAmount is rounded again to two places at the end, so the stored value ends with
            ' two decimals.
            PGrid.Rows.Item(RN).Cells("TAXAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("TAXAmount").Value)), 4)
            PGrid.Rows.Item(RN).Cells("DiscountAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("DiscountAmount").Value)), 2)
            PGrid.Rows.Item(RN).Cells("DiscountRate").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("DiscountRate").Value)), 5)
            PGrid.Rows.Item(RN).Cells("Inclrate").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("Inclrate").Value)), 3)
            PGrid.Rows.Item(RN).Cells("GROSS").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("GROSS").Value)), 2)
            PGrid.Rows.Item(RN).Cells("deductionamount1").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("deductionamount1").Value)), 4)
            PGrid.Rows.Item(RN).Cells("deductionrate1").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("deductionrate1").Value)), 4)
            PGrid.Rows.Item(RN).Cells("deductionamount2").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("deductionamount2").Value)), 4)
            PGrid.Rows.Item(RN).Cells("deductionrate2").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("deductionrate2").Value)), 4)

            ' The outer Val stores the rounded sales rate as a Double rather than a Decimal.
            PGrid.Rows.Item(RN).Cells("SalesRate").Value = Val(Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("SalesRate").Value)), 3))
            ' Quantity cells are only converted to numbers, not rounded.
            PGrid.Rows.Item(RN).Cells("Quantity").Value = Val(PGrid.Rows.Item(RN).Cells("Quantity").Value)
            PGrid.Rows.Item(RN).Cells("UnitQty").Value = Val(PGrid.Rows.Item(RN).Cells("UnitQty").Value)
            PGrid.Rows.Item(RN).Cells("FreeProductQty").Value = Val(PGrid.Rows.Item(RN).Cells("FreeProductQty").Value)
            PGrid.Rows.Item(RN).Cells("TAXAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows.Item(RN).Cells("TAXAmount").Value)), 2)


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Computes every derived amount for row RN from its quantity, rate, tax and discount inputs,
    ''' then rounds them through Roundof_info.
    ''' </summary>
    Sub RowSummations(ByVal RN As Integer, Optional ByVal Sender As String = "")
        Dim GrossTaxless As Decimal = 0, DiscAmount As Decimal = 0, Deduct1Amount As Decimal = 0, Deduct2Amount As Decimal = 0, Deduct1Rate As Decimal = 0, Deduct2Rate As Decimal = 0, DiscRate As Decimal = 0

        Dim TaxAmt As Decimal = 0, NetAmt As Decimal = 0, gross As Decimal = 0
        Dim FreeQty As Decimal = 0, ItemQty As Decimal = 0
        Dim Taxpercentage As Decimal = 0
        Dim DISC_GROSSLESSVAT As Decimal = 0, DISC_GROSSVAT As Decimal = 0
        Dim RowTax As Decimal = 0, Actualqty As Decimal = 0
        Dim Rate As Decimal, Netrate As Decimal, TaxDivisor As Decimal
        Dim GrossVatAmount As Decimal, GrossvatDiscount As Decimal, IncRate As Decimal
        Try
            ' The FreeProductQty tag holds free units per unit sold; tag 0.5 and quantity 4 give 2
            ' free. When the tag is zero, a manually entered free quantity is kept.
            If Val(PGrid.Rows(RN).Cells(FreeProductQty.Name).Tag) <> 0 Then PGrid.Rows(RN).Cells(FreeProductQty.Name).Value = Val(PGrid.Rows(RN).Cells(FreeProductQty.Name).Tag) * Val(PGrid.Rows(RN).Cells(Quantity.Name).Value)
        Catch ex As Exception
        End Try
        Try
            Dim ItemNetPrate As Decimal
            ' Purchase rate plus quantity times the tax tag as a fraction; the result goes on the
            ' current row's PurchaseRate tag, which is not necessarily row RN.
            ItemNetPrate = Val(PGrid.Rows(RN).Cells(PurchaseRate.Name).Value) + Val(PGrid.Rows(RN).Cells(Quantity.Name).Value) * (Val(PGrid.Rows(RN).Cells(Me.TAXAmount.Name).Tag) * 0.01)
            PGrid.CurrentRow.Cells(PurchaseRate.Name).Tag = ItemNetPrate
        Catch ex As Exception

        End Try

        ' The UnitQty tag is a per-quantity conversion factor, so 3 with a factor of 12 gives 36.
        PGrid.Rows(RN).Cells("UnitQty").Value = (Val(PGrid.Rows(RN).Cells("Quantity").Value) * Val(PGrid.Rows(RN).Cells("UnitQty").Tag))
        ' An Inclrate tag of 1 means the rate entered already includes tax, so tax is extracted
        ' from the gross instead of added to it.
        If Val(PGrid.Rows(RN).Cells("Inclrate").Tag) = 1 Then
            Netrate = Inclusive_Rate(PGrid.Rows(RN))
            ItemQty = Val(PGrid.Rows(RN).Cells("Quantity").Value)
            FreeQty = Val(PGrid.Rows(RN).Cells(FreeProductQty.Name).Value)
            ' An empty row defaults to quantity 1, but a row with only free units keeps quantity
            ' 0.
            If ItemQty = 0 Then
                If FreeQty = 0 Then
                    ItemQty = 1
                    PGrid.Rows(RN).Cells("Quantity").Value = 1
                    PGrid.Rows(RN).Cells("UnitQty").Value = (Val(PGrid.Rows(RN).Cells("Quantity").Value) * Val(PGrid.Rows(RN).Cells("UnitQty").Tag))
                End If
            End If
            ' A Weightscale tag of 1 marks a measured item whose effective quantity is weight
            ' times scale times quantity.
            If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                Dim ActualWeight As Decimal
                ActualWeight = General_Class.SingleWeightscale(PGrid.Rows(RN).Cells("Weightscale").Value)
                Actualqty = Val(PGrid.Rows(RN).Cells("weight").Value)
                ' Zeros are replaced with 1 so that a blank weight or scale does not zero the
                ' whole quantity.
                If Actualqty = 0 Then
                    PGrid.Rows(RN).Cells("weight").Value = 1

                    Actualqty = 1
                End If
                If ActualWeight = 0 Then
                    PGrid.Rows(RN).Cells("Weightscale").Value = 1

                    ActualWeight = 1
                End If
                ' For unit "csqft" with Weightscale text such as "a*b", the scale becomes the
                ' product of both sides passed through Inch_Feet_CalCulation.
                If CLASS_INCH_FEET_ADJUSTMENT_CALCULATION = 1 Then


                    Try


                        Dim TYP_UNITS As String
                        Dim SPLIT_UNITS() As String
                        Dim SPLIT_VALUES As String
                        TYP_UNITS = PGrid.Rows(RN).Cells(Unit.Name).Value
                        SPLIT_VALUES = PGrid.Rows(RN).Cells("Weightscale").Value
                        SPLIT_UNITS = SPLIT_VALUES.Split("*")
                        If SPLIT_VALUES.Contains("*") Then
                            If TYP_UNITS.ToLower = "csqft" Then
                                ActualWeight = Inch_Feet_CalCulation(Val(SPLIT_UNITS(0))) * Inch_Feet_CalCulation(Val(SPLIT_UNITS(1)))
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                End If

                ' For example, weight 2, scale 1.5 and quantity 3 give an effective quantity of 9.
                ItemQty = Actualqty * ActualWeight * ItemQty

                Try
                    ' Counts the "+"-separated parts of the Weightscale text, so "2+3+1.5" gives 3
                    ' and text without "+" gives 1.
                    PGrid.Rows(RN).Cells(WeightPlusQty.Name).Value = Val(PGrid.Rows(RN).Cells("Weightscale").Value.ToString.Split("+").Length)
                Catch ex As Exception

                End Try
            End If


            Try
                ' Other cost is per unit, so it is multiplied by the quantity; if this throws,
                ' gross stays 0.
                gross = (ItemQty * Netrate) + (ItemQty * (Val(PGrid.Rows(RN).Cells(Othercostamount1.Name).Value)))
            Catch ex As Exception

            End Try

            ' The tax percentage lives on the TAXAmount tag, not its value.
            Taxpercentage = Val(PGrid.Rows(RN).Cells("TAXAmount").Tag)
            ' In this branch, discount amounts are computed only when set to AUTO; otherwise the
            ' local amounts stay 0 for the tax calculation, while the cell values are still
            ' subtracted from NetAmount below.
            If MAINFORM.GENERAL_OPTIONS_2.Item("DISCOUNT1TYPE") = "AUTO" Then
                DiscRate = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
                DiscAmount = (DiscRate / 100) * gross
                PGrid.Rows(RN).Cells("DiscountAmount").Value = DiscAmount
            End If
            If MAINFORM.GENERAL_OPTIONS_2.Item("DISCOUNT2TYPE") = "AUTO" Then
                Deduct1Rate = Val(PGrid.Rows(RN).Cells("Deductionrate1").Value)
                Deduct1Amount = (Deduct1Rate / 100) * gross
                PGrid.Rows(RN).Cells("Deductionamount1").Value = Deduct1Amount
            End If
            ' Deduction 2 is controlled by the same DISCOUNT2TYPE key as deduction 1.
            If MAINFORM.GENERAL_OPTIONS_2.Item("DISCOUNT2TYPE") = "AUTO" Then
                Deduct2Rate = Val(PGrid.Rows(RN).Cells("Deductionrate2").Value)
                Deduct2Amount = (Deduct2Rate / 100) * gross
                PGrid.Rows(RN).Cells("Deductionamount2").Value = Deduct2Amount
            End If
            ' GROSSLESSVAT discounts reduce the taxable base, while GROSSVAT discounts are only
            ' collected; any other setting leaves the discount out of both.
            If MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT1TYPE") = "GROSSVAT" Then
                DISC_GROSSVAT = DISC_GROSSVAT + DiscAmount
            ElseIf MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT1TYPE") = "GROSSLESSVAT" Then
                DISC_GROSSLESSVAT = DISC_GROSSLESSVAT + DiscAmount
            End If
            If MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT2TYPE") = "GROSSVAT" Then
                DISC_GROSSVAT = DISC_GROSSVAT + Deduct1Amount
            ElseIf MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT2TYPE") = "GROSSLESSVAT" Then
                DISC_GROSSLESSVAT = DISC_GROSSLESSVAT + Deduct1Amount
            End If



            If MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT3TYPE") = "GROSSVAT" Then
                DISC_GROSSVAT = DISC_GROSSVAT + Deduct2Amount
            ElseIf MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT3TYPE") = "GROSSLESSVAT" Then
                DISC_GROSSLESSVAT = DISC_GROSSLESSVAT + Deduct2Amount
            End If

            ' Tax is extracted from a tax-inclusive amount: gross 118 at 18% with no discount
            ' gives 118×18/118 = 18.
            RowTax = ((gross - DISC_GROSSLESSVAT) * Taxpercentage) / (100 + Taxpercentage)

            Rate = 0
            ' Tax-exclusive unit rate: (118 − 0 − 18) / 1 = 100; a zero quantity leaves the rate
            ' at 0.
            If ItemQty <> 0 Then Rate = ((gross - DISC_GROSSLESSVAT - RowTax)) / ItemQty
            ' Net subtracts all three discount cells from the tax-inclusive gross, so it stays
            ' tax-inclusive.
            PGrid.Rows(RN).Cells("NetAmount").Value = (gross - Val(PGrid.Rows(RN).Cells(DiscountAmount.Name).Value) - Val(PGrid.Rows(RN).Cells(Deductionamount1.Name).Value) - Val(PGrid.Rows(RN).Cells(Deductionamount2.Name).Value))
            PGrid.Rows(RN).Cells("TAXAmount").Value = RowTax
            PGrid.Rows(RN).Cells("Inclrate").Value = Netrate
            ' GROSS holds the tax-exclusive amount after before-tax discounts, not the gross
            ' computed above.
            PGrid.Rows(RN).Cells("GROSS").Value = Rate * ItemQty
            PGrid.Rows(RN).Cells("SalesRate").Value = Rate
            Try
                ' At 18%, the divisor is 1.18. GrossVatAmount excludes other cost, so its
                ' difference from ItemQty × Rate also absorbs other cost and before-tax discounts.
                TaxDivisor = (Taxpercentage * 0.01) + 1
                GrossVatAmount = (ItemQty * Netrate) / TaxDivisor
                IncRate = Netrate / TaxDivisor
                GrossvatDiscount = GrossVatAmount - (ItemQty * Rate)
                PGrid.Rows(RN).Cells(Inc_GrossVat.Name).Value = Math.Round(GrossVatAmount, 2)
                PGrid.Rows(RN).Cells(Inc_GrossDiscount.Name).Value = Math.Round(GrossvatDiscount, 2)
                PGrid.Rows(RN).Cells(Inc_Rate.Name).Value = Math.Round(IncRate, 2)

            Catch ex As Exception
            End Try
        Else
            Try
                ' In this branch, SalesRate is the tax-exclusive unit price that tax is added to.
                Netrate = (Val(PGrid.Rows(RN).Cells("SalesRate").Value))
                PGrid.Rows(RN).Cells("UnitQty").Value = (PGrid.Rows(RN).Cells("Quantity").Value * PGrid.Rows(RN).Cells("UnitQty").Tag)
                ItemQty = Val(PGrid.Rows(RN).Cells("Quantity").Value)

                If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                    Dim ActualWeight As Decimal
                    ActualWeight = General_Class.SingleWeightscale(PGrid.Rows(RN).Cells("Weightscale").Value)
                    Actualqty = Val(PGrid.Rows(RN).Cells("weight").Value)
                    If Actualqty = 0 Then
                        PGrid.Rows(RN).Cells("weight").Value = 1

                        Actualqty = 1
                    End If
                    If ActualWeight = 0 Then
                        PGrid.Rows(RN).Cells("Weightscale").Value = 1

                        ActualWeight = 1
                    End If
                    If CLASS_INCH_FEET_ADJUSTMENT_CALCULATION = 1 Then


                        Try


                            Dim TYP_UNITS As String
                            Dim SPLIT_UNITS() As String
                            Dim SPLIT_VALUES As String
                            TYP_UNITS = PGrid.Rows(RN).Cells(Unit.Name).Value
                            SPLIT_VALUES = PGrid.Rows(RN).Cells("Weightscale").Value
                            SPLIT_UNITS = SPLIT_VALUES.Split("*")
                            If SPLIT_VALUES.Contains("*") Then
                                If TYP_UNITS.ToLower = "csqft" Then
                                    ActualWeight = Inch_Feet_CalCulation(Val(SPLIT_UNITS(0))) * Inch_Feet_CalCulation(Val(SPLIT_UNITS(1)))
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                    End If

                    ItemQty = Actualqty * ActualWeight * ItemQty

                    Try
                        PGrid.Rows(RN).Cells(WeightPlusQty.Name).Value = Val(PGrid.Rows(RN).Cells("Weightscale").Value.ToString.Split("+").Length)
                    Catch ex As Exception

                    End Try
                End If
                ' Unlike the inclusive path, other cost is not added to gross here.
                gross = ItemQty * Netrate

                If MAINFORM.GENERAL_OPTIONS_2.Item("DISCOUNT1TYPE") = "AUTO" Then
                    DiscRate = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
                    DiscAmount = (DiscRate / 100) * gross
                    PGrid.Rows(RN).Cells("DiscountAmount").Value = DiscAmount
                End If
                If MAINFORM.GENERAL_OPTIONS_2.Item("DISCOUNT2TYPE") = "AUTO" Then
                    Deduct1Rate = Val(PGrid.Rows(RN).Cells("Deductionrate1").Value)
                    Deduct1Amount = (Deduct1Rate / 100) * gross
                    PGrid.Rows(RN).Cells("Deductionamount1").Value = Deduct1Amount
                End If
                If MAINFORM.GENERAL_OPTIONS_2.Item("DISCOUNT2TYPE") = "AUTO" Then
                    Deduct2Rate = Val(PGrid.Rows(RN).Cells("Deductionrate2").Value)
                    Deduct2Amount = (Deduct2Rate / 100) * gross
                    PGrid.Rows(RN).Cells("Deductionamount2").Value = Deduct2Amount
                End If
                ' The amounts are reread from the cells, so discounts typed in manually count when
                ' the type is not AUTO.
                DiscAmount = PGrid.Rows(RN).Cells("DiscountAmount").Value
                Deduct1Amount = PGrid.Rows(RN).Cells("Deductionamount1").Value
                Deduct2Amount = PGrid.Rows(RN).Cells("Deductionamount2").Value


                If MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT1TYPE") = "GROSSVAT" Then
                    DISC_GROSSVAT = DISC_GROSSVAT + DiscAmount
                ElseIf MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT1TYPE") = "GROSSLESSVAT" Then
                    DISC_GROSSLESSVAT = DISC_GROSSLESSVAT + DiscAmount
                End If
                If MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT2TYPE") = "GROSSVAT" Then
                    DISC_GROSSVAT = DISC_GROSSVAT + Deduct1Amount
                ElseIf MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT2TYPE") = "GROSSLESSVAT" Then
                    DISC_GROSSLESSVAT = DISC_GROSSLESSVAT + Deduct1Amount
                End If



                If MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT3TYPE") = "GROSSVAT" Then
                    DISC_GROSSVAT = DISC_GROSSVAT + Deduct2Amount
                ElseIf MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT3TYPE") = "GROSSLESSVAT" Then
                    DISC_GROSSLESSVAT = DISC_GROSSLESSVAT + Deduct2Amount
                End If


                ' For example, gross 100 with a 10 GROSSLESSVAT discount at 18% gives a tax of
                ' 16.2.
                PGrid.Rows(RN).Cells("TAXAmount").Value = ((Val(PGrid.Rows(RN).Cells("TAXAmount").Tag) / 100) * (gross - DISC_GROSSLESSVAT))
                RowTax = PGrid.Rows(RN).Cells("TAXAmount").Value
                ' Continuing the example: 100 + 16.2 − 10 gives 106.2, less any after-tax
                ' discounts.
                NetAmt = (gross + RowTax) - DISC_GROSSLESSVAT - DISC_GROSSVAT
                PGrid.Rows(RN).Cells("GROSS").Value = gross
                PGrid.Rows(RN).Cells("NetAmount").Value = NetAmt
                ' This is the tax-inclusive unit price. A zero ItemQty raises a Decimal division
                ' error, which is caught and skips the Salesrate line.
                PGrid.Rows(RN).Cells("Inclrate").Value = NetAmt / ItemQty
                ' Only converts Salesrate to a number; this branch leaves the rate otherwise
                ' unchanged.
                PGrid.Rows(RN).Cells("Salesrate").Value = Val(PGrid.Rows(RN).Cells("Salesrate").Value)

            Catch ex As Exception
            Finally

            End Try
        End If


        ' Rounding runs after either branch, even one that stopped on a caught exception, so
        ' partly updated cells are still normalised.
        Roundof_info(RN, 2)
    End Sub

End Class

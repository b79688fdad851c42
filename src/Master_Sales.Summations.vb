' Keeps each line of PGrid arithmetically consistent and then totals all lines into the form's
' labels. RowSummations recomputes one row from the figure the caller marks as edited (net amount
' or inclusive rate) or, by default, from the sales rate. Tax and discount percentages are read
' from cells, and the VATTYPE option decides whether they apply to the gross. Summations reads the
' Gross, TaxAmount, DiscountAmount and NetAmount cells that the row calculation writes, so a row
' should be recalculated before the totals are refreshed. Options from MAINFORM steer both
' methods, and the row Tag that marks unit purchase lines is read by both.
Partial Public Class Master_Sales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cell Tags hold per-line settings: UnitQty.Tag is a unit multiplier, TAXAmount.Tag a tax
    ''' percentage, and Weightscale.Tag and Inclrate.Tag are flags compared with 1.
    ''' </summary>
    Public WithEvents PGrid As MyDataGridView

    ''' <summary>
    ''' Sender "netamount" keeps NetAmount fixed, and Sender "inclrate" or an Inclrate.Tag of 1
    ''' keeps the inclusive rate fixed. Anything else starts from SalesRate and quantity. Sender is
    ''' lower-cased before it is compared, so its case does not matter.
    ''' </summary>
    Sub RowSummations(ByVal RN As Integer, Optional ByVal Sender As String = "")
        Dim DiscountRate, DiscountAmount As Decimal
        Dim SaleAmount, Taxrate, Taxamount, Gross As Decimal
        Dim Conversion, UnitWeight As Decimal
        Dim Net As Decimal
        ' UnitQty is refreshed first so every branch reads a current value: 3 at a Tag of 12 gives
        ' 36.
        PGrid.Rows(RN).Cells("UnitQty").Value = Val(PGrid.Rows(RN).Cells("Quantity").Value) * Val(PGrid.Rows(RN).Cells("UnitQty").Tag)
        If Sender.ToLower = "netamount" Then
            Try
                ' With this option on, an edited net keeps the sales rate and solves for quantity;
                ' otherwise quantity stays and the sales rate is solved for.
                If MAINFORM.GENERAL_OPTIONS_1("NETAMOUNT_ADJUST_QTY") = 1 Then

                    Net = Val(PGrid.Rows(RN).Cells("NetAmount").Value)

                    ' The tax percentage lives in this cell's Tag, while its Value holds the
                    ' computed amount.
                    Taxrate = Val(PGrid.Rows(RN).Cells("TaxAmount").Tag)
                    DiscountRate = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
                    If MAINFORM.GENERAL_OPTIONS_1("VATTYPE") = "GROSS" Then
                        ' In GROSS mode tax and discount are both shares of the gross, so they are
                        ' worked back from the edited net: 110 at 10% tax gives tax 10 on 100.
                        DiscountAmount = Net * DiscountRate / (100 + Taxrate - DiscountRate)
                        Taxamount = Net * Taxrate / (100 + Taxrate - DiscountRate)
                    Else
                        ' Outside GROSS mode the net carries tax on the discounted gross. Net 110
                        ' at 10% tax gives tax 10, leaving 100. With a 20% discount that 100 is
                        ' 80% of the gross, so the discount is 100*20/80 = 25.
                        Taxamount = Net * Taxrate / (100 + Taxrate)
                        DiscountAmount = (Net - Taxamount) * DiscountRate / (100 - DiscountRate)
                    End If
                    ' Tax is taken out and discount put back: 110 + 25 - 10 = 125.
                    Gross = Net + DiscountAmount - Taxamount
                    PGrid.Rows(RN).Cells("GROSS").Value = Gross
                    PGrid.Rows(RN).Cells("TAXAmount").Value = Taxamount
                    PGrid.Rows(RN).Cells("DiscountAmount").Value = DiscountAmount
                    Dim rate As Decimal = Val(PGrid.Rows(RN).Cells("Salesrate").Value)


                    ' Quantity follows from gross over the kept rate, so 125 at rate 25 gives 5. A
                    ' zero rate makes this division throw, and the empty Catch ends the branch,
                    ' leaving the cells already written as they are.
                    Dim Qty As Decimal = Gross / rate

                    PGrid.Rows(RN).Cells("Quantity").Value = Qty
                    PGrid.Rows(RN).Cells("UnitQty").Value = PGrid.Rows(RN).Cells("Quantity").Value * PGrid.Rows(RN).Cells("UnitQty").Tag
                    ' On this path the weight is set to 1 whatever it held.
                    PGrid.Rows(RN).Cells("weight").Value = 1
                    ' Rate plus tax per unit minus discount per unit equals Net / Qty, because
                    ' gross + tax - discount is the net.
                    PGrid.Rows(RN).Cells("Inclrate").Value = rate + (Taxamount / Qty) - (DiscountAmount / Qty)

                Else
                    Net = Val(PGrid.Rows(RN).Cells("NetAmount").Value)

                    Taxrate = Val(PGrid.Rows(RN).Cells("TaxAmount").Tag)
                    DiscountRate = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
                    If MAINFORM.GENERAL_OPTIONS_1("VATTYPE") = "GROSS" Then
                        DiscountAmount = Net * DiscountRate / (100 + Taxrate - DiscountRate)
                        Taxamount = Net * Taxrate / (100 + Taxrate - DiscountRate)
                    Else
                        Taxamount = Net * Taxrate / (100 + Taxrate)
                        DiscountAmount = (Net - Taxamount) * DiscountRate / (100 - DiscountRate)
                    End If
                    Gross = Net + DiscountAmount - Taxamount
                    PGrid.Rows(RN).Cells("GROSS").Value = Gross
                    PGrid.Rows(RN).Cells("TAXAmount").Value = Taxamount
                    PGrid.Rows(RN).Cells("DiscountAmount").Value = DiscountAmount
                    PGrid.Rows(RN).Cells("UnitQty").Value = PGrid.Rows(RN).Cells("Quantity").Value * PGrid.Rows(RN).Cells("UnitQty").Tag
                    ' The count that prices apply to is UnitQty on unit purchase rows and Quantity
                    ' otherwise, multiplied by the weight when Weightscale.Tag is 1. Quantity 2 at
                    ' weight 1.5 gives 3.
                    If PGrid.Rows(RN).Tag = 1 Then 'UNIT PURCHASE
                        Conversion = Val(PGrid.Rows(RN).Cells("UnitQty").Value)
                    Else
                        Conversion = Val(PGrid.Rows(RN).Cells("Quantity").Value)
                    End If
                    If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                        UnitWeight = Val(PGrid.Rows(RN).Cells("weight").Value)
                        Conversion = UnitWeight * Conversion
                    End If
                    ' Gross 120 over a count of 3 gives rate 40. A zero count throws here, and the
                    ' Catch leaves tax, discount and gross already written.
                    Dim rate As Decimal = Gross / Conversion
                    PGrid.Rows(RN).Cells("Salesrate").Value = rate
                    PGrid.Rows(RN).Cells("Inclrate").Value = rate + (Taxamount / Conversion) - (DiscountAmount / Conversion)
                End If
            Catch ex As Exception

            End Try
        ElseIf Val(PGrid.Rows(RN).Cells("Inclrate").Tag) = 1 Or Sender.ToLower = "inclrate" Then
            ' An explicit "inclrate" sender takes the typed cell value; a Tag-driven call gets the
            ' rate from Inclusive_Rate instead.
            If Sender.ToLower = "inclrate" Then
                SaleAmount = PGrid.Rows(RN).Cells("Inclrate").Value
            Else
                SaleAmount = Inclusive_Rate(PGrid.Rows(RN))
            End If

            If PGrid.Rows(RN).Tag = 1 Then 'UNIT PURCHASE
                Conversion = Val(PGrid.Rows(RN).Cells("UnitQty").Value)
            Else
                Conversion = Val(PGrid.Rows(RN).Cells("Quantity").Value)
            End If
            If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                UnitWeight = Val(PGrid.Rows(RN).Cells("weight").Value)
                Conversion = UnitWeight * Conversion
            End If
            ' Net is the inclusive rate times the count, and tax and discount are then worked back
            ' as in the net amount branch. This branch has no Try, so a failing conversion, or the
            ' zero-count division below, passes its exception to the caller.
            Net = Conversion * SaleAmount
            Taxrate = Val(PGrid.Rows(RN).Cells("TAXAmount").Tag)
            DiscountRate = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
            If MAINFORM.GENERAL_OPTIONS_1("VATTYPE") = "GROSS" Then
                DiscountAmount = Net * DiscountRate / (100 + Taxrate - DiscountRate)
                Taxamount = Net * Taxrate / (100 + Taxrate - DiscountRate)
            Else
                Taxamount = Net * Taxrate / (100 + Taxrate)
                ' The guard skips a 100% discount, which would divide by zero, so DiscountAmount
                ' then stays 0.
                If DiscountRate <> 100 Then DiscountAmount = (Net - Taxamount) * DiscountRate / (100 - DiscountRate)
            End If
            Gross = Net - Taxamount + DiscountAmount
            PGrid.Rows(RN).Cells("NetAmount").Value = Net
            PGrid.Rows(RN).Cells("TAXAmount").Value = Taxamount
            PGrid.Rows(RN).Cells("DiscountAmount").Value = DiscountAmount
            PGrid.Rows(RN).Cells("Inclrate").Value = SaleAmount
            PGrid.Rows(RN).Cells("GROSS").Value = Gross
            ' The rate is backed out per counted unit, so SalesRate times the count gives back
            ' Gross.
            PGrid.Rows(RN).Cells("SalesRate").Value = Gross / Conversion
        Else

            'FOR FINE PRODUCT ALONG RATE
            Try
                ' The default path runs forward from the stored SalesRate: gross is rate times
                ' count, discount is a percentage of gross, and net = gross + tax - discount.
                SaleAmount = Val(PGrid.Rows(RN).Cells("SalesRate").Value)
                PGrid.Rows(RN).Cells("UnitQty").Value = PGrid.Rows(RN).Cells("Quantity").Value * PGrid.Rows(RN).Cells("UnitQty").Tag
                Dim QuantityArgument As Decimal = Val(PGrid.Rows(RN).Cells("UnitQty").Value)
                If PGrid.Rows(RN).Tag = 1 Then 'UNIT PURCHASE
                    Conversion = Val(PGrid.Rows(RN).Cells("UnitQty").Value)
                Else
                    Conversion = Val(PGrid.Rows(RN).Cells("Quantity").Value)
                End If
                If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                    UnitWeight = Val(PGrid.Rows(RN).Cells("weight").Value)
                    Conversion = UnitWeight * Conversion
                End If

                Gross = Conversion * SaleAmount
                DiscountRate = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)

                DiscountAmount = (DiscountRate / 100) * Gross
                PGrid.Rows(RN).Cells("DiscountAmount").Value = DiscountAmount
                If MAINFORM.GENERAL_OPTIONS_1("VATTYPE") = "GROSS" Then
                    ' With gross 100, a 10% discount and 5% tax, GROSS mode charges 5, while the
                    ' other mode charges 4.5 on 90.
                    PGrid.Rows(RN).Cells("TAXAmount").Value = (Val(PGrid.Rows(RN).Cells("TAXAmount").Tag) / 100) * Gross
                Else
                    PGrid.Rows(RN).Cells("TAXAmount").Value = (Val(PGrid.Rows(RN).Cells("TAXAmount").Tag) / 100) * (Gross - DiscountAmount)
                End If
                ' Tax is read back from the cell so that Net uses the value just stored.
                Taxamount = PGrid.Rows(RN).Cells("TAXAmount").Value

                Net = Gross + Taxamount - DiscountAmount
                PGrid.Rows(RN).Cells("GROSS").Value = Gross
                PGrid.Rows(RN).Cells("NetAmount").Value = Net
                ' With count 2 at rate 50, discount 10 and tax 4.5, net is 94.5 and the inclusive
                ' rate is 50 + 2.25 - 5 = 47.25, which is net per counted unit.
                PGrid.Rows(RN).Cells("Inclrate").Value = SaleAmount + (Taxamount / Conversion) - (DiscountAmount / Conversion)


            Catch ex As Exception

            End Try

        End If
        ' Reached after each branch that returns normally or whose exception a Catch swallowed, so
        ' it can see a partly updated row.
        Roundof_info(RN, 2)
    End Sub


    ''' <summary>
    ''' Totals every line into the summary labels and works out the displayed net after charges and
    ''' points.
    ''' </summary>
    Sub Summations(Optional ByVal actionFrom As String = "")
        Dim Discount As Double
        Dim GrossSum, NetSum As Double
        Dim SUmPromotion As Double
        Dim Totalqty As Decimal
        Dim UnitqtySUm As Decimal
        Dim TaxSum, MrpValueSum, PurchaseRate As Decimal
        Dim weight As Decimal
        Try


            Dim ij As Integer
            ' Stops at RowCount - 2, leaving the last grid row out of every total; TotalItemLBL
            ' counts RowCount - 1 to match.
            For ij = 0 To PGrid.RowCount - 2
                ' Each row has its own Try, so a row that throws stops adding at that point, keeps
                ' the sums it already added, and the loop moves on.
                Try
                    GrossSum += Val(PGrid.Rows(ij).Cells("Gross").Value)
                    If PGrid.Rows(ij).Tag = 1 Then 'UNIT PURCHASE
                        Totalqty += Val(PGrid.Rows(ij).Cells("UnitQty").Value)
                    Else
                        Totalqty += Val(PGrid.Rows(ij).Cells("Quantity").Value)
                    End If
                    ' A DBNull or missing weight is written back into the cell as 0, so the row is
                    ' cleaned as well as summed.
                    If IsDBNull(PGrid.Rows(ij).Cells("weight").Value) Then
                        PGrid.Rows(ij).Cells("weight").Value = 0
                    End If
                    If PGrid.Rows(ij).Cells("weight").Value Is Nothing Then
                        PGrid.Rows(ij).Cells("weight").Value = 0
                    End If
                    weight += Val(PGrid.Rows(ij).Cells("weight").Value)
                    UnitqtySUm += Val(PGrid.Rows(ij).Cells("UnitQty").Value)
                    If IsDBNull(PGrid.Rows(ij).Cells("FreeProductQty").Value) Then
                        SUmPromotion += 0
                    Else
                        SUmPromotion += Val(PGrid.Rows(ij).Cells("FreeProductQty").Value)
                    End If

                    ' MRP and purchase values use Quantity on every row, including unit purchase
                    ' rows, unlike Totalqty above.
                    MrpValueSum += Val(PGrid.Rows(ij).Cells("Quantity").Value) * Val(PGrid.Rows(ij).Cells("Mrprate").Value)
                    Discount += Val(PGrid.Rows(ij).Cells("DiscountAmount").Value)
                    TaxSum += Val(PGrid.Rows(ij).Cells("TaxAmount").Value)
                    ' NetSum sums line net amounts, while GrossSum sums line gross, and TaxSum sums
                    ' tax amounts.
                    NetSum += Val(PGrid.Rows(ij).Cells("NetAmount").Value)
                    PurchaseRate += Val(PGrid.Rows(ij).Cells("PurchaseRate").Value) * Val(PGrid.Rows(ij).Cells("Quantity").Value)
                Catch ex As Exception

                End Try


            Next

            GrossLBL.Text = GrossSum
            TaxLBL.Text = TaxSum
            UnitqtyLBL.Text = UnitqtySUm
            QuantityLBL.Text = Totalqty
            FreeQuantityLBL.Text = SUmPromotion
            WeightLBL.Text = weight
            MRPRateLBL.Text = MrpValueSum
            ' Only the discount total is rounded, to 2 places; the other labels show the raw sums.
            DiscountLBL.Text = Math.Round(Discount, 2)
            ' The header table name is TABLE plus "_Header", matched on the invoice number, with
            ' single quotes doubled for the SQL literal.
            Dim DiscountFromHeader As Decimal = SingleDouble("Select Discount1 From  " & TABLE & "_Header Where VNO='" + TInvoice.Text.Replace("'", "''") + "'")
            DiscountLBL1.Text = DiscountFromHeader
            ' The Tag keeps the plain line total, while Text adds charges and, when a points id is
            ' set, subtracts the point discount.
            NetAmountLBL.Tag = NetSum
            If Val(PointsIDLbl.Tag.ToString) <> 0 Then
                ' ADDPOINTS runs before PointDiscountLBL is read, so the subtraction uses whatever
                ' value that label holds after the call.
                ADDPOINTS(CInt(Val(PointsIDLbl.Tag)))
                NetAmountLBL.Text = NetSum + Val(NetchargeLBL.Text) - Val(PointDiscountLBL.Text)
            Else
                NetAmountLBL.Text = NetSum + Val(NetchargeLBL.Text)
            End If
            TotalItemLBL.Text = PGrid.RowCount - 1
            ' With no account set, the first account of AccountType 1 ordered by Name becomes the
            ' default.
            If IsDBNull(TAccount.Tag) Then TAccount.Tag = SingleInteger("Select Top(1) Id From Master_Account Where AccountType=1 Order By Name", False)
            PurchaserateLBL.Text = PurchaseRate
            ' Accountinfor runs before the option checks below, so it sees the purchase and MRP
            ' labels before they are zeroed.
            Accountinfor()
            If C_String(MAINFORM.GENERAL_OPTIONS_1("Petrolbunk")) = "1" Then
                PurchaserateLBL.Text = 0
                MRPRateLBL.Text = 0
            End If
            If C_String(MAINFORM.GENERAL_OPTIONS_1("CODE")) = "0" Then
                PurchaserateLBL.Text = 0
            End If
            ' If anything earlier in the outer Try throws, this line is skipped and GrandNetamount
            ' keeps its old value.
            GrandNetamount.Text = Val(NetAmountLBL.Text)

        Catch ex As Exception

        End Try
    End Sub

End Class

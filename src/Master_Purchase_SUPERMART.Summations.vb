' Recalculates the line items of a purchase invoice held in a grid and totals them into the form's
' summary labels. RowSummations works on one row in one of two directions. From a tax-inclusive
' rate it works back to gross, tax, discount and the exclusive purchase rate; from the purchase
' rate it works forward to discounts, tax, net and the inclusive rate. It then passes the row to
' Roundof_info. Option dictionaries on MAINFORM decide how discounts are computed and whether they
' come before or after tax. Summations reads the stored row cells, so rows should be recalculated
' first; ShortCalculation gives one row's net without writing NetAmount.
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class Master_Purchase_SUPERMART
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Line-item grid; every calculation here reads and writes its cells by column name.
    ''' </summary>
    Public WithEvents PGrid As MyDataGridView
    ''' <summary>
    ''' Holds the voucher number used to look up the invoice header in Summations.
    ''' </summary>
    Public WithEvents TInvoice As System.Windows.Forms.Label

    ''' <summary>
    ''' Rounds the row's money cells to 2 places and rates and tax to 4 places. Quantities only get
    ''' Val applied, with no rounding. Any exception ends the pass at that cell with no message, so
    ''' later cells keep their values.
    ''' </summary>
    Public Sub Roundof_info(ByVal RN As Integer, ByVal Rnd As Integer)
        Try
            PGrid.Rows(RN).Cells("NetAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("NetAmount").Value)), 2)
            PGrid.Rows(RN).Cells("TAXAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("TAXAmount").Value)), 4)
            PGrid.Rows(RN).Cells("DiscountAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("DiscountAmount").Value)), 2)
            PGrid.Rows(RN).Cells("DiscountRate").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("DiscountRate").Value)), 2)
            PGrid.Rows(RN).Cells("Inclrate").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("Inclrate").Value)), 4)
            PGrid.Rows(RN).Cells("splInclrate").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("splInclrate").Value)), 2)
            PGrid.Rows(RN).Cells("GROSS").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("GROSS").Value)), 2)

            PGrid.Rows(RN).Cells("deductionamount1").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("deductionamount1").Value)), 2)
            PGrid.Rows(RN).Cells("deductionrate1").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("deductionrate1").Value)), 2)
            PGrid.Rows(RN).Cells("PurchaseRate").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("PurchaseRate").Value)), 4)
            PGrid.Rows(RN).Cells("Quantity").Value = Val(PGrid.Rows(RN).Cells("Quantity").Value)
            PGrid.Rows(RN).Cells("FreeProductQty").Value = Val(PGrid.Rows(RN).Cells("FreeProductQty").Value)

            PGrid.Rows(RN).Cells("othercostamount1").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("othercostamount1").Value)), 2)
            PGrid.Rows(RN).Cells("othercostamount2").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("othercostamount2").Value)), 2)

        Catch ex As Exception

        End Try
    End Sub
    Public Sub RowSummations(ByVal RN As Integer, Optional ByVal Sender As String = "")
        Dim PreTaxDiscount As Decimal = 0, SPLIN_RATE As Decimal = 0, SPLQTY As Decimal = 0, SPLWT As Decimal = 0
        SPLIN_RATE = 0 : SPLQTY = 0 : SPLWT = 0
        Dim INCLDISC As Decimal = 0
        Dim INL_RATE As Decimal = 0, INL_QTY As Decimal = 0, INLWT As Decimal = 0
        Dim AMT As Decimal = 0, DISC_AMT As Decimal = 0, PostTaxDiscount As Decimal = 0, PreviousTaxAmt As Decimal = 0
        Dim NetAmount As Decimal = 0, C_disc As Decimal = 0, GROSS_AMT As Decimal = 0
        Dim WtPlusQty As Decimal = 0

        GROSS_AMT = 0
        PreviousTaxAmt = 0
        PostTaxDiscount = 0
        NetAmount = 0
        C_disc = 0
        INL_RATE = 0
        INL_QTY = 0
        DISC_AMT = 0
        INLWT = 0
        AMT = 0 : INCLDISC = 0
        Dim SingleWT As Decimal = 0, DISCOUNTPMA As Decimal = 0
        ' UnitQty.Tag works as a per-unit multiplier. For example, Quantity 3 with Tag 12 gives
        ' UnitQty 36.
        PGrid.Rows(RN).Cells("UnitQty").Value = Val(PGrid.Rows(RN).Cells("Quantity").Value) * Val(PGrid.Rows(RN).Cells("UnitQty").Tag)
        WtPlusQty = Val(PGrid.Rows(RN).Cells("UnitQty").Tag)
        ' The tag is reset to 0 just before it is tested, so the inclusive branch below runs only
        ' when Sender is "inclrate", in any letter case.
        PGrid.Rows(RN).Cells("Inclrate").Tag = 0

        If Val(PGrid.Rows(RN).Cells("Inclrate").Tag) = 1 Or Sender.ToLower = "inclrate" Then

            ' This is a case-sensitive match with the column name. When it matches, the typed
            ' inclusive rate is used; otherwise the rate stored in the cell's tooltip is used, or
            ' the purchase rate when that is 0.
            If Sender = Inclrate.Name Then
                SPLIN_RATE = PGrid.Rows(RN).Cells(Inclrate.Name).Value
            Else
                SPLIN_RATE = Val(PGrid.Rows(RN).Cells(Inclrate.Name).ToolTipText)
                If SPLIN_RATE = 0 Then
                    SPLIN_RATE = PGrid.Rows(RN).Cells(PurchaseRate.Name).Value
                End If
            End If

            SPLQTY = Val(PGrid.Rows(RN).Cells("Quantity").Value)
            ' On a single-line If, every statement after Then depends on the test, so a zero
            ' quantity becomes 1 and UnitQty is recomputed together.
            If SPLQTY = 0 Then SPLQTY = 1 : PGrid.Rows(RN).Cells("Quantity").Value = 1 : PGrid.Rows(RN).Cells("UnitQty").Value = Val(PGrid.Rows(RN).Cells("Quantity").Value) * Val(PGrid.Rows(RN).Cells("UnitQty").Tag)
            If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                SPLWT = Val(PGrid.Rows(RN).Cells("weight").Value)
                SPLQTY = SPLWT * SPLQTY
            End If
            AMT = SPLQTY * SPLIN_RATE

            Dim DISC1 As Decimal = 0, TAXRATE As Decimal = 0

            TAXRATE = Val(PGrid.Rows(RN).Cells("TAXAmount").Tag)

            If MAINFORM.GENERAL_OPTIONS_1.Item("DISCOUNT1TYPE") = "GROSSVAT" Then
                DISC1 = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
                DISC_AMT = (AMT * DISC1) / 100
                PreviousTaxAmt = (AMT * TAXRATE) / 100
            Else
                DISC1 = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
                ' This takes the tax out of a tax-inclusive amount and then grosses the discount
                ' up so it equals DISC1 percent of the final gross. For example, AMT 112 at 12%
                ' tax gives tax 12 and base 100. With DISC1 20 the discount is 100*20/80 = 25, so
                ' gross is 125, and 20% of 125 is 25.
                PreviousTaxAmt = (AMT * TAXRATE) / (100 + TAXRATE)
                DISC_AMT = ((AMT - PreviousTaxAmt) * DISC1) / (100 - DISC1)
            End If

            GROSS_AMT = AMT - PreviousTaxAmt + DISC_AMT

            ' Net here is the inclusive amount less both deductions, not rebuilt from gross.
            PGrid.Rows(RN).Cells("NetAmount").Value = (AMT - Val(PGrid.Rows(RN).Cells("Deductionamount1").Value) - Val(PGrid.Rows(RN).Cells("Deductionamount2").Value))

            PGrid.Rows(RN).Cells("TAXAmount").Value = PreviousTaxAmt
            PGrid.Rows(RN).Cells("DiscountAmount").Value = DISC_AMT
            PGrid.Rows(RN).Cells("Inclrate").Value = SPLIN_RATE
            PGrid.Rows(RN).Cells("GROSS").Value = GROSS_AMT

            ' The exclusive purchase rate is derived from gross per unit of the weight-adjusted
            ' quantity.
            PGrid.Rows(RN).Cells(PurchaseRate.Name).Value = GROSS_AMT / SPLQTY
        Else
            Try
                SPLIN_RATE = Val(PGrid.Rows(RN).Cells(PurchaseRate.Name).Value)


                PGrid.Rows(RN).Cells("UnitQty").Value = PGrid.Rows(RN).Cells("Quantity").Value * PGrid.Rows(RN).Cells("UnitQty").Tag

                SPLQTY = Val(PGrid.Rows(RN).Cells("Quantity").Value)
                If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                    ' For weighed items the billed quantity is weight times the single-scale value
                    ' times quantity. A zero weight or scale is written back as 1 so the product
                    ' cannot collapse to 0.
                    SingleWT = General_Class.SingleWeightscale(PGrid.Rows(RN).Cells("Weightscale").Value)
                    SPLWT = Val(PGrid.Rows(RN).Cells("weight").Value)
                    If SPLWT = 0 Then PGrid.Rows(RN).Cells("weight").Value = 1 : SPLWT = 1
                    If SingleWT = 0 Then PGrid.Rows(RN).Cells("Weightscale").Value = 1 : SingleWT = 1
                    SPLQTY = SPLWT * SingleWT * SPLQTY
                End If
                GROSS_AMT = SPLQTY * SPLIN_RATE

                Try
                    ' Stores how many "+"-separated parts the Weightscale text has. A failure here
                    ' is ignored and the calculation goes on.
                    PGrid.Rows(RN).Cells(WeightPlusQty.Name).Value = Val((PGrid.Rows(RN).Cells("Weightscale").Value.ToString.Split("+"c)).Length)
                Catch ex As Exception

                End Try

                ' In AUTO mode each discount amount is recomputed as its rate percent of gross;
                ' otherwise the amount already in the cell is used as entered.
                If MAINFORM.GENERAL_OPTIONS_2.Item("PURDISCOUNT1TYPE") = "AUTO" Then
                    DISCOUNTPMA = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
                    C_disc = (DISCOUNTPMA / 100) * GROSS_AMT
                    PGrid.Rows(RN).Cells("DiscountAmount").Value = C_disc
                End If
                If MAINFORM.GENERAL_OPTIONS_2.Item("PURDISCOUNT2TYPE") = "AUTO" Then
                    Dim DISCOUNTPMA1 As Decimal = Val(PGrid.Rows(RN).Cells("Deductionrate1").Value)
                    INCLDISC = (DISCOUNTPMA1 / 100) * GROSS_AMT
                    PGrid.Rows(RN).Cells("Deductionamount1").Value = INCLDISC
                End If
                If MAINFORM.GENERAL_OPTIONS_2.Item("PURDISCOUNT3TYPE") = "AUTO" Then
                    Dim DISCOUNTPMA2 As Decimal = Val(PGrid.Rows(RN).Cells("Deductionrate2").Value)
                    INCLDISC = (DISCOUNTPMA2 / 100) * GROSS_AMT
                    PGrid.Rows(RN).Cells("Deductionamount2").Value = INCLDISC
                End If

                C_disc = PGrid.Rows(RN).Cells("DiscountAmount").Value
                Dim Disc1 As Decimal = PGrid.Rows(RN).Cells("Deductionamount1").Value
                Dim Disc2 As Decimal = PGrid.Rows(RN).Cells("Deductionamount2").Value

                ' A GROSSVAT discount is taken off after tax (PostTaxDiscount); a GROSSLESSVAT one lowers
                ' the taxable base (PreTaxDiscount). With any other setting the discount does not reach the
                ' net amount.
                If MAINFORM.GENERAL_OPTIONS_1.Item("PURDISCOUNT1TYPE") = "GROSSVAT" Then
                    PostTaxDiscount += C_disc
                ElseIf MAINFORM.GENERAL_OPTIONS_1.Item("PURDISCOUNT1TYPE") = "GROSSLESSVAT" Then
                    PreTaxDiscount += C_disc
                End If
                If MAINFORM.GENERAL_OPTIONS_1.Item("PURDISCOUNT2TYPE") = "GROSSVAT" Then
                    PostTaxDiscount += Disc1
                ElseIf MAINFORM.GENERAL_OPTIONS_1.Item("PURDISCOUNT2TYPE") = "GROSSLESSVAT" Then
                    PreTaxDiscount += Disc1
                End If
                If MAINFORM.GENERAL_OPTIONS_1.Item("PURDISCOUNT3TYPE") = "GROSSVAT" Then
                    PostTaxDiscount += Disc2
                ElseIf MAINFORM.GENERAL_OPTIONS_1.Item("PURDISCOUNT3TYPE") = "GROSSLESSVAT" Then
                    PreTaxDiscount += Disc2
                End If


                ' Tax is charged on gross less the pre-tax discounts only.
                PGrid.Rows(RN).Cells("TAXAmount").Value = Val(PGrid.Rows(RN).Cells("TAXAmount").Tag) / 100 * (GROSS_AMT - PreTaxDiscount)
                PreviousTaxAmt = PGrid.Rows(RN).Cells("TAXAmount").Value

                ' Example: gross 100 at 10% tax, with discount 5 as GROSSLESSVAT and deduction 2
                ' as GROSSVAT. Tax is 9.5 and net is 100 + 9.5 - 5 - 2 = 102.5.
                NetAmount = ((GROSS_AMT + PreviousTaxAmt) - PreTaxDiscount) - (PostTaxDiscount)

                PGrid.Rows(RN).Cells("GROSS").Value = GROSS_AMT
                PGrid.Rows(RN).Cells("NetAmount").Value = NetAmount
                ' The inclusive rate per unit is net over the same quantity used for gross. If
                ' that quantity is 0 the division throws, and the catch below leaves this cell
                ' unchanged.
                PGrid.Rows(RN).Cells(Inclrate.Name).Value = (NetAmount / SPLQTY)
            Catch ex As Exception
            Finally
            End Try
        End If
        ' Rounding runs after either branch so the stored cells match what Summations later adds
        ' up.
        Roundof_info(RN, 2)

    End Sub
    ''' <summary>
    ''' Computes a row's net from purchase rate, discount rate and tax rate, and returns it without
    ''' writing NetAmount. It does overwrite DiscountAmount and TAXAmount.
    ''' </summary>
    Public Function ShortCalculation(ByVal rn As Integer) As Decimal
        Dim SPLIN_RATE As Decimal = 0, SPLQTY As Decimal = 0, SPLWT As Decimal = 0
        SPLIN_RATE = Val(PGrid.Rows(rn).Cells("PurchaseRate").Value)
        SPLQTY = Val(PGrid.Rows(rn).Cells("UnitQty").Value)
        Dim AMT As Decimal = 0, DISC1 As Decimal = 0, C_disc As Decimal = 0, PreviousTaxAmt As Decimal = 0
        Dim NetAmount As Decimal = 0, realqty As Decimal = 0
        ' A row whose Tag is 1 is priced on UnitQty; any other row is priced on Quantity.
        If PGrid.Rows(rn).Tag = 1 Then
            realqty = Val(PGrid.Rows(rn).Cells("UnitQty").Value)
        Else
            realqty = Val(PGrid.Rows(rn).Cells("Quantity").Value)
        End If
        If Val(PGrid.Rows(rn).Cells("Weightscale").Tag) = 1 Then
            SPLWT = Val(PGrid.Rows(rn).Cells("weight").Value)

            realqty = SPLWT * realqty
        End If
        AMT = realqty * SPLIN_RATE
        DISC1 = Val(PGrid.Rows(rn).Cells("DiscountRate").Value)
        C_disc = (DISC1 / 100) * AMT

        PGrid.Rows(rn).Cells("DiscountAmount").Value = C_disc
        ' With VATTYPE "GROSS" tax is charged before the discount; otherwise it is charged after.
        ' For example, AMT 200, 10% discount and 5% tax give a net of 190 under GROSS and 189
        ' otherwise.
        If MAINFORM.GENERAL_OPTIONS_1.Item("VATTYPE") = "GROSS" Then
            PGrid.Rows(rn).Cells("TAXAmount").Value = Val(PGrid.Rows(rn).Cells("TAXAmount").Tag) / 100 * AMT
        Else
            PGrid.Rows(rn).Cells("TAXAmount").Value = Val(PGrid.Rows(rn).Cells("TAXAmount").Tag) / 100 * (AMT - C_disc)
        End If
        PreviousTaxAmt = PGrid.Rows(rn).Cells("TAXAmount").Value
        NetAmount = (AMT + PreviousTaxAmt) - C_disc
        Return NetAmount
    End Function
    Public Sub Summations(Optional ByVal actionFrom As String = "")

        Dim i As Integer = 0, GrossSum As Double = 0, NETAMT As Double = 0, fqty As Double = 0
        Dim TotalTaxAmount As Decimal = 0, TotalQty As Decimal = 0, TotFQty As Decimal = 0, TotalWT As Decimal = 0
        Dim T_DISC As Decimal = 0, C_DISC As Double = 0.0, TINVAMT As Decimal = 0, totUnitQty As Decimal = 0
        Try
            ' The last grid row is left out of every total.
            For i = 0 To PGrid.RowCount - 2
                ' GrossSum totals the Gross column and feeds GrossLBL.
                GrossSum += Val(PGrid.Rows(i).Cells("Gross").Value)
                totUnitQty += Val(PGrid.Rows(i).Cells("UnitQty").Value)
                TotalQty += Val(PGrid.Rows(i).Cells("Quantity").Value)
                TotalWT += Val(PGrid.Rows(i).Cells("weight").Value)
                ' A DBNull free quantity adds nothing; other values go through Val.
                If IsDBNull(PGrid.Rows(i).Cells("FreeProductQty").Value) Then
                    fqty += 0
                Else
                    fqty += Val(PGrid.Rows(i).Cells("FreeProductQty").Value)
                End If

                C_DISC += Val(PGrid.Rows(i).Cells("DiscountAmount").Value)
                TotalTaxAmount += Val(PGrid.Rows(i).Cells("TaxAmount").Value)
                NETAMT += Val(PGrid.Rows(i).Cells("NetAmount").Value)
                T_DISC += Val(PGrid.Rows(i).Cells("deductionamount1").Value)
            Next
            GrossLBL.Text = GrossSum
            TaxLBL.Text = TotalTaxAmount
            QuantityLBL.Text = TotalQty
            FreeQuantityLBL.Text = fqty
            UnitqtyLBL.Text = totUnitQty
            ' Math.Round on a Double rounds midpoints to even by default.
            DiscountLBL.Text = Math.Round(C_DISC, 2)
            ' Single quotes in the voucher number are doubled so it fits inside the quoted SQL
            ' literal. The header table name is TABLE followed by "_Header".
            Dim C_disca As Decimal = General_Class.SingleDouble("Select Discount1 From  " & TABLE & "_Header Where VNO='" & TInvoice.Text.Replace("'", "''") & "'")

            ' The invoice total is the sum of row nets plus whatever numeric value the net charge
            ' label shows.
            TINVAMT = NETAMT + Val(NetchargeLBL.Text)
            NetAmountLBL.Text = TINVAMT
            ' This shows only the total of the first deduction column.
            C_Discount.Text = Val(T_DISC)
            LInvoiceamount.Text = Decimal.Round(TINVAMT, 2)
            ' Decimal.Round rounds midpoints to even by default, so 1234.5 shows as 1234 and
            ' 1235.5 shows as 1236.
            LInvoicevalue.Text = Decimal.Round(TINVAMT, 0)


        Catch ex As Exception
        Finally
        End Try
    End Sub

End Class

' Keeps an invoice-entry grid's line amounts and the form's totals in step. RowSummations
' recomputes one PGrid row from its quantity, rate, tax percent and discount cells, then calls
' Roundof_info to round the written cells. Summations then reads every line's computed cells into
' the total, invoice amount and invoice value labels. Per-item settings arrive through cell and
' row Tag values, and discount handling through MAINFORM.GENERAL_OPTIONS_1 and GENERAL_OPTIONS_2,
' so a row must be recomputed before the totals are run.
Imports System.Data.OleDb
Partial Public Class MASTER_SALES_AGENCY
    Inherits System.Windows.Forms.Form

    Private WithEvents UnitqtyLBL As System.Windows.Forms.Label
    Private WithEvents LQty As System.Windows.Forms.Label
    Private WithEvents LDiscount As System.Windows.Forms.Label
    Private WithEvents LTax As System.Windows.Forms.Label
    Private WithEvents LFreeQty As System.Windows.Forms.Label
    Private WithEvents LMrpValue As System.Windows.Forms.Label
    Private WithEvents LNetAmount As System.Windows.Forms.Label
    ''' <summary>
    ''' Summations reads LDiscount_II.Tag as a bill-level discount percent and treats an
    ''' AccessibleName of "%" as percent mode; otherwise its Text holds an amount.
    ''' </summary>
    Private WithEvents LDiscount_II As System.Windows.Forms.Label
    Private WithEvents NetchargeLBL As System.Windows.Forms.Label
    Private WithEvents LInvoiceamount As System.Windows.Forms.Label
    Private WithEvents LInvoicevalue As System.Windows.Forms.Label

    ''' <summary>
    ''' A Weightscale cell Tag of 1 makes RowSummations multiply the row's quantity by its weight
    ''' cell.
    ''' </summary>
    Friend WithEvents Weightscale As System.Windows.Forms.DataGridViewTextBoxColumn

    ' Note: In case you want a Fresh Round of Method use this Sub 
    Public Sub Roundof_info(ByVal RN As Integer, ByVal Rnd As Integer)
        ' Use this method to to avoid floating point error
        Try
            ' Each cell is read through Val, so an empty or non-numeric cell becomes 0. Places are
            ' fixed per column and Rnd is not read. The first error ends the Try, leaving later
            ' cells unrounded.
            PGrid.Rows(RN).Cells("NetAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("NetAmount").Value)), 2)
            PGrid.Rows(RN).Cells("TAXAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("TAXAmount").Value)), 4)
            PGrid.Rows(RN).Cells("DiscountAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("DiscountAmount").Value)), 3)
            PGrid.Rows(RN).Cells("DiscountRate").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("DiscountRate").Value)), 3)
            PGrid.Rows(RN).Cells("Inclrate").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("Inclrate").Value)), 2)
            PGrid.Rows(RN).Cells("GROSS").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("GROSS").Value)), 2)
            PGrid.Rows(RN).Cells("deductionamount1").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("deductionamount1").Value)), 4)
            PGrid.Rows(RN).Cells("deductionrate1").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("deductionrate1").Value)), 4)
            PGrid.Rows(RN).Cells("deductionamount2").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("deductionamount2").Value)), 4)
            PGrid.Rows(RN).Cells("deductionrate2").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("deductionrate2").Value)), 4)
            PGrid.Rows(RN).Cells("SalesRate").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("SalesRate").Value)), 2)
            ' Quantities are only turned into numbers, not rounded.
            PGrid.Rows(RN).Cells("Quantity").Value = Val(PGrid.Rows(RN).Cells("Quantity").Value)
            PGrid.Rows(RN).Cells("UnitQty").Value = Val(PGrid.Rows(RN).Cells("UnitQty").Value)
            PGrid.Rows(RN).Cells("FreeProductQty").Value = Val(PGrid.Rows(RN).Cells("FreeProductQty").Value)
            ' TAXAmount is rounded a second time, so it ends with 2 places.
            PGrid.Rows(RN).Cells("TAXAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("TAXAmount").Value)), 2)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sender of "inclrate" means the user typed the tax-inclusive rate, so that rate drives the
    ''' row. Otherwise the row's Inclrate Tag picks between working back from an inclusive rate and
    ''' building up from the exclusive SalesRate.
    ''' </summary>
    Public Sub RowSummations(ByVal RN As Integer, Optional ByVal Sender As String = "")

        Dim TotalQty As Decimal
        Dim TotalTax, Disc_1, Disc_2 As Decimal
        Dim ItemDiscount As Decimal
        Dim CDType1, CDType2 As Decimal
        Dim TaxRate As Decimal
        Dim TotalWeight As Decimal
        Dim GrossTot As Decimal
        Dim TDisc, TNet, GrossLessVat, GrossTotvat As Decimal
        Dim LineTax As Decimal

        TotalTax = 0
        TotalWeight = 0
        GrossTot = 0
        TDisc = 0
        TNet = 0
        GrossLessVat = 0
        GrossTotvat = 0

        TotalQty = 0
        Disc_1 = 0
        Disc_2 = 0
        ItemDiscount = 0


        ' UnitQty Tag holds units per quantity: 3 at a Tag of 12 gives 36.
        PGrid.Rows(RN).Cells("UnitQty").Value = Val(PGrid.Rows(RN).Cells("Quantity").Value) * Val(PGrid.Rows(RN).Cells("UnitQty").Tag)

        If Val(PGrid.Rows(RN).Cells("Inclrate").Tag) = 1 Or Sender.ToLower = "inclrate" Then

            If Sender.ToLower = "inclrate" Then
                ' An empty or non-numeric cell reads as 0.
                Disc_1 = CDec(Val(PGrid.Rows(RN).Cells("Inclrate").Value))
            Else
                ' With no typed value, the inclusive rate comes from Inclusive_Rate for this row.
                Disc_1 = Inclusive_Rate(PGrid.Rows(RN))
            End If

            TotalQty = Val(PGrid.Rows(RN).Cells("Quantity").Value)
            ' A zero quantity is forced to 1 so the rate division below has a divisor. A
            ' weight-scale item with zero weight still makes TotalQty zero, and the SalesRate cell
            ' then keeps its old value.
            If TotalQty = 0 Then
                TotalQty = 1
                PGrid.Rows(RN).Cells("Quantity").Value = 1
                PGrid.Rows(RN).Cells("UnitQty").Value = Val(PGrid.Rows(RN).Cells("Quantity").Value) * Val(PGrid.Rows(RN).Cells("UnitQty").Tag)
            End If

            If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                TotalWeight = CDec(Val(PGrid.Rows(RN).Cells("weight").Value))
                TotalQty = (TotalWeight) * (TotalQty)

            End If

            ' GrossTot is the tax-inclusive line value, for example 2 × 59 = 118.
            GrossTot = CDec(TotalQty * Disc_1)

            ' The TAXAmount cell Tag holds the tax percent; the cell Value holds the computed
            ' amount.
            TaxRate = CDec(Val(PGrid.Rows(RN).Cells("TAXAmount").Tag))

            ' If 100 + TaxRate − ItemDiscount is 0, both TDisc and LineTax stay 0.
            If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT1TYPE") = "GROSSVAT" Then
                ItemDiscount = (Val(PGrid.Rows(RN).Cells("DiscountRate").Value))
                ' Tax and discount are both shares of the exclusive gross (net = gross + tax -
                ' discount, as in the branch below), so they are worked back from the net.
                If 100 + TaxRate - ItemDiscount <> 0 Then
                    TDisc = CDec((GrossTot * ItemDiscount) / (100 + TaxRate - ItemDiscount))
                    LineTax = CDec((GrossTot * TaxRate) / (100 + TaxRate - ItemDiscount))
                End If

            Else
                ItemDiscount = (Val(PGrid.Rows(RN).Cells("DiscountRate").Value))
                ' Extracts the tax held inside the inclusive value: 118 at 18 gives 118 × 18 / 118
                ' = 18.
                LineTax = CDec((GrossTot * TaxRate) / (100 + TaxRate))
                ' With tax inside the rate, the discount is grossed up so that taking ItemDiscount
                ' percent off the pre-discount value leaves the taxable value: taxable 100 at 10
                ' gives 100 × 10 / 90 = 11.11, and 111.11 less 10 percent is 100. A rate of 100
                ' leaves the discount at 0.
                If ItemDiscount <> 100 Then
                    TDisc = CDec(((GrossTot - LineTax) * ItemDiscount) / (100 - ItemDiscount))
                End If
            End If


            ' TNet is the exclusive value before discount, so the GROSS column gets a pre-tax,
            ' pre-discount figure.
            TNet = GrossTot - LineTax + TDisc


            ' NetAmount is the inclusive value less the two deduction amounts; TDisc is not
            ' subtracted here.
            PGrid.Rows(RN).Cells("NetAmount").Value = GrossTot - Val(PGrid.Rows(RN).Cells("Deductionamount1").Value) - Val(PGrid.Rows(RN).Cells("Deductionamount2").Value)

            PGrid.Rows(RN).Cells("TAXAmount").Value = LineTax

            PGrid.Rows(RN).Cells("DiscountAmount").Value = TDisc

            PGrid.Rows(RN).Cells("Inclrate").Value = Disc_1
            PGrid.Rows(RN).Cells("GROSS").Value = TNet
            If TotalQty <> 0 Then
                ' SalesRate becomes the exclusive rate per unit of TotalQty, weight included.
                PGrid.Rows(RN).Cells("SalesRate").Value = CDec(TNet / TotalQty)
            End If
        Else

            ' Any failure inside this Try ends the row's update, and cells already written keep
            ' their new values.
            Try
                Disc_1 = Val(PGrid.Rows(RN).Cells("SalesRate").Value)
                ' The raw cell values are multiplied without Val, so a value that can't convert
                ' throws here.
                PGrid.Rows(RN).Cells("UnitQty").Value = PGrid.Rows(RN).Cells("Quantity").Value * PGrid.Rows(RN).Cells("UnitQty").Tag
                TotalQty = Val(PGrid.Rows(RN).Cells("Quantity").Value)

                If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                    TotalWeight = CDec(Val(PGrid.Rows(RN).Cells("weight").Value))
                    TotalQty = (TotalWeight) * (TotalQty)
                End If

                GrossTot = TotalQty * Disc_1

                ' Outside AUTO, the DiscountAmount already in the cell is kept and used below.
                If MAINFORM.GENERAL_OPTIONS_2("DISCOUNT1TYPE") = "AUTO" Then
                    ItemDiscount = (Val(PGrid.Rows(RN).Cells("DiscountRate").Value))
                    TDisc = (ItemDiscount / 100) * GrossTot

                    PGrid.Rows(RN).Cells("DiscountAmount").Value = TDisc
                End If

                ' Both deduction amounts follow GENERAL_OPTIONS_2's DISCOUNT2TYPE. Disc_1 is
                ' reused to hold the deduction rate, after GrossTot has already been taken from
                ' it.
                If MAINFORM.GENERAL_OPTIONS_2("DISCOUNT2TYPE") = "AUTO" Then
                    Disc_1 = (Val(PGrid.Rows(RN).Cells("Deductionrate1").Value))
                    CDType1 = (Disc_1 / 100) * GrossTot

                    PGrid.Rows(RN).Cells("Deductionamount1").Value = CDType1
                End If

                If MAINFORM.GENERAL_OPTIONS_2("DISCOUNT2TYPE") = "AUTO" Then
                    Disc_2 = (Val(PGrid.Rows(RN).Cells("Deductionrate2").Value))
                    CDType2 = (Disc_2 / 100) * GrossTot

                    PGrid.Rows(RN).Cells("Deductionamount2").Value = CDType2
                End If

                ' The amounts are read back from the cells, so manual entries count when they
                ' aren't AUTO. A value that can't convert to Decimal throws and ends the row.
                TDisc = PGrid.Rows(RN).Cells("DiscountAmount").Value
                CDType1 = PGrid.Rows(RN).Cells("Deductionamount1").Value
                CDType2 = PGrid.Rows(RN).Cells("Deductionamount2").Value

                ' Each of the three amounts is classed by its own GENERAL_OPTIONS_1 type.
                ' GROSSLESSVAT is taken before tax and lowers the taxable base; GROSSVAT is taken
                ' after tax. Any other value leaves that amount out of the net.
                If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT1TYPE") = "GROSSVAT" Then
                    GrossTotvat = GrossTotvat + TDisc
                ElseIf MAINFORM.GENERAL_OPTIONS_1("DISCOUNT1TYPE") = "GROSSLESSVAT" Then

                    GrossLessVat = GrossLessVat + TDisc
                End If

                If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT2TYPE") = "GROSSVAT" Then
                    GrossTotvat = GrossTotvat + CDType1
                ElseIf MAINFORM.GENERAL_OPTIONS_1("DISCOUNT2TYPE") = "GROSSLESSVAT" Then

                    GrossLessVat = GrossLessVat + CDType1
                End If


                If MAINFORM.GENERAL_OPTIONS_1("DISCOUNT3TYPE") = "GROSSVAT" Then
                    GrossTotvat = GrossTotvat + CDType2
                ElseIf MAINFORM.GENERAL_OPTIONS_1("DISCOUNT3TYPE") = "GROSSLESSVAT" Then

                    GrossLessVat = GrossLessVat + CDType2
                End If

                ' Gross 100 with a 10 GROSSLESSVAT discount at 10 percent gives tax 9 and net 100
                ' + 9 − 10 = 99.
                PGrid.Rows(RN).Cells("TAXAmount").Value = (Val(PGrid.Rows(RN).Cells("TAXAmount").Tag) / 100) * (GrossTot - GrossLessVat)


                LineTax = CDec(PGrid.Rows(RN).Cells("TAXAmount").Value)
                TNet = (GrossTot + LineTax) - GrossLessVat - GrossTotvat

                PGrid.Rows(RN).Cells("GROSS").Value = GrossTot
                PGrid.Rows(RN).Cells("NetAmount").Value = TNet
                ' Decimal division by a zero TotalQty throws, so Inclrate keeps its old value
                ' while GROSS and NetAmount are already written.
                PGrid.Rows(RN).Cells("Inclrate").Value = CDec(TNet / TotalQty)

            Catch ex As Exception
            Finally

            End Try
        End If

        ' Rounds whatever either branch wrote, including after a caught error.
        Roundof_info(RN, 2)

    End Sub


    ''' <summary>
    ''' Totals the grid rows into the summary labels, applies the bill-level discount, and adds the
    ''' charge from NetchargeLBL. actionFrom is not read.
    ''' </summary>
    Public Sub Summations(Optional ByVal actionFrom As String = "")
        Try


            Dim GrossSum As Double
            Dim TotalTax As Decimal
            Dim totalsellableqty As Decimal
            Dim TotalFreeQty As Double
            Dim TotalQtycost As Decimal
            Dim TotalTaxCOST As Decimal
            Dim TotalTaxdisp As Decimal
            Dim TotalNet As Double
            Dim TotalDisc As Double
            Dim CDiscountII As Decimal
            Dim roundoffvalue As Double
            Dim NOUNIT As Decimal
            Dim TotalWeight As Decimal
            Dim TotPurchase As Decimal


            Dim CDiscountIIType1 As Object


            Dim I As Integer

            TotalTaxdisp = 0
            TotalTax = 0
            totalsellableqty = 0
            TotalFreeQty = 0
            TotalQtycost = 0
            TotalTaxCOST = 0
            TotalNet = 0
            TotalDisc = 0
            CDiscountII = 0

            ' The last grid row is left out of the totals.
            For I = 0 To PGrid.RowCount - 2


                ' An error in one row skips the rest of that row only. Additions already made for
                ' it stay in the totals.
                Try
                    ' GrossSum sums the Gross column, not quantities.
                    GrossSum += Val(PGrid.Rows(I).Cells("Gross").Value)


                    ' Rows whose Tag is 1 count their UnitQty as sellable quantity; other rows
                    ' count Quantity.
                    If PGrid.Rows(I).Tag = 1 Then

                        totalsellableqty += Val(PGrid.Rows(I).Cells("UnitQty").Value)

                    Else

                        totalsellableqty += Val(PGrid.Rows(I).Cells("Quantity").Value)

                    End If


                    ' DBNull and Nothing weights are written back into the cell as 0.
                    If IsDBNull(PGrid.Rows(I).Cells("weight").Value) Then

                        PGrid.Rows(I).Cells("weight").Value = 0

                    End If

                    If PGrid.Rows(I).Cells("weight").Value Is Nothing Then

                        PGrid.Rows(I).Cells("weight").Value = 0

                    End If

                    TotalWeight += Val(PGrid.Rows(I).Cells("weight").Value)
                    ' NOUNIT sums UnitQty for every row, whatever its Tag.
                    NOUNIT += Val(PGrid.Rows(I).Cells("UnitQty").Value)
                    If IsDBNull(PGrid.Rows(I).Cells("FreeProductQty").Value) Then

                        TotalFreeQty += 0

                    Else

                        TotalFreeQty += Val(PGrid.Rows(I).Cells("FreeProductQty").Value)

                    End If

                    ' The MRP value of a line is its Quantity times its Mrprate.
                    Dim TotMrpValue As Decimal = Val(PGrid.Rows(I).Cells("Quantity").Value) * Val(PGrid.Rows(I).Cells("Mrprate").Value)
                    TotalQtycost += TotMrpValue

                    TotalDisc += Val(PGrid.Rows(I).Cells("DiscountAmount").Value)
                    TotalTax += Val(PGrid.Rows(I).Cells("TaxAmount").Value)
                    TotalNet += Val(PGrid.Rows(I).Cells("NetAmount").Value)
                    TotPurchase += Val(PGrid.Rows(I).Cells("PurchaseRate").Value) * Val(PGrid.Rows(I).Cells("Quantity").Value)


                Catch ex As Exception

                End Try

            Next


            Try
                ' An empty or non-numeric Tag reads as 0 percent.
                CDiscountII = Val(LDiscount_II.Tag)
            Catch ex As Exception
                CDiscountII = Nothing
            End Try

            CDiscountIIType1 = GrossSum

            LTax.Text = TotalTax
            UnitqtyLBL.Text = NOUNIT
            LQty.Text = totalsellableqty
            LFreeQty.Text = TotalFreeQty
            LGross.Text = GrossSum

            LDiscount.Text = Math.Round(TotalDisc, 2)
            LNetAmount.Text = TotalNet

            Try
                ' Percent mode: a net of 1000 at 5 percent shows 50.
                If LDiscount_II.AccessibleName = "%" Then
                    LDiscount_II.Text = Math.Round(TotalNet * (CDiscountII / 100), 2)
                Else
                    ' Amount mode: the typed amount is turned into a percent and stored in Tag,
                    ' then the amount is rebuilt from it. A typed 50 on a net of 1000 gives a Tag
                    ' of 5 and a Text of 50.
                    LDiscount_II.Tag = (Val(LDiscount_II.Text) / Val(TotalNet)) * 100
                    CDiscountII = Val(LDiscount_II.Tag)
                    LDiscount_II.Text = Math.Round(TotalNet * (CDiscountII / 100), 2)
                End If

            Catch ex As Exception

            End Try


            ' Invoice amount is the line net, less the bill discount, plus the charge label,
            ' rounded to 2 places.
            LInvoiceamount.Text = Math.Round(Val(LNetAmount.Text) - Val(LDiscount_II.Text) + Val(NetchargeLBL.Text), 2)
            roundoffvalue = Val(LInvoiceamount.Text)
            ' AwayFromZero rounds 1234.50 up to 1235, where the default banker's rounding would
            ' give 1234.
            LInvoicevalue.Text = Math.Round(roundoffvalue, 0, MidpointRounding.AwayFromZero)

        Catch ex As Exception
        Finally
        End Try

    End Sub


End Class

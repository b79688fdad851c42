' Keeps a sales grid's money columns consistent, first for each row and then for the whole bill.
' RowSummations recomputes one row from either a tax-inclusive rate or the exclusive sales rate.
' It writes net, tax, discount, gross and both rates back into the row's cells, reading
' multipliers and flags from cell and row Tag values. Summations then reads those cells across all
' rows to fill the total labels, applies the bill-level discount and rounds the invoice value.
' Both methods depend on the VATTYPE option, which decides whether tax falls on the amount before
' or after discount, so a changed row should go through RowSummations before Summations totals it.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Partial Public Class MASTER_SALES_SUPERMART
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passing "inclrate" as Sender forces the inclusive path and uses the rate typed into the
    ''' Inclrate cell instead of calling Inclusive_Rate.
    ''' </summary>
    Public Sub RowSummations(ByVal RN As Integer, Optional ByVal Sender As String = "")
        Dim QtyTemp As Decimal = 0D
        Dim NetAmr As Decimal = 0D
        Dim DisAmr As Decimal = 0D
        Dim TaxAmr As Decimal = 0D
        Dim Rate As Decimal = 0D
        Dim UnitValue As Decimal = 0D
        Dim GrossAmt As Decimal = 0D
        Dim DisPercTemp As Decimal = 0D
        Dim TaxPerc As Decimal = 0D
        Dim WeightTemp As Decimal = 0D

        ' The unit quantity is the entered quantity times the multiplier kept in the UnitQty
        ' cell's Tag; Val turns an empty value into 0.
        PGrid.Rows(RN).Cells("UnitQty").Value = Val(PGrid.Rows(RN).Cells("Quantity").Value) * Val(PGrid.Rows(RN).Cells("UnitQty").Tag)

        ' In the inclusive path the row's rate already contains tax and discount, and both are
        ' backed out of the line total.
        If Val(PGrid.Rows(RN).Cells("Inclrate").Tag) = 1 Or Sender.ToLower = "inclrate" Then

            If Sender.ToLower = "inclrate" Then
                Rate = PGrid.Rows(RN).Cells("Inclrate").Value
            Else
                Rate = Inclusive_Rate(PGrid.Rows(RN))
            End If

            ' A row Tag of 1 prices the row by the multiplied unit quantity, and any other Tag by
            ' the entered quantity. Weighed items multiply this again by the weight, so a weight
            ' of 0 gives a zero line.
            If PGrid.Rows(RN).Tag = 1 Then UnitValue = Val(PGrid.Rows(RN).Cells("UnitQty").Value) Else UnitValue = Val(PGrid.Rows(RN).Cells("Quantity").Value)
            If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                WeightTemp = Val(PGrid.Rows(RN).Cells("weight").Value)
                UnitValue = WeightTemp * UnitValue
            End If

            NetAmr = UnitValue * Rate

            TaxPerc = Val(PGrid.Rows(RN).Cells("TAXAmount").Tag)
            DisPercTemp = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
            ' Under GROSS, discount and tax are taken from the same base. For example, a net of 95
            ' with a 10% discount and 5% tax divides by 95, which gives a discount of 10, tax of 5
            ' and a gross of 100.
            If MAINFORM.GENERAL_OPTIONS_1("VATTYPE") = "GROSS" Then
                DisAmr = (NetAmr * DisPercTemp) / (100D + TaxPerc - DisPercTemp)
                TaxAmr = (NetAmr * TaxPerc) / (100D + TaxPerc - DisPercTemp)
            Else
                ' Otherwise tax is taken out of the inclusive amount first, so 105 at 5% gives a
                ' tax of 5.
                TaxAmr = (NetAmr * TaxPerc) / (100D + TaxPerc)
                ' The discount is grossed up so it equals the rate applied to the pre-discount
                ' amount. For example, 100 left after tax at 20% gives 100*20/80 = 25, and 25 is
                ' 20% of 125. A rate of 100 has no such amount and leaves the discount at 0.
                If DisPercTemp <> 100D Then DisAmr = ((NetAmr - TaxAmr) * DisPercTemp) / (100D - DisPercTemp)
            End If
            ' Gross is rebuilt as the amount before discount and tax, so net equals gross minus
            ' discount plus tax.
            GrossAmt = NetAmr - TaxAmr + DisAmr

            PGrid.Rows(RN).Cells("NetAmount").Value = NetAmr
            PGrid.Rows(RN).Cells("TAXAmount").Value = TaxAmr
            PGrid.Rows(RN).Cells("DiscountAmount").Value = DisAmr

            PGrid.Rows(RN).Cells("Inclrate").Value = Rate
            PGrid.Rows(RN).Cells("GROSS").Value = GrossAmt

            ' The sales rate is only updated for a nonzero quantity, and a nonzero weight for
            ' weighed items.
            If UnitValue <> 0 Then PGrid.Rows(RN).Cells("SalesRate").Value = GrossAmt / UnitValue
        Else
            ' In the exclusive path gross comes from the sales rate and the other parts are added
            ' on. Any error is ignored and leaves the cells written so far in place.
            Try
                Rate = Val(PGrid.Rows(RN).Cells("SalesRate").Value)
                PGrid.Rows(RN).Cells("UnitQty").Value = PGrid.Rows(RN).Cells("Quantity").Value * PGrid.Rows(RN).Cells("UnitQty").Tag
                QtyTemp = Val(PGrid.Rows(RN).Cells("UnitQty").Value)

                If PGrid.Rows(RN).Tag = 1 Then
                    UnitValue = Val(PGrid.Rows(RN).Cells("UnitQty").Value)
                Else
                    UnitValue = Val(PGrid.Rows(RN).Cells("Quantity").Value)
                End If
                If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                    WeightTemp = Val(PGrid.Rows(RN).Cells("weight").Value)
                    UnitValue = WeightTemp * UnitValue
                End If
                GrossAmt = UnitValue * Rate

                DisPercTemp = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)

                ' Discount is a percentage of gross and is rounded to three places before tax uses
                ' it.
                DisAmr = (DisPercTemp / 100D) * GrossAmt

                '4/6/2011
                DisAmr = Math.Round(DisAmr, 3)

                PGrid.Rows(RN).Cells("DiscountAmount").Value = DisAmr

                If MAINFORM.GENERAL_OPTIONS_1("VATTYPE") = "GROSS" Then
                    ' GROSS charges tax on the undiscounted amount and the other mode charges it
                    ' after discount, the same split the inclusive path backs out.
                    PGrid.Rows(RN).Cells("TAXAmount").Value = (Val(PGrid.Rows(RN).Cells("TAXAmount").Tag) / 100D) * GrossAmt
                Else
                    PGrid.Rows(RN).Cells("TAXAmount").Value = (Val(PGrid.Rows(RN).Cells("TAXAmount").Tag) / 100D) * (GrossAmt - DisAmr)
                End If
                TaxAmr = PGrid.Rows(RN).Cells("TAXAmount").Value
                NetAmr = GrossAmt + TaxAmr - DisAmr

                PGrid.Rows(RN).Cells("GROSS").Value = GrossAmt
                ' Only the net cell is rounded, to two places; gross and tax keep full precision.
                PGrid.Rows(RN).Cells("NetAmount").Value = Math.Round(NetAmr, 2)

                ' This stores the effective per-unit inclusive rate. For example, 2 at 50 with 10%
                ' discount and 5% tax on the discounted amount gives 50 + 2.25 - 5 = 47.25. A zero
                ' UnitValue writes 0 instead.
                If UnitValue <> 0 Then
                    PGrid.Rows(RN).Cells("Inclrate").Value = Rate + (TaxAmr / UnitValue) - (DisAmr / UnitValue)
                Else
                    PGrid.Rows(RN).Cells("Inclrate").Value = 0
                End If
            Catch ex As Exception
            Finally
            End Try
        End If
        Try
            ' Free quantity follows the entered quantity, scaled by the multiplier in the
            ' FreeProductQty cell's Tag. Errors leave the cell unchanged.
            PGrid.Rows(RN).Cells("FreeProductQty").Value = Val(PGrid.Rows(RN).Cells("FreeProductQty").Tag) * Val(PGrid.Rows(RN).Cells("Quantity").Value)
        Catch ex As Exception
        End Try

        Try
            ' ADDPOINTS runs only when LPointsCustomer's Tag holds a nonzero value, and its
            ' failures are ignored.
            If Not (Val(LPointsCustomer.Tag) = 0) Then
                ADDPOINTS(Val(LPointsCustomer.Tag))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds up all grid rows into the summary labels, then works out the bill discount and the
    ''' invoice amounts. actionFrom is not read.
    ''' </summary>
    Public Sub Summations(Optional ByVal actionFrom As String = "")
        Dim GrossAmt As Double = 0
        Dim NetAmt As Double = 0
        Dim DiscountVal As Double = 0
        Dim MrpValue As Decimal = 0
        Dim FreeProductQtyVal As Double = 0
        Dim Tax As Decimal = 0
        Dim PurchaseValue As Decimal = 0
        Dim LineItemMrp As Decimal = 0
        Dim SalesQty As Decimal = 0
        Dim TotalUnitValue As Decimal = 0
        Dim WeightScaleTotalQty As Decimal = 0
        Grossamount = 0
        Try
            ' Each row has its own Try, so a row that throws partway keeps the sums it has already
            ' added and the loop moves on.
            For i As Integer = 0 To PGrid.RowCount - 1
                Try
                    GrossAmt += Val(PGrid.Rows(i).Cells("Gross").Value)
                    If PGrid.Rows(i).Tag = 1 Then
                        SalesQty += Val(PGrid.Rows(i).Cells("UnitQty").Value)
                    Else
                        SalesQty += Val(PGrid.Rows(i).Cells("Quantity").Value)
                    End If
                    ' An empty weight is written back into the cell as 0, so later reads of the
                    ' cell see a number.
                    If IsDBNull(PGrid.Rows(i).Cells("weight").Value) Then PGrid.Rows(i).Cells("weight").Value = 0
                    If PGrid.Rows(i).Cells("weight").Value Is Nothing Then PGrid.Rows(i).Cells("weight").Value = 0
                    WeightScaleTotalQty += Val(PGrid.Rows(i).Cells("weight").Value)
                    TotalUnitValue += Val(PGrid.Rows(i).Cells("UnitQty").Value)
                    If IsDBNull(PGrid.Rows(i).Cells("FreeProductQty").Value) Then
                        FreeProductQtyVal += 0
                    Else
                        FreeProductQtyVal += Val(PGrid.Rows(i).Cells("FreeProductQty").Value)
                    End If
                    ' The MRP value uses the entered quantity, not the multiplied unit quantity.
                    LineItemMrp = Val(PGrid.Rows(i).Cells("Quantity").Value) * Val(PGrid.Rows(i).Cells("Mrprate").Value)
                    MrpValue += LineItemMrp
                    DiscountVal += Val(PGrid.Rows(i).Cells("DiscountAmount").Value)
                    Tax += Val(PGrid.Rows(i).Cells("TaxAmount").Value)
                    NetAmt += Val(PGrid.Rows(i).Cells("NetAmount").Value)
                    PurchaseValue += Val(PGrid.Rows(i).Cells("PurchaseRate").Value) * Val(PGrid.Rows(i).Cells("Quantity").Value)
                Catch ex As Exception

                End Try
            Next
            Dim DIS_II As Decimal = 0D
            Try
                ' LDiscount_II's Tag holds the bill-level discount as a percentage.
                DIS_II = Val(LDiscount_II.Tag)
            Catch ex As Exception

            End Try

            '9 MAY 2022
            Grossamount = GrossAmt
            LTax.Text = Tax
            LUnitQty.Text = TotalUnitValue
            LQty.Text = SalesQty
            LFreeQty.Text = FreeProductQtyVal
            LMrpValue.Text = MrpValue
            LDiscount.Text = Math.Round(DiscountVal, 2)
            LNetamount.Text = NetAmt
            Try
                ' With AccessibleName "%" the Tag percentage stays fixed and the amount follows
                ' the net. Otherwise the typed amount stays fixed: it is turned into a percentage
                ' of net and back again, so 10 off a net of 200 stores 5 and shows 10.
                If LDiscount_II.AccessibleName = "%" Then
                    LDiscount_II.Text = Math.Round((NetAmt * (DIS_II / 100)), 2)
                Else
                    LDiscount_II.Tag = (Val(LDiscount_II.Text) / Val(NetAmt)) * 100
                    DIS_II = Val(LDiscount_II.Tag)
                    LDiscount_II.Text = Math.Round((NetAmt * (DIS_II / 100)), 2)
                End If
            Catch ex As Exception

            End Try
            ' The invoice amount is computed from the label texts, so it uses the displayed net
            ' and the rounded bill discount.
            LInvoiceamount.Text = Math.Round((Val(LNetamount.Text) - Val(LDiscount_II.Text)), 2)
            Dim IVal As Double = Val(LInvoiceamount.Text)

            ' The invoice value is rounded to whole units with halves going away from zero, so
            ' 102.5 becomes 103 and -102.5 becomes -103.
            LInvoicevalue.Text = Math.Round(IVal, 0, MidpointRounding.AwayFromZero)
            ' Unlike in RowSummations, ADDPOINTS is called here even when the Tag is 0, and the
            ' outer Try catches any failure.
            ADDPOINTS(Val(LPointsCustomer.Tag))
        Catch ex As Exception

        Finally
        End Try
    End Sub
End Class

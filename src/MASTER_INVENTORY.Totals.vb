' Recalculates the amounts on one line of the item grid PGrid, then totals all lines into the
' form's labels. RowSummations picks its direction from Sender: "netamount" works back from the
' entered net amount, "inclrate" or an Inclrate.Tag of 1 works from an inclusive rate, and
' anything else works forward from SalesRate. The row's cell tags carry the inputs: the unit
' multiplier, tax rate, weight-scale flag and free-quantity factor. The cell values carry the
' results. The VATTYPE option decides whether tax is charged on gross or on gross less discount.
' Summations only reads the cell values, so the totals reflect a row only after RowSummations has
' written it.
Partial Public Class MASTER_INVENTORY
    Inherits System.Windows.Forms.Form

#Region "Arithmatic Process"
    ''' <summary>
    ''' Every path refreshes UnitQty first and FreeProductQty and Roundof_info last, so those run
    ''' whichever way the amounts were solved.
    ''' </summary>
    Sub RowSummations(ByVal RN As Integer, Optional ByVal Sender As String = "")
        Dim QT, TaxAmt, NetAmt, DiscRate, GrossAmt, DiscAmt, VUNITQTY, VSALESRATE As Decimal
        Dim TaxRate As Decimal
        DiscRate = 0 : NetAmt = 0 : DiscAmt = 0 : TaxRate = 0
        Dim VWEIGHT As Decimal = 0
        ' UnitQty.Tag is the per-unit multiplier; for example, Quantity 3 with Tag 12 gives
        ' UnitQty 36.
        PGrid.Rows(RN).Cells("UnitQty").Value = Val(PGrid.Rows(RN).Cells("Quantity").Value) * Val(PGrid.Rows(RN).Cells("UnitQty").Tag)
        ' Sender is lower-cased before the compare, so its case does not matter; the default empty
        ' Sender falls through to the inclusive or forward paths.
        If Sender.ToLower = "netamount" Then
            Try
                ' With option 1 the sales rate is kept and quantity is solved from it; otherwise
                ' quantity is kept and the sales rate is solved.
                If MAINFORM.GENERAL_OPTIONS_1("NETAMOUNT_ADJUST_QTY") = 1 Then
                    NetAmt = Val(PGrid.Rows(RN).Cells("NetAmount").Value)
                    TaxRate = Val(PGrid.Rows(RN).Cells("TaxAmount").Tag)
                    DiscRate = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
                    If MAINFORM.GENERAL_OPTIONS_1("VATTYPE") = "GROSS" Then
                        ' Under GROSS, tax and discount are both percentages of gross, so net =
                        ' gross × (100 + T − D) / 100; for example, net 108 with T 18 and D 10
                        ' gives discount 10, tax 18 and gross 100.
                        DiscAmt = (NetAmt * DiscRate) / (100 + TaxRate - DiscRate)
                        TaxAmt = (NetAmt * TaxRate) / (100 + TaxRate - DiscRate)
                    Else
                        ' Otherwise tax falls on gross less discount; for example, net 106.2 with
                        ' T 18 gives tax 16.2, then D 10 gives discount 90 × 10 / 90 = 10 and
                        ' gross 100.
                        TaxAmt = ((NetAmt) * TaxRate) / (100 + TaxRate)
                        DiscAmt = ((NetAmt - TaxAmt) * DiscRate) / (100 - DiscRate)
                    End If
                    GrossAmt = (NetAmt + DiscAmt) - TaxAmt
                    PGrid.Rows(RN).Cells("GROSS").Value = GrossAmt
                    PGrid.Rows(RN).Cells("TAXAmount").Value = TaxAmt
                    PGrid.Rows(RN).Cells("DiscountAmount").Value = DiscAmt
                    VSALESRATE = Val(PGrid.Rows(RN).Cells("Salesrate").Value)
                    ' A zero sales rate makes this division throw; the empty Catch leaves the
                    ' gross, tax and discount already written in place.
                    QT = GrossAmt / VSALESRATE
                    PGrid.Rows(RN).Cells("Quantity").Value = QT
                    PGrid.Rows(RN).Cells("UnitQty").Value = PGrid.Rows(RN).Cells("Quantity").Value * PGrid.Rows(RN).Cells("UnitQty").Tag
                    ' Quantity here comes straight from gross and rate, without the UnitQty or
                    ' weight basis the other paths use, and weight is then set to 1.
                    PGrid.Rows(RN).Cells("weight").Value = 1
                    ' Inclrate is the rate plus tax minus discount per unit; rate 25, QT 4, tax 18
                    ' and discount 10 give 25 + 4.5 − 2.5 = 27, which equals net 108 / 4.
                    PGrid.Rows(RN).Cells("Inclrate").Value = (VSALESRATE + (TaxAmt / QT)) - (DiscAmt / QT)
                Else
                    NetAmt = Val(PGrid.Rows(RN).Cells("NetAmount").Value)
                    TaxRate = Val(PGrid.Rows(RN).Cells("TaxAmount").Tag)
                    DiscRate = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
                    If MAINFORM.GENERAL_OPTIONS_1("VATTYPE") = "GROSS" Then
                        DiscAmt = (NetAmt * DiscRate) / (100 + TaxRate - DiscRate)
                        TaxAmt = (NetAmt * TaxRate) / (100 + TaxRate - DiscRate)
                    Else
                        TaxAmt = ((NetAmt) * TaxRate) / (100 + TaxRate)
                        DiscAmt = ((NetAmt - TaxAmt) * DiscRate) / (100 - DiscRate)
                    End If
                    GrossAmt = (NetAmt + DiscAmt) - TaxAmt
                    PGrid.Rows(RN).Cells("GROSS").Value = GrossAmt
                    PGrid.Rows(RN).Cells("TAXAmount").Value = TaxAmt
                    PGrid.Rows(RN).Cells("DiscountAmount").Value = DiscAmt

                    PGrid.Rows(RN).Cells("UnitQty").Value = PGrid.Rows(RN).Cells("Quantity").Value * PGrid.Rows(RN).Cells("UnitQty").Tag

                    ' A row Tag of 1 prices the line by UnitQty instead of Quantity.
                    If PGrid.Rows(RN).Tag = 1 Then
                        QT = Val(PGrid.Rows(RN).Cells("UnitQty").Value)
                    Else
                        QT = Val(PGrid.Rows(RN).Cells("Quantity").Value)
                    End If
                    ' For weight-scale items the effective quantity is weight times count; 2
                    ' pieces at weight 1.5 give QT 3.
                    If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                        VWEIGHT = Val(PGrid.Rows(RN).Cells("weight").Value)
                        QT = VWEIGHT * QT
                    End If
                    ' A QT of 0 throws here and is swallowed by the Catch, leaving SalesRate and
                    ' Inclrate unchanged.
                    VSALESRATE = GrossAmt / QT
                    PGrid.Rows(RN).Cells("Salesrate").Value = VSALESRATE
                    PGrid.Rows(RN).Cells("Inclrate").Value = (VSALESRATE + (TaxAmt / QT)) - (DiscAmt / QT)
                End If
            Catch ex As Exception

            End Try
        Else
            If Val(PGrid.Rows(RN).Cells("Inclrate").Tag) = 1 Or Sender.ToLower = "inclrate" Then
                If Sender.ToLower = "inclrate" Then
                    VSALESRATE = PGrid.Rows(RN).Cells("Inclrate").Value
                Else
                    ' Without an "inclrate" sender the rate comes from Inclusive_Rate on the row,
                    ' not from the cell.
                    VSALESRATE = Inclusive_Rate(PGrid.Rows(RN))
                End If
                If PGrid.Rows(RN).Tag = 1 Then
                    QT = Val(PGrid.Rows(RN).Cells("UnitQty").Value)
                Else
                    QT = Val(PGrid.Rows(RN).Cells("Quantity").Value)
                End If
                If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                    VWEIGHT = Val(PGrid.Rows(RN).Cells("weight").Value)
                    QT = VWEIGHT * QT
                End If
                NetAmt = QT * VSALESRATE
                TaxRate = Val(PGrid.Rows(RN).Cells("TAXAmount").Tag)
                DiscRate = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
                If MAINFORM.GENERAL_OPTIONS_1("VATTYPE") = "GROSS" Then
                    DiscAmt = (NetAmt * DiscRate) / (100 + TaxRate - DiscRate)
                    TaxAmt = (NetAmt * TaxRate) / (100 + TaxRate - DiscRate)
                Else
                    TaxAmt = ((NetAmt) * TaxRate) / (100 + TaxRate)
                    ' The guard keeps the denominator nonzero; at a 100% discount DiscAmt stays at
                    ' the 0 set at the top.
                    If DiscRate <> 100 Then DiscAmt = ((NetAmt - TaxAmt) * DiscRate) / (100 - DiscRate)
                End If
                ' This branch has no Try, so the SalesRate step below is only run for a nonzero
                ' quantity.
                GrossAmt = (NetAmt - TaxAmt) + DiscAmt

                PGrid.Rows(RN).Cells("NetAmount").Value = NetAmt
                PGrid.Rows(RN).Cells("TAXAmount").Value = TaxAmt
                PGrid.Rows(RN).Cells("DiscountAmount").Value = DiscAmt
                PGrid.Rows(RN).Cells("Inclrate").Value = VSALESRATE
                PGrid.Rows(RN).Cells("GROSS").Value = GrossAmt
                ' For example, gross 100 over QT 4 gives a sales rate of 25.
                If QT <> 0 Then PGrid.Rows(RN).Cells("SalesRate").Value = GrossAmt / QT
            Else
                Try

                    ' Forward path: for example, QT 4 at rate 25 gives gross 100. A 10% discount
                    ' is 10. Under GROSS the 18% tax is 18 and net is 108; otherwise tax is 16.2
                    ' and net is 106.2.
                    VSALESRATE = Val(PGrid.Rows(RN).Cells("SalesRate").Value)
                    PGrid.Rows(RN).Cells("UnitQty").Value = PGrid.Rows(RN).Cells("Quantity").Value * PGrid.Rows(RN).Cells("UnitQty").Tag
                    VUNITQTY = Val(PGrid.Rows(RN).Cells("UnitQty").Value)
                    If PGrid.Rows(RN).Tag = 1 Then
                        QT = Val(PGrid.Rows(RN).Cells("UnitQty").Value)
                    Else
                        QT = Val(PGrid.Rows(RN).Cells("Quantity").Value)
                    End If
                    If Val(PGrid.Rows(RN).Cells("Weightscale").Tag) = 1 Then
                        VWEIGHT = Val(PGrid.Rows(RN).Cells("weight").Value)
                        QT = VWEIGHT * QT
                    End If
                    GrossAmt = QT * VSALESRATE
                    DiscRate = Val(PGrid.Rows(RN).Cells("DiscountRate").Value)
                    DiscAmt = (DiscRate / 100) * GrossAmt
                    PGrid.Rows(RN).Cells("DiscountAmount").Value = DiscAmt
                    If MAINFORM.GENERAL_OPTIONS_1("VATTYPE") = "GROSS" Then
                        PGrid.Rows(RN).Cells("TAXAmount").Value = Val(PGrid.Rows(RN).Cells("TAXAmount").Tag) / 100 * GrossAmt
                    Else
                        PGrid.Rows(RN).Cells("TAXAmount").Value = Val(PGrid.Rows(RN).Cells("TAXAmount").Tag) / 100 * (GrossAmt - DiscAmt)
                    End If
                    ' Tax is read back from the cell so that both VATTYPE branches feed the same
                    ' net formula.
                    TaxAmt = PGrid.Rows(RN).Cells("TAXAmount").Value
                    NetAmt = (GrossAmt + TaxAmt) - DiscAmt
                    PGrid.Rows(RN).Cells("GROSS").Value = GrossAmt
                    PGrid.Rows(RN).Cells("NetAmount").Value = NetAmt
                    If QT <> 0 Then
                        PGrid.Rows(RN).Cells("Inclrate").Value = (VSALESRATE + (TaxAmt / QT)) - (DiscAmt / QT)
                    Else
                        PGrid.Rows(RN).Cells("Inclrate").Value = 0
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
        Try
            ' FreeProductQty.Tag is a factor per unit of Quantity; Tag 0.5 on Quantity 4 gives 2.
            PGrid.Rows(RN).Cells("FreeProductQty").Value = (Val((PGrid.Rows(RN).Cells("FreeProductQty").Tag))) * Val(PGrid.Rows(RN).Cells("Quantity").Value)
        Catch ex As Exception

        End Try
        Roundof_info(RN, 2)
    End Sub
    ''' <summary>
    ''' Adds up every line and fills the total labels. The net label also applies the other charges
    ''' and, when a points id is set, the point discount.
    ''' </summary>
    Sub Summations(Optional ByVal actionFrom As String = "")
        Dim VPURCHASERATE As Decimal
        Dim TotalDiscount, TotalGross, NETAMOUNT As Double
        Dim TQty, TotalMRP, TotalPurchase, TotalTax As Decimal
        Dim FreeQty As Double
        Dim TWEIGHT As Decimal = 0 : Dim TUNITQTY As Decimal = 0
        Dim VDISCOUNTNET As Decimal
        TotalDiscount = 0 : TotalGross = 0 : NETAMOUNT = 0 : TQty = 0 : TotalMRP = 0 : FreeQty = 0 : VDISCOUNTNET = 0
        ' The empty Catch means a failure after the loop, such as the header query, leaves the
        ' labels set up to that point.
        Try

            ' The grid's last row is left out, and TotalItemLBL counts RowCount − 1 to match.
            For i As Integer = 0 To PGrid.RowCount - 2
                ' A row that throws stops only its own remaining sums; what it already added
                ' stays, and the loop continues.
                Try
                    TotalGross += Val(PGrid.Rows(i).Cells("Gross").Value)
                    If PGrid.Rows(i).Tag = 1 Then
                        TQty += Val(PGrid.Rows(i).Cells("UnitQty").Value)
                    Else
                        TQty += Val(PGrid.Rows(i).Cells("Quantity").Value)
                    End If
                    ' Null or DBNull weights are written back into the grid as 0, not just treated
                    ' as 0 in the total.
                    If IsDBNull(PGrid.Rows(i).Cells("weight").Value) Then PGrid.Rows(i).Cells("weight").Value = 0
                    If PGrid.Rows(i).Cells("weight").Value Is Nothing Then PGrid.Rows(i).Cells("weight").Value = 0
                    TWEIGHT += Val(PGrid.Rows(i).Cells("weight").Value)

                    TUNITQTY += Val(PGrid.Rows(i).Cells("UnitQty").Value)

                    If IsDBNull(PGrid.Rows(i).Cells("FreeProductQty").Value) Then
                        FreeQty += 0
                    Else
                        FreeQty += Val(PGrid.Rows(i).Cells("FreeProductQty").Value)
                    End If

                    ' MRP and purchase totals multiply by Quantity even for rows priced by
                    ' UnitQty.
                    TotalMRP += (Val(PGrid.Rows(i).Cells("Quantity").Value) * Val(PGrid.Rows(i).Cells("Mrprate").Value))
                    TotalDiscount += Val(PGrid.Rows(i).Cells("DiscountAmount").Value)
                    TotalTax += Val(PGrid.Rows(i).Cells("TaxAmount").Value)
                    NETAMOUNT += Val(PGrid.Rows(i).Cells("NetAmount").Value)
                    TotalPurchase += Val(PGrid.Rows(i).Cells("PurchaseRate").Value) * Val(PGrid.Rows(i).Cells("Quantity").Value)
                Catch ex As Exception

                End Try

            Next
            GrossLBL.Text = TotalGross
            TaxLBL.Text = TotalTax
            UnitqtyLBL.Text = TUNITQTY
            QuantityLBL.Text = TQty
            FreeQuantityLBL.Text = FreeQty
            WeightLBL.Text = TWEIGHT
            MRPRateLBL.Text = TotalMRP
            DiscountLBL.Text = Math.Round(TotalDiscount, 2)
            ' Discount1 is read from the header row of the current invoice; single quotes in the
            ' number are doubled so it fits inside the quoted literal.
            Dim DD1 As Decimal = General_Class.SingleDouble("Select Discount1 From  " & TABLE & "_Header Where VNO='" & TInvoice.Text.Replace("'", "''") & "'")
            DiscountLBL1.Text = DD1
            ' The Tag keeps the plain line total before charges and points are applied to the
            ' displayed text.
            NetAmountLBL.Tag = NETAMOUNT
            If Val(PointsIDLbl.Tag.ToString) <> 0 Then
                ADDPOINTS(CInt(Val(PointsIDLbl.Tag)))
                NetAmountLBL.Text = NETAMOUNT + Val(NetchargeLBL.Text) - Val(PointDiscountLBL.Text)
            Else
                NetAmountLBL.Text = NETAMOUNT + Val(NetchargeLBL.Text)
            End If
            TotalItemLBL.Text = PGrid.RowCount - 1
            ' A DBNull account tag is replaced by the first type-1 account by name.
            If IsDBNull(TAccount.Tag) Then TAccount.Tag = General_Class.SingleInteger("Select Top(1) Id From Master_Account Where AccountType=1 Order By Name", False)
            PurchaserateLBL.Text = TotalPurchase
            Accountinfor()
            ' These option checks overwrite the purchase and MRP labels after they were filled, so
            ' they must stay after those assignments.
            If General_Class.C_String(MAINFORM.GENERAL_OPTIONS_1("Petrolbunk")) = "1" Then
                PurchaserateLBL.Text = 0
                MRPRateLBL.Text = 0
            End If
            If General_Class.C_String(MAINFORM.GENERAL_OPTIONS_1("CODE")) = "0" Then
                PurchaserateLBL.Text = 0
            End If
            ' GrandNetamount takes the final figure, after charges and points.
            GrandNetamount.Text = Val(NetAmountLBL.Text)
        Catch ex As Exception

        Finally

        End Try
    End Sub

#End Region
End Class

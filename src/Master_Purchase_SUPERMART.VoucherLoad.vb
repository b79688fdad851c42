Partial Public Class Master_Purchase_SUPERMART
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid from one saved voucher. A non-empty OrderNo keeps only the body lines that
    ''' still have order quantity. On a sales order or delivery note, the lines are brought forward
    ''' under a new voucher number.
    ''' </summary>
    Public Sub VIEWRowAdd(ByVal TableName As String, ByVal VNo As String, Optional ByVal OrderNo As String = "")
        Try
            PGrid.Rows.Clear()
            Dim WhereStr As String = ""
            ' A body line with no Sales_OrderReceipt row gives NULL, and NULL <> 0 is not true, so
            ' that line is dropped as well as the zero-quantity ones.
            If OrderNo <> "" Then WhereStr = " And (Select Quantity From Sales_OrderReceipt Where VNo=SB.VNo And Product=SB.Product And BatchNo=SB.BatchNo)<>0"
            ' Order by sb.ID keeps the saved line order; each grid row RowCount is filled from DT
            ' row RowCount, so the two must stay in step.
            DT = General_Class.Get_Datatable("Select IsNull(SB.Remarks2,'') as SPLInclrate,IsNull(SB.Remarks3,'') as Remarks3,Message,(Select BWeight From Master_BatchList  Where SB.BatchNo =ID) as BWeight,IsNull(deductionrate1,0) as deductionrate1,IsNull(deductionamount1,0) as deductionamount1,IsNull(SB.Othercostrate1,0) as Othercostrate1,IsNull(SB.Othercostrate2,0) as Othercostrate2,IsNull(Othercostamount1,0) as Othercostamount1,IsNull(Othercostamount2,0) as Othercostamount2, SB.Product ,ISNull(ESTIMATEVALUE,0) as ESTIMATEVALUE,(Select Min(Comment1) From Master_BatchList  Where SB.BatchNo =ID) as Comment1,(Select Min(Comment3) From Master_BatchList  Where SB.BatchNo =ID) as Comment3,sb.inclrate,Sb.Weightscale,sb.weight,SH.TowardsVNo,SH.Pricelist,SB.Pricelist as BPriceList,IsNull(SB.Gross,0) As Gross,SB.Package,SB.BatchNo as BatchID,(Select BatchNo From Master_BatchList Where ID=SB.BatchNo) as BatchNo,IsNull(SB.DiscountRate,0) As DiscountRate,IsNull(SB.DiscountAmount,0)  As DiscountAmount,IsNull(SB.PurchaseRate,0)  As PurchaseRate,IsNull(SB.MRPRate,0)  As  MRPRate,IsNull(SB.SalesRate,0)  As SalesRate,IsNull(SB.Quantity,0)  As Quantity,SB.Unit,IsNull(SB.UnitQty,0)  As  UnitQty,(Select BarCode From Master_Product Where ID=SB.Product) As BarCode,(Select Name From Master_Product Where ID=SB.FreeProduct) As FreeProductName,SB.FreeProduct,IsNull(SB.FreeProductQty,0)  As FreeProductQty ,IsNull((Select Name From Master_Size Where ID=(Select Min(Size) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BSize,IsNull((Select Name From Master_Style Where ID=(Select Min(Style) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BStyle,IsNull((Select Name From Master_Color Where ID=(Select Min(Color) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BColor,IsNull((Select Name From Master_Pattern Where ID=(Select Min(Pattern) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BPattern,SB.TAX,IsNull(SB.TAXAmount,0)  As TAXAmount,IsNull(SB.NetAmount,0) As NetAmount,SH.Account,SH.Salesman,SH.Doctor,SH.Patient ,SH.Date,IsNull(SH.RefVNo,'') as RefVNo,IsNull(SH.RefDate,'') as RefDate,IsNull(SH.Remarks5,'') as CommodityCode From " & TableName & "_Header SH Right Join " & TableName & "_Body SB On SH.VNo =SB.VNo Where SH.VNo='" & VNo.Replace("'", "''") & "' " & WhereStr & " Order by sb.ID")
            ' The grid has already been cleared, so an unknown voucher leaves it empty with
            ' ViewData set.
            If DT.Rows.Count = 0 Then
                MsgBox("NO DATA!")
                ViewData = True
                Exit Sub
            End If
            For RowCount As Integer = 0 To DT.Rows.Count - 1
                Mode = "VIEW"
                ' DataView is True only while the last row is being added, and is reset straight
                ' after the Add.
                If DT.Rows.Count - 1 = RowCount Then DataView = True
                PGrid.Rows.Add()
                DataView = False
                Grid_Row_Clear(RowCount)
                ' Header values repeat on every joined row, so they are read from the first row
                ' only.
                If RowCount = 0 Then
                    Try
                        BTNDELETE.Visible = True
                        BTNReprint.Visible = True
                        EstNetamountLBL.Text = Val(DT.Rows(RowCount).Item("ESTIMATEVALUE"))
                        RefVNO.Text = DT.Rows(RowCount).Item("RefVNo")
                    Catch ex As Exception

                    End Try
                    DateValue = DT.Rows(RowCount).Item("Date")
                    TDate.Text = Format(DateValue, "dddd,  dd , MMMM,  yyyy")
                    DateValue = DT.Rows(RowCount).Item("Date")
                    TAccount.Tag = DT.Rows(RowCount).Item("Account")
                    NetchargeLBL.Text = General_Class.SingleDouble("Select IsNull(Netcharges,0) From  " & TABLE & "_Header Where VNO='" & TInvoice.Text.Replace("'", "''") & "'")
                    TAccount.Text = General_Class.SingleString("Select Name From Master_Account Where ID='" & DT.Rows(RowCount).Item("Account") & "'")
                    TMessage.Text = DT.Rows(RowCount).Item("Message")
                End If
                ' The row Tag holds the product's Batch flag. A 0 marks a product without batches,
                ' shown as BASE with the product barcode; otherwise the barcode cell shows the
                ' batch number.
                PGrid.Rows(RowCount).Tag = General_Class.SingleInteger("Select Batch From Master_Product Where ID='" & DT.Rows(RowCount).Item("Product") & "'", False)
                PGrid.Rows(RowCount).Cells("Weightscale").Tag = General_Class.SingleInteger("Select Weightscale From Master_Product Where ID='" & DT.Rows(RowCount).Item("Product") & "'", False)
                ' With this option set to 1, the inclrate flag is forced to 0 whatever the product
                ' says.
                If Val(MAINFORM.GENERAL_OPTIONS_1.Item("UNSET_INCLRATE_PURCHASEFORM")) = 1 Then
                    PGrid.Rows(RowCount).Cells("inclrate").Tag = 0
                Else
                    PGrid.Rows(RowCount).Cells("inclrate").Tag = General_Class.SingleInteger("Select inclrate From Master_Product Where ID='" & DT.Rows(RowCount).Item("Product") & "'", False)
                End If
                PGrid.Rows(RowCount).Cells("BatchNO").Value = DT.Rows(RowCount).Item("BatchNO")
                PGrid.Rows(RowCount).Cells("inclrate").Value = DT.Rows(RowCount).Item("inclrate")
                ' The batch ID kept here is what the order-receipt lookup further down matches on,
                ' so it must be set first.
                PGrid.Rows(RowCount).Cells("BatchNO").Tag = DT.Rows(RowCount).Item("BatchID")
                If PGrid.Rows(RowCount).Tag = 0 Then
                    PGrid.Rows(RowCount).Cells("BatchNO").Value = "BASE"
                    PGrid.Rows(RowCount).Cells(Barcode.Name).Value = DT.Rows(RowCount).Item("BarCode")
                End If
                ' Each optional column sits in its own Try, so a missing or null value leaves that
                ' one cell unchanged and loading goes on.
                Try
                    PGrid.Rows(RowCount).Cells(WeightPlusQty.Name).Value = DT.Rows(RowCount).Item("Remarks3")
                Catch ex As Exception
                End Try
                Try
                    If Val(DT.Rows(RowCount).Item("Comment1")) <> 0 Then
                        ' Decimal.Round rounds halves to even; the tiny upward nudge makes an
                        ' exact half round up instead, e.g. 2.665 gives 2.67 rather than 2.66.
                        Dim VAR As Decimal = (Val(DT.Rows(RowCount).Item("Comment1")) * (1 + (0.000000001)))
                        PGrid.Rows(RowCount).Cells("Remarks1").Value = Decimal.Round(VAR, 2)
                    End If
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(RowCount).Cells("BExpiryDate").Value = General_Class.SingleString("Select IsNull(CONVERT(Nvarchar(20),Expirydate,103),'') as BExpirydate  From Master_BatchList Where Product='" & DT.Rows(RowCount).Item("Product") & "' And BatchNo='" & DT.Rows(RowCount).Item("BatchNO").ToString().Replace("'", "''") & "'")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(RowCount).Cells("BDescription").Value = General_Class.SingleString("Select IsNull(BDescription,'')  From Master_BatchList Where Product='" & DT.Rows(RowCount).Item("Product") & "' And BatchNo='" & DT.Rows(RowCount).Item("BatchNO").ToString().Replace("'", "''") & "'")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(RowCount).Cells("BMFRDate").Value = General_Class.SingleString("Select IsNull(Comment2,'')  From Master_BatchList Where Product='" & DT.Rows(RowCount).Item("Product") & "' And BatchNo='" & DT.Rows(RowCount).Item("BatchNO").ToString().Replace("'", "''") & "'")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(RowCount).Cells("BWeight").Value = DT.Rows(RowCount).Item("BWeight")
                Catch ex As Exception
                End Try
                PGrid.Rows(RowCount).Cells("Product").Tag = DT.Rows(RowCount).Item("PRODUCT")
                PGrid.Rows(RowCount).Cells("Company").Value = General_Class.SingleString("Select Parent From Master_Product Where ID='" & DT.Rows(RowCount).Item("Product") & "'")
                PGrid.Rows(RowCount).Cells("Benefit").Value = General_Class.SingleString("SELECT NAME FROM Master_Benefit WHERE ID IN ( SELECT BenefitName FROM Master_Product WHERE ID='" & DT.Rows(RowCount).Item("Product") & "')")
                PGrid.Rows(RowCount).Cells("Location").Value = General_Class.SingleString("SELECT NAME FROM Master_Location WHERE ID IN ( SELECT Location FROM Master_Product WHERE ID='" & DT.Rows(RowCount).Item("Product") & "')")
                PGrid.Rows(RowCount).Cells("Product").Value = General_Class.SingleString("Select Name From Master_Product  Where ID='" & DT.Rows(RowCount).Item("Product") & "'")
                If PGrid.Rows(RowCount).Tag = 0 Then
                    PGrid.Rows(RowCount).Cells("BalanceQty").Value = General_Class.SingleString("Select IsNull(Quantity,0)  From Master_Product Where ID='" & DT.Rows(RowCount).Item("Product") & "'")
                Else
                    ' Batch products take stock from the batch row matched by batch number text,
                    ' not from the product total.
                    PGrid.Rows(RowCount).Cells("BalanceQty").Value = General_Class.SingleString("Select Quantity  From Master_BatchList Where Product='" & DT.Rows(RowCount).Item("Product") & "' And BatchNo='" & DT.Rows(RowCount).Item("BatchNO").ToString().Replace("'", "''") & "'")
                    PGrid.Rows(RowCount).Cells("Barcode").Value = DT.Rows(RowCount).Item("BatchNO")
                End If
                PGrid.Rows(RowCount).Cells("Package").Value = DT.Rows(RowCount).Item("Package")
                PGrid.Rows(RowCount).Cells("DiscountRate").Value = DT.Rows(RowCount).Item("DiscountRate")
                PGrid.Rows(RowCount).Cells("DiscountAmount").Value = DT.Rows(RowCount).Item("DiscountAmount")
                PGrid.Rows(RowCount).Cells("PurchaseRate").Value = Val(DT.Rows(RowCount).Item("PurchaseRate"))
                Try
                    ' Same half-up nudge as for Remarks1, so an MRP of 2.665 shows as 2.67.
                    PGrid.Rows(RowCount).Cells("MRPRate").Value = Decimal.Round(CDec(Val(DT.Rows(RowCount).Item("MRPRate")) * (1 + (0.0000001))), 2)
                Catch ex As Exception

                End Try
                ' No nudge here, so a sales rate ending in an exact half rounds to even unless the
                ' TEXTILES step below replaces it.
                PGrid.Rows(RowCount).Cells("SalesRate").Value = Decimal.Round(DT.Rows(RowCount).Item("SalesRate"), 2)
                PGrid.Rows(RowCount).Cells("Tax").Tag = DT.Rows(RowCount).Item("Tax")
                PGrid.Rows(RowCount).Cells("inclrate").Value = DT.Rows(RowCount).Item("inclrate")
                PGrid.Rows(RowCount).Cells("inclrate").ToolTipText = DT.Rows(RowCount).Item("inclrate")
                PGrid.Rows(RowCount).Cells("Tax").Value = General_Class.SingleString("Select Name From Master_Account Where ID='" & DT.Rows(RowCount).Item("Tax") & "'")
                PGrid.Rows(RowCount).Cells("Gross").Value = DT.Rows(RowCount).Item("Gross")
                PGrid.Rows(RowCount).Cells("TaxAmount").Value = DT.Rows(RowCount).Item("TaxAmount")
                PGrid.Rows(RowCount).Cells("TAXAmount").Tag = General_Class.SingleDouble("Select TaxRate From Master_Account Where ID='" & DT.Rows(RowCount).Item("Tax") & "'")
                ' Quantity keeps three decimals, enough for weighed goods; the money columns use
                ' two.
                PGrid.Rows(RowCount).Cells("Quantity").Value = Decimal.Round(DT.Rows(RowCount).Item("Quantity"), 3)
                PGrid.Rows(RowCount).Cells("Pricelist").Value = DT.Rows(RowCount).Item("BPricelist")
                ' For orders and delivery notes the saved quantity is replaced by the
                ' order-receipt quantity. Each line records its source voucher, and TInvoice gets
                ' a fresh number so a save does not overwrite the source.
                If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then
                    Dim OrderQty As Decimal = General_Class.SingleInteger("Select Quantity From Sales_OrderReceipt Where VNo='" & VNo.Replace("'", "''") & "' And Product='" & DT.Rows(RowCount).Item("PRODUCT") & "' And BatchNo='" & PGrid.Rows(RowCount).Cells("BatchNO").Tag & "' ", False)
                    PGrid.Rows(RowCount).Cells("Quantity").Value = OrderQty
                    PGrid.Rows(RowCount).Cells("OrderDeliveryVNo").Value = VNo
                    TInvoice.Text = General_Class.InvoiceID(Salestype.Text, TABLE & "_Header", "", "", 0, "", TInvoice.Tag)
                End If

                Try
                    PGrid.Rows(RowCount).Cells("BSize").Value = DT.Rows(RowCount).Item("BSize")
                    PGrid.Rows(RowCount).Cells("BPattern").Value = DT.Rows(RowCount).Item("BPattern")
                    PGrid.Rows(RowCount).Cells("BStyle").Value = DT.Rows(RowCount).Item("BStyle")
                    PGrid.Rows(RowCount).Cells("BColor").Value = DT.Rows(RowCount).Item("BColor")
                Catch ex As Exception
                End Try

                PGrid.Rows(RowCount).Cells("UnitQty").Value = DT.Rows(RowCount).Item("UnitQty")
                PGrid.Rows(RowCount).Cells("UnitQty").Tag = General_Class.SingleDecimal("Select Qty From  Master_Pricelist Where ID='" & DT.Rows(RowCount).Item("Unit") & "'")
                ' Under MEDICAL or PACKQTY the unit multiplier is the package size instead of the
                ' price-list quantity. A zero package counts as 1 so the multiplier is never zero.
                ' Only the in-memory DataTable row is changed.
                If MAINFORM.GENERAL_OPTIONS_1.Item("MEDICAL") = 1 Or MAINFORM.GENERAL_OPTIONS_1.Item("PACKQTY") = 1 Then
                    If Val(DT.Rows(RowCount).Item("Package")) = 0 Then DT.Rows(RowCount).Item("Package") = 1
                    PGrid.Rows(RowCount).Cells("UnitQty").Tag = Val(DT.Rows(RowCount).Item("Package"))
                End If
                PGrid.Rows(RowCount).Cells("Unit").Tag = DT.Rows(RowCount).Item("Unit")
                PGrid.Rows(RowCount).Cells("Unit").Value = General_Class.SingleString("Select (Select Name From Master_Unit Where ID=P.Unit) From  Master_Pricelist P Where ID='" & DT.Rows(RowCount).Item("Unit") & "'")

                PGrid.Rows(RowCount).Cells("FreeProduct").Value = DT.Rows(RowCount).Item("FreeProductName")
                PGrid.Rows(RowCount).Cells("FreeProduct").Tag = DT.Rows(RowCount).Item("FreeProduct")
                PGrid.Rows(RowCount).Cells("weightscale").Value = DT.Rows(RowCount).Item("weightscale")
                PGrid.Rows(RowCount).Cells("weight").Value = DT.Rows(RowCount).Item("weight")
                PGrid.Rows(RowCount).Cells("FreeProductQty").Value = Decimal.Round(DT.Rows(RowCount).Item("FreeProductQty"), 2)
                PGrid.Rows(RowCount).Cells("NetAmount").Value = Decimal.Round(DT.Rows(RowCount).Item("NetAmount"), 2)
                Try
                    PGrid.Rows(RowCount).Cells("BComment3").Value = DT.Rows(RowCount).Item("Comment3")
                Catch ex As Exception
                End Try
                Try
                    RefDate.Text = DT.Rows(RowCount).Item("RefDate")
                Catch ex As Exception
                End Try
                Try
                    CommodityCode.Text = DT.Rows(RowCount).Item("CommodityCode")
                Catch ex As Exception
                End Try
                ' Totals are recomputed after each row, before the TEXTILES rates and the
                ' other-cost and deduction cells below are filled for that row.
                Summations("View")
                Try
                    ' Textile shops get SalesRate and Remarks1 rounded half-up again, overriding
                    ' the round-to-even value set above.
                    If MAINFORM.GENERAL_OPTIONS_1.Item("TEXTILES") = 1 Then
                        Dim VAR12 As Decimal = (Val(DT.Rows(RowCount).Item("SalesRate")) * (1 + (0.0000000001)))
                        Dim VAR13 As Decimal = (Val(DT.Rows(RowCount).Item("Comment1")) * (1 + (0.0000000001)))
                        PGrid.Rows(RowCount).Cells("SalesRate").Value = Decimal.Round(VAR12, 2)
                        PGrid.Rows(RowCount).Cells("Remarks1").Value = Decimal.Round(VAR13, 2)
                    End If
                Catch ex As Exception

                End Try
                Accountinfor()
                Try
                    PGrid.Rows(RowCount).Cells("splinclrate").Value = DT.Rows(RowCount).Item("splinclrate")
                    PGrid.Rows(RowCount).Cells("othercostrate1").Value = DT.Rows(RowCount).Item("othercostrate1")
                    PGrid.Rows(RowCount).Cells("othercostrate2").Value = DT.Rows(RowCount).Item("othercostrate2")
                    PGrid.Rows(RowCount).Cells("othercostamount1").Value = DT.Rows(RowCount).Item("othercostamount1")
                    PGrid.Rows(RowCount).Cells("othercostamount2").Value = DT.Rows(RowCount).Item("othercostamount2")
                    PGrid.Rows(RowCount).Cells("deductionrate1").Value = DT.Rows(RowCount).Item("deductionrate1")
                    PGrid.Rows(RowCount).Cells("deductionamount1").Value = DT.Rows(RowCount).Item("deductionamount1")
                Catch ex As Exception
                End Try
                ' Rounding to two places is the last step for each row, after every cell in it is
                ' filled.
                Roundof_info(RowCount, 2)
            Next
            ' Balances are worked out once, after all rows are loaded.
            Balanceinfo()
        Catch ex As Exception
        Finally
        End Try
    End Sub
End Class

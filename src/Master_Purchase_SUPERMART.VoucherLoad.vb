' Loads one saved voucher into the PGrid product grid for viewing. A single query returns every
' body line of the voucher, joined to its header, from tables whose names start with TableName.
' For each line the code adds a grid row, clears it with Grid_Row_Clear, and fills cells and Tags.
' The values come from that query plus many single-value lookups on product, batch, tax, unit and
' price-list tables. It recomputes totals through Summations and Accountinfor after each row and
' calls Balanceinfo once at the end, sharing the DT, Mode, AddingLastLoadedRow and ViewData fields
' with the rest of the form.
Partial Public Class Master_Purchase_SUPERMART
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TableName is a prefix: the query reads TableName_Header and TableName_Body. A non-empty
    ''' OrderNo only switches on the receipt filter below, and its value is never read.
    ''' </summary>
    Public Sub VIEWRowAdd(ByVal TableName As String, ByVal VNo As String, Optional ByVal OrderNo As String = "")
        ' Any exception ends the load with no message, and rows already added stay in the grid.
        Try
            ' Rows(Line) below reaches the row just added only because the grid starts empty here;
            ' on an empty result the grid is left cleared.
            PGrid.Rows.Clear()
            Dim WhereStr As String = ""
            ' Keeps only body lines whose matching Sales_OrderReceipt quantity is not zero. A line
            ' with no receipt row gets NULL from the subquery, and NULL<>0 is not true, so that
            ' line is dropped as well.
            If OrderNo <> "" Then WhereStr = " And (Select Quantity From Sales_OrderReceipt Where VNo=SB.VNo And Product=SB.Product And BatchNo=SB.BatchNo)<>0"
            ' Order by sb.ID keeps the saved line order; each grid row Line is filled from DT
            ' row Line, so the two must stay in step.
            DT = General_Class.Get_Datatable("Select IsNull(SB.Remarks2,'') as SPLInclrate,IsNull(SB.Remarks3,'') as Remarks3,Message,(Select BWeight From Master_BatchList  Where SB.BatchNo =ID) as BWeight,IsNull(deductionrate1,0) as deductionrate1,IsNull(deductionamount1,0) as deductionamount1,IsNull(SB.Othercostrate1,0) as Othercostrate1,IsNull(SB.Othercostrate2,0) as Othercostrate2,IsNull(Othercostamount1,0) as Othercostamount1,IsNull(Othercostamount2,0) as Othercostamount2, SB.Product ,ISNull(ESTIMATEVALUE,0) as ESTIMATEVALUE,(Select Min(Comment1) From Master_BatchList  Where SB.BatchNo =ID) as Comment1,(Select Min(Comment3) From Master_BatchList  Where SB.BatchNo =ID) as Comment3,sb.inclrate,Sb.Weightscale,sb.weight,SH.TowardsVNo,SH.Pricelist,SB.Pricelist as BPriceList,IsNull(SB.Gross,0) As Gross,SB.Package,SB.BatchNo as BatchID,(Select BatchNo From Master_BatchList Where ID=SB.BatchNo) as BatchNo,IsNull(SB.DiscountRate,0) As DiscountRate,IsNull(SB.DiscountAmount,0)  As DiscountAmount,IsNull(SB.PurchaseRate,0)  As PurchaseRate,IsNull(SB.MRPRate,0)  As  MRPRate,IsNull(SB.SalesRate,0)  As SalesRate,IsNull(SB.Quantity,0)  As Quantity,SB.Unit,IsNull(SB.UnitQty,0)  As  UnitQty,(Select BarCode From Master_Product Where ID=SB.Product) As BarCode,(Select Name From Master_Product Where ID=SB.FreeProduct) As FreeProductName,SB.FreeProduct,IsNull(SB.FreeProductQty,0)  As FreeProductQty ,IsNull((Select Name From Master_Size Where ID=(Select Min(Size) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BSize,IsNull((Select Name From Master_Style Where ID=(Select Min(Style) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BStyle,IsNull((Select Name From Master_Color Where ID=(Select Min(Color) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BColor,IsNull((Select Name From Master_Pattern Where ID=(Select Min(Pattern) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BPattern,SB.TAX,IsNull(SB.TAXAmount,0)  As TAXAmount,IsNull(SB.NetAmount,0) As NetAmount,SH.Account,SH.Salesman,SH.Doctor,SH.Patient ,SH.Date,IsNull(SH.RefVNo,'') as RefVNo,IsNull(SH.RefDate,'') as RefDate,IsNull(SH.Remarks5,'') as CommodityCode From " & TableName & "_Header SH Right Join " & TableName & "_Body SB On SH.VNo =SB.VNo Where SH.VNo='" & VNo.Replace("'", "''") & "' " & WhereStr & " Order by sb.ID")
            If DT.Rows.Count = 0 Then
                MsgBox("NO DATA!")
                ViewData = True
                Exit Sub
            End If
            For Line As Integer = 0 To DT.Rows.Count - 1
                ' Mode is set before each Add, so it already reads "VIEW" while the row is added
                ' and filled.
                Mode = "VIEW"
                ' AddingLastLoadedRow is True only while the last row is being added, and is reset straight
                ' after the Add.
                If DT.Rows.Count - 1 = Line Then AddingLastLoadedRow = True
                PGrid.Rows.Add()
                AddingLastLoadedRow = False
                ' Runs on the freshly added row before any of its cells are filled.
                Grid_Row_Clear(Line)
                ' Header values are read from the first line only, because the join repeats the
                ' same header columns on every line.
                If Line = 0 Then
                    ' If either assignment fails, the rest of this block is skipped, so the delete
                    ' and reprint buttons can show while RefVNO stays unset.
                    Try
                        BTNDELETE.Visible = True
                        BTNReprint.Visible = True
                        EstNetamountLBL.Text = Val(DT.Rows(Line).Item("ESTIMATEVALUE"))
                        RefVNO.Text = DT.Rows(Line).Item("RefVNo")
                    Catch ex As Exception

                    End Try
                    DateValue = DT.Rows(Line).Item("Date")
                    TDate.Text = Format(DateValue, "dddd,  dd , MMMM,  yyyy")
                    DateValue = DT.Rows(Line).Item("Date")
                    TAccount.Tag = DT.Rows(Line).Item("Account")
                    ' This query uses the form's TABLE and the current TInvoice text, not
                    ' TableName and VNo, so it reads whatever invoice number the box holds at this
                    ' moment.
                    NetchargeLBL.Text = General_Class.SingleDouble("Select IsNull(Netcharges,0) From  " & TABLE & "_Header Where VNO='" & TInvoice.Text.Replace("'", "''") & "'")
                    TAccount.Text = General_Class.SingleString("Select Name From Master_Account Where ID='" & DT.Rows(Line).Item("Account") & "'")
                    TMessage.Text = DT.Rows(Line).Item("Message")
                End If
                ' The row Tag holds the product's Batch value. When it is 0, the batch cell shows
                ' "BASE" and the barcode comes from the product; otherwise the barcode cell shows
                ' the batch number, and the balance comes from the batch list.
                PGrid.Rows(Line).Tag = General_Class.SingleInteger("Select Batch From Master_Product Where ID='" & DT.Rows(Line).Item("Product") & "'", False)
                PGrid.Rows(Line).Cells("Weightscale").Tag = General_Class.SingleInteger("Select Weightscale From Master_Product Where ID='" & DT.Rows(Line).Item("Product") & "'", False)
                ' When the UNSET_INCLRATE_PURCHASEFORM option is 1, the inclrate Tag is forced to
                ' 0 instead of the product's own value.
                If Val(MAINFORM.GENERAL_OPTIONS_1.Item("UNSET_INCLRATE_PURCHASEFORM")) = 1 Then
                    PGrid.Rows(Line).Cells("inclrate").Tag = 0
                Else
                    PGrid.Rows(Line).Cells("inclrate").Tag = General_Class.SingleInteger("Select inclrate From Master_Product Where ID='" & DT.Rows(Line).Item("Product") & "'", False)
                End If
                PGrid.Rows(Line).Cells("BatchNO").Value = DT.Rows(Line).Item("BatchNO")
                PGrid.Rows(Line).Cells("inclrate").Value = DT.Rows(Line).Item("inclrate")
                ' The BatchNO cell shows the batch number text, while its Tag keeps the batch ID
                ' stored in the body; the order-receipt lookup below reads this Tag.
                PGrid.Rows(Line).Cells("BatchNO").Tag = DT.Rows(Line).Item("BatchID")
                If PGrid.Rows(Line).Tag = 0 Then
                    PGrid.Rows(Line).Cells("BatchNO").Value = "BASE"
                    PGrid.Rows(Line).Cells(Barcode.Name).Value = DT.Rows(Line).Item("BarCode")
                End If
                Try
                    PGrid.Rows(Line).Cells(WeightPlusQty.Name).Value = DT.Rows(Line).Item("Remarks3")
                Catch ex As Exception
                End Try
                Try
                    If Val(DT.Rows(Line).Item("Comment1")) <> 0 Then
                        ' The tiny multiplier lifts exact halves above the midpoint before
                        ' rounding to even. For example, 12.345 becomes about 12.345000012, so it
                        ' rounds to 12.35 rather than 12.34.
                        Dim BatchMrp As Decimal = (Val(DT.Rows(Line).Item("Comment1")) * (1 + (0.000000001)))
                        PGrid.Rows(Line).Cells("Remarks1").Value = Decimal.Round(BatchMrp, 2)
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' The expiry date, description and Comment2 are each looked up by product and
                    ' batch number text, and each failure only leaves its own cell empty.
                    PGrid.Rows(Line).Cells("BExpiryDate").Value = General_Class.SingleString("Select IsNull(CONVERT(Nvarchar(20),Expirydate,103),'') as BExpirydate  From Master_BatchList Where Product='" & DT.Rows(Line).Item("Product") & "' And BatchNo='" & DT.Rows(Line).Item("BatchNO").ToString().Replace("'", "''") & "'")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(Line).Cells("BDescription").Value = General_Class.SingleString("Select IsNull(BDescription,'')  From Master_BatchList Where Product='" & DT.Rows(Line).Item("Product") & "' And BatchNo='" & DT.Rows(Line).Item("BatchNO").ToString().Replace("'", "''") & "'")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(Line).Cells("BMFRDate").Value = General_Class.SingleString("Select IsNull(Comment2,'')  From Master_BatchList Where Product='" & DT.Rows(Line).Item("Product") & "' And BatchNo='" & DT.Rows(Line).Item("BatchNO").ToString().Replace("'", "''") & "'")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(Line).Cells("BWeight").Value = DT.Rows(Line).Item("BWeight")
                Catch ex As Exception
                End Try
                PGrid.Rows(Line).Cells("Product").Tag = DT.Rows(Line).Item("PRODUCT")
                PGrid.Rows(Line).Cells("Company").Value = General_Class.SingleString("Select Parent From Master_Product Where ID='" & DT.Rows(Line).Item("Product") & "'")
                PGrid.Rows(Line).Cells("Benefit").Value = General_Class.SingleString("SELECT NAME FROM Master_Benefit WHERE ID IN ( SELECT BenefitName FROM Master_Product WHERE ID='" & DT.Rows(Line).Item("Product") & "')")
                PGrid.Rows(Line).Cells("Location").Value = General_Class.SingleString("SELECT NAME FROM Master_Location WHERE ID IN ( SELECT Location FROM Master_Product WHERE ID='" & DT.Rows(Line).Item("Product") & "')")
                PGrid.Rows(Line).Cells("Product").Value = General_Class.SingleString("Select Name From Master_Product  Where ID='" & DT.Rows(Line).Item("Product") & "'")
                If PGrid.Rows(Line).Tag = 0 Then
                    ' For products with Batch 0, the balance is the product's own quantity; for
                    ' batch products, it is the quantity of the matching batch row.
                    PGrid.Rows(Line).Cells("BalanceQty").Value = General_Class.SingleString("Select IsNull(Quantity,0)  From Master_Product Where ID='" & DT.Rows(Line).Item("Product") & "'")
                Else
                    PGrid.Rows(Line).Cells("BalanceQty").Value = General_Class.SingleString("Select Quantity  From Master_BatchList Where Product='" & DT.Rows(Line).Item("Product") & "' And BatchNo='" & DT.Rows(Line).Item("BatchNO").ToString().Replace("'", "''") & "'")
                    PGrid.Rows(Line).Cells("Barcode").Value = DT.Rows(Line).Item("BatchNO")
                End If
                PGrid.Rows(Line).Cells("Package").Value = DT.Rows(Line).Item("Package")
                PGrid.Rows(Line).Cells("DiscountRate").Value = DT.Rows(Line).Item("DiscountRate")
                PGrid.Rows(Line).Cells("DiscountAmount").Value = DT.Rows(Line).Item("DiscountAmount")
                PGrid.Rows(Line).Cells("PurchaseRate").Value = Val(DT.Rows(Line).Item("PurchaseRate"))
                Try
                    ' This uses the same rounding nudge with a larger factor; if it fails, the MRP
                    ' cell stays empty and loading goes on.
                    PGrid.Rows(Line).Cells("MRPRate").Value = Decimal.Round(CDec(Val(DT.Rows(Line).Item("MRPRate")) * (1 + (0.0000001))), 2)
                Catch ex As Exception

                End Try
                PGrid.Rows(Line).Cells("SalesRate").Value = Decimal.Round(DT.Rows(Line).Item("SalesRate"), 2)
                ' The Tax cell Tag keeps the tax account ID, and its Value shows that account's
                ' name.
                PGrid.Rows(Line).Cells("Tax").Tag = DT.Rows(Line).Item("Tax")
                PGrid.Rows(Line).Cells("inclrate").Value = DT.Rows(Line).Item("inclrate")
                PGrid.Rows(Line).Cells("inclrate").ToolTipText = DT.Rows(Line).Item("inclrate")
                PGrid.Rows(Line).Cells("Tax").Value = General_Class.SingleString("Select Name From Master_Account Where ID='" & DT.Rows(Line).Item("Tax") & "'")
                PGrid.Rows(Line).Cells("Gross").Value = DT.Rows(Line).Item("Gross")
                PGrid.Rows(Line).Cells("TaxAmount").Value = DT.Rows(Line).Item("TaxAmount")
                ' The Value holds the saved tax amount, while the Tag holds the tax account's
                ' current TaxRate.
                PGrid.Rows(Line).Cells("TAXAmount").Tag = General_Class.SingleDouble("Select TaxRate From Master_Account Where ID='" & DT.Rows(Line).Item("Tax") & "'")
                PGrid.Rows(Line).Cells("Quantity").Value = Decimal.Round(DT.Rows(Line).Item("Quantity"), 3)
                PGrid.Rows(Line).Cells("Pricelist").Value = DT.Rows(Line).Item("BPricelist")
                ' For sales orders and delivery notes, the quantity is replaced by the receipt
                ' quantity and the source VNo is recorded. TInvoice also gets a fresh invoice
                ' number, recomputed on every line, so the loaded lines are set up as a new
                ' voucher.
                If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then
                    ' This relies on the BatchNO Tag set above, so it must come after that
                    ' assignment.
                    Dim OrderQty As Decimal = General_Class.SingleInteger("Select Quantity From Sales_OrderReceipt Where VNo='" & VNo.Replace("'", "''") & "' And Product='" & DT.Rows(Line).Item("PRODUCT") & "' And BatchNo='" & PGrid.Rows(Line).Cells("BatchNO").Tag & "' ", False)
                    PGrid.Rows(Line).Cells("Quantity").Value = OrderQty
                    PGrid.Rows(Line).Cells("OrderDeliveryVNo").Value = VNo
                    TInvoice.Text = General_Class.InvoiceID(Salestype.Text, TABLE & "_Header", "", "", 0, "", TInvoice.Tag)
                End If

                Try
                    PGrid.Rows(Line).Cells("BSize").Value = DT.Rows(Line).Item("BSize")
                    PGrid.Rows(Line).Cells("BPattern").Value = DT.Rows(Line).Item("BPattern")
                    PGrid.Rows(Line).Cells("BStyle").Value = DT.Rows(Line).Item("BStyle")
                    PGrid.Rows(Line).Cells("BColor").Value = DT.Rows(Line).Item("BColor")
                Catch ex As Exception
                End Try

                PGrid.Rows(Line).Cells("UnitQty").Value = DT.Rows(Line).Item("UnitQty")
                ' The UnitQty Tag is the Qty of the line's price-list unit. With the MEDICAL or
                ' PACKQTY option, it is replaced by Package instead.
                PGrid.Rows(Line).Cells("UnitQty").Tag = General_Class.SingleDecimal("Select Qty From  Master_Pricelist Where ID='" & DT.Rows(Line).Item("Unit") & "'")
                If MAINFORM.GENERAL_OPTIONS_1.Item("MEDICAL") = 1 Or MAINFORM.GENERAL_OPTIONS_1.Item("PACKQTY") = 1 Then
                    ' A Package of 0 is written back into DT as 1, so the Tag becomes 1 and never
                    ' 0 under these options.
                    If Val(DT.Rows(Line).Item("Package")) = 0 Then DT.Rows(Line).Item("Package") = 1
                    PGrid.Rows(Line).Cells("UnitQty").Tag = Val(DT.Rows(Line).Item("Package"))
                End If
                ' The Unit Tag keeps the Master_Pricelist ID, and the shown name comes from the
                ' unit linked to that price-list row.
                PGrid.Rows(Line).Cells("Unit").Tag = DT.Rows(Line).Item("Unit")
                PGrid.Rows(Line).Cells("Unit").Value = General_Class.SingleString("Select (Select Name From Master_Unit Where ID=P.Unit) From  Master_Pricelist P Where ID='" & DT.Rows(Line).Item("Unit") & "'")

                PGrid.Rows(Line).Cells("FreeProduct").Value = DT.Rows(Line).Item("FreeProductName")
                PGrid.Rows(Line).Cells("FreeProduct").Tag = DT.Rows(Line).Item("FreeProduct")
                PGrid.Rows(Line).Cells("weightscale").Value = DT.Rows(Line).Item("weightscale")
                PGrid.Rows(Line).Cells("weight").Value = DT.Rows(Line).Item("weight")
                PGrid.Rows(Line).Cells("FreeProductQty").Value = Decimal.Round(DT.Rows(Line).Item("FreeProductQty"), 2)
                PGrid.Rows(Line).Cells("NetAmount").Value = Decimal.Round(DT.Rows(Line).Item("NetAmount"), 2)
                Try
                    PGrid.Rows(Line).Cells("BComment3").Value = DT.Rows(Line).Item("Comment3")
                Catch ex As Exception
                End Try
                Try
                    RefDate.Text = DT.Rows(Line).Item("RefDate")
                Catch ex As Exception
                End Try
                Try
                    CommodityCode.Text = DT.Rows(Line).Item("CommodityCode")
                Catch ex As Exception
                End Try
                ' Totals are recomputed after each line is filled, so they are only complete once
                ' the last line has run.
                Summations("View")
                Try
                    ' With the TEXTILES option, SalesRate and Remarks1 are rewritten with a
                    ' smaller nudge. Remarks1 is set to 0 here even when Comment1 is 0, which the
                    ' check above had skipped.
                    If MAINFORM.GENERAL_OPTIONS_1.Item("TEXTILES") = 1 Then
                        Dim SalesRateValue As Decimal = (Val(DT.Rows(Line).Item("SalesRate")) * (1 + (0.0000000001)))
                        Dim BatchMrp As Decimal = (Val(DT.Rows(Line).Item("Comment1")) * (1 + (0.0000000001)))
                        PGrid.Rows(Line).Cells("SalesRate").Value = Decimal.Round(SalesRateValue, 2)
                        PGrid.Rows(Line).Cells("Remarks1").Value = Decimal.Round(BatchMrp, 2)
                    End If
                Catch ex As Exception

                End Try
                Accountinfor()
                ' These cost and deduction cells are filled only after Summations and Accountinfor
                ' have already run for this line.
                Try
                    PGrid.Rows(Line).Cells("splinclrate").Value = DT.Rows(Line).Item("splinclrate")
                    PGrid.Rows(Line).Cells("othercostrate1").Value = DT.Rows(Line).Item("othercostrate1")
                    PGrid.Rows(Line).Cells("othercostrate2").Value = DT.Rows(Line).Item("othercostrate2")
                    PGrid.Rows(Line).Cells("othercostamount1").Value = DT.Rows(Line).Item("othercostamount1")
                    PGrid.Rows(Line).Cells("othercostamount2").Value = DT.Rows(Line).Item("othercostamount2")
                    PGrid.Rows(Line).Cells("deductionrate1").Value = DT.Rows(Line).Item("deductionrate1")
                    PGrid.Rows(Line).Cells("deductionamount1").Value = DT.Rows(Line).Item("deductionamount1")
                Catch ex As Exception
                End Try
                ' Runs last for each line, once all of its cells are set.
                Roundof_info(Line, 2)
            Next
            ' Runs once, after every line has been loaded.
            Balanceinfo()
        Catch ex As Exception
        Finally
        End Try
    End Sub
End Class

' Loads one saved voucher into the product grid for viewing. It reads the header and body rows
' together in one query, then fills one grid row per body line from the query columns and from
' per-row lookups in the product, batch, account, price-list and unit master tables. The form's
' running totals and account details are refreshed after each row, through Summations and
' Accountinfor. Most steps swallow their own exceptions, so a missing column or failed lookup
' leaves that cell as it was and loading carries on.
Imports System.Data.SqlClient
Partial Public Class Master_Physicalstock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TableName is a prefix: passing "Sales" reads Sales_Header and Sales_Body. The voucher number
    ''' is matched against the header's VNo.
    ''' </summary>
    Sub VIEWRowAdd(ByVal TableName As String, ByVal VNo As String, Optional ByVal OrderNo As String = "")
        Try
            Dim Condi As String
            ' The grid is cleared first so that grid row n lines up with query row n, which every
            ' later PGrid.Rows(n) access relies on.
            PGrid.Rows.Clear()
            Condi = ""
            ' Any non-empty OrderNo adds a filter that keeps only body lines whose
            ' Sales_OrderReceipt quantity, for the same VNo, Product and batch ID, is nonzero. A
            ' line with no receipt row compares NULL with 0, which is not true, so that line is
            ' dropped.
            If OrderNo <> "" Then Condi = " And (Select Quantity From Sales_OrderReceipt Where VNo=SB.VNo And Product=SB.Product And BatchNo=SB.BatchNo)<>0"
            ' Although this is a right join, the Where on SH.VNo excludes body rows without a
            ' header. The IsNull defaults give later CDec calls a number, and Min() keeps each
            ' batch subquery to one value. Rows come back in body ID order.
            DT = Get_Datatable("Select IsNull(SB.Remarks2,'') as SPLInclrate,Message,(Select BWeight From Master_BatchList  Where SB.BatchNo =ID) as BWeight,IsNull(deductionrate1,0) as deductionrate1,IsNull(deductionamount1,0) as deductionamount1,IsNull(SB.Othercostrate1,0) as Othercostrate1,IsNull(SB.Othercostrate2,0) as Othercostrate2,IsNull(Othercostamount1,0) as Othercostamount1,IsNull(Othercostamount2,0) as Othercostamount2, SB.Product,(Select Min(Comment1) From Master_BatchList  Where SB.BatchNo =ID) as Comment1,(Select Min(Comment3) From Master_BatchList  Where SB.BatchNo =ID) as Comment3,sb.inclrate,Sb.Weightscale,sb.weight,SH.TowardsVNo,SH.Pricelist,SB.Pricelist as BPriceList,IsNull(SB.Gross,0) As Gross,SB.Package,SB.BatchNo as BatchID,(Select BatchNo From Master_BatchList Where ID=SB.BatchNo) as BatchNo,IsNull(SB.DiscountRate,0) As DiscountRate,IsNull(SB.DiscountAmount,0)  As DiscountAmount,IsNull(SB.PurchaseRate,0)  As PurchaseRate,IsNull(SB.MRPRate,0)  As  MRPRate,IsNull(SB.SalesRate,0)  As SalesRate,IsNull(SB.Quantity,0)  As Quantity,SB.Unit,IsNull(SB.UnitQty,0)  As  UnitQty,(Select Name From Master_Product Where ID=SB.FreeProduct) As FreeProductName,SB.FreeProduct,IsNull(SB.FreeProductQty,0)  As FreeProductQty ,IsNull((Select Name From Master_Size Where ID=(Select Min(Size) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BSize,IsNull((Select Name From Master_Style Where ID=(Select Min(Style) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BStyle,IsNull((Select Name From Master_Color Where ID=(Select Min(Color) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BColor,IsNull((Select Name From Master_Pattern Where ID=(Select Min(Pattern) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BPattern,SB.TAX,IsNull(SB.TAXAmount,0)  As TAXAmount,IsNull(SB.NetAmount,0) As NetAmount,SH.Account,SH.Salesman,SH.Doctor,SH.Patient ,SH.Date,IsNull(SH.RefVNo,'') as RefVNo From " & TableName & "_Header SH Right Join " & TableName & "_Body SB On SH.VNo =SB.VNo Where SH.VNo='" & Replace(VNo, "'", "''") & "' " & Condi & " Order by sb.ID")
            ' With no matching rows the grid stays empty, ViewData is set and nothing else on the
            ' form changes.
            If DT.Rows.Count = 0 Then MsgBox("NO DATA!") : ViewData = True : Exit Sub
            For n As Integer = 0 To DT.Rows.Count - 1
                Mode = "VIEW"
                ' AddingLastLoadedRow is True only while the last row is being added. It is False
                ' for every other row and afterwards.
                If DT.Rows.Count - 1 = n Then AddingLastLoadedRow = True
                PGrid.Rows.Add()
                AddingLastLoadedRow = False
                ' Grid_Row_Clear runs on the new row before any of its cells are filled.
                Grid_Row_Clear(n)
                ' Every row carries the same header columns, because only one VNo is selected, so
                ' date and account are taken from the first row only.
                If n = 0 Then
                    Try
                        BTNDELETE.Visible = True
                        BTNReprint.Visible = True
                    Catch ex As Exception
                    End Try
                    ' The account ID goes into the Tag and its looked-up name into the Text. The
                    ' date is shown with full weekday and month names.
                    DateValue = DT.Rows(n).Item("Date") : TDate.Text = Format(DateValue, "dddd,  dd , MMMM,  yyyy") : DateValue = DT.Rows(n).Item("Date") : TAccount.Tag = DT.Rows(n).Item("Account") : TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & SqlLiteral(DT.Rows(n).Item("Account")) & "'")
                End If
                ' The row Tag holds the product's Batch setting and is tested below. The
                ' Weightscale and inclrate cells hold product-level settings in their Tags.
                PGrid.Rows(n).Tag = SingleInteger("Select Batch From Master_Product Where ID='" & SqlLiteral(DT.Rows(n).Item("Product")) & "'", False) : PGrid.Rows(n).Cells("Weightscale").Tag = SingleInteger("Select Weightscale From Master_Product Where ID='" & SqlLiteral(DT.Rows(n).Item("Product")) & "'", False) : PGrid.Rows(n).Cells("inclrate").Tag = SingleInteger("Select inclrate From Master_Product Where ID='" & SqlLiteral(DT.Rows(n).Item("Product")) & "'", False)
                PGrid.Rows(n).Cells("BatchNO").Value = DT.Rows(n).Item("BatchNO") : PGrid.Rows(n).Cells("inclrate").Value = DT.Rows(n).Item("inclrate") : PGrid.Rows(n).Cells("BatchNO").Tag = DT.Rows(n).Item("BatchID")
                ' For a product whose Batch setting is 0 the cell shows "BASE", while the Tag
                ' still holds the stored batch ID.
                If PGrid.Rows(n).Tag = 0 Then PGrid.Rows(n).Cells("BatchNO").Value = "BASE"
                Try
                    ' The small factor pushes exact halves upward before Math.Round, which uses
                    ' round-half-to-even on Decimal. Comment1 of 2.345 becomes 2.35 rather than
                    ' 2.34. A zero value leaves Remarks1 untouched.
                    If Val(DT.Rows(n).Item("Comment1")) <> 0 Then PGrid.Rows(n).Cells("Remarks1").Value = Math.Round(CDec(Val(DT.Rows(n).Item("Comment1")) * 1.000000001), 2)
                Catch ex As Exception
                End Try
                ' These three batch lookups match on the batch number text from the query, not on
                ' the cell value, so "BASE" never reaches them. Style 103 formats the expiry date
                ' as dd/mm/yyyy.
                Try : PGrid.Rows(n).Cells("BExpiryDate").Value = SingleString("Select IsNull(CONVERT(Nvarchar(20),Expirydate,103),'') as BExpirydate  From Master_BatchList Where Product='" & SqlLiteral(DT.Rows(n).Item("Product")) & "' And BatchNo='" & SqlLiteral(DT.Rows(n).Item("BatchNO")) & "'") : Catch ex As Exception : End Try
                Try : PGrid.Rows(n).Cells("BDescription").Value = SingleString("Select IsNull(BDescription,'')  From Master_BatchList Where Product='" & SqlLiteral(DT.Rows(n).Item("Product")) & "' And BatchNo='" & SqlLiteral(DT.Rows(n).Item("BatchNO")) & "'") : Catch ex As Exception : End Try
                Try : PGrid.Rows(n).Cells("BMFRDate").Value = SingleString("Select IsNull(Comment2,'')  From Master_BatchList Where Product='" & SqlLiteral(DT.Rows(n).Item("Product")) & "' And BatchNo='" & SqlLiteral(DT.Rows(n).Item("BatchNO")) & "'") : Catch ex As Exception : End Try
                Try : PGrid.Rows(n).Cells("BWeight").Value = DT.Rows(n).Item("BWeight") : Catch ex As Exception : End Try
                ' The Product cell keeps the product ID in its Tag and shows the name. Company
                ' shows the product's Parent.
                PGrid.Rows(n).Cells("Product").Tag = DT.Rows(n).Item("PRODUCT") : PGrid.Rows(n).Cells("Company").Value = SingleString("Select Parent From Master_Product Where ID='" & SqlLiteral(DT.Rows(n).Item("Product")) & "'") : PGrid.Rows(n).Cells("Benefit").Value = SingleString("SELECT NAME FROM Master_Benefit WHERE ID IN ( SELECT BenefitName FROM Master_Product WHERE ID='" & SqlLiteral(DT.Rows(n).Item("Product")) & "')") : PGrid.Rows(n).Cells("Location").Value = SingleString("SELECT NAME FROM Master_Location WHERE ID IN ( SELECT Location FROM Master_Product WHERE ID='" & SqlLiteral(DT.Rows(n).Item("Product")) & "')") : PGrid.Rows(n).Cells("Product").Value = SingleString("Select Name From Master_Product  Where ID='" & SqlLiteral(DT.Rows(n).Item("Product")) & "'")
                ' In this single-line If, both statements before Else run for non-batch products,
                ' and both after it run otherwise. Batch rows take their balance from the batch
                ' list and show the batch number as the barcode.
                If PGrid.Rows(n).Tag = 0 Then PGrid.Rows(n).Cells("BalanceQty").Value = SingleString("Select IsNull(Quantity,0)  From Master_Product Where ID='" & SqlLiteral(DT.Rows(n).Item("Product")) & "'") : PGrid.Rows(n).Cells("Barcode").Value = SingleString("Select Barcode From Master_Product  Where ID='" & SqlLiteral(DT.Rows(n).Item("Product")) & "'") Else PGrid.Rows(n).Cells("BalanceQty").Value = SingleString("Select Quantity  From Master_BatchList Where Product='" & SqlLiteral(DT.Rows(n).Item("Product")) & "' And BatchNo='" & SqlLiteral(DT.Rows(n).Item("BatchNO")) & "'") : PGrid.Rows(n).Cells("Barcode").Value = DT.Rows(n).Item("BatchNO")
                ' MRPRate gets the same upward nudge before rounding to 2 places. Quantity is
                ' rounded to 3 places. The Tax cell keeps the tax account ID in its Tag and shows
                ' its name, while the TAXAmount Tag holds that account's TaxRate.
                PGrid.Rows(n).Cells("Package").Value = DT.Rows(n).Item("Package") : PGrid.Rows(n).Cells("DiscountRate").Value = DT.Rows(n).Item("DiscountRate") : PGrid.Rows(n).Cells("DiscountAmount").Value = DT.Rows(n).Item("DiscountAmount") : PGrid.Rows(n).Cells("PurchaseRate").Value = Val(DT.Rows(n).Item("PurchaseRate")) : Try : PGrid.Rows(n).Cells("MRPRate").Value = Math.Round(CDec(Val(DT.Rows(n).Item("MRPRate")) * 1.0000001), 2) : Catch ex As Exception : End Try : PGrid.Rows(n).Cells("SalesRate").Value = Math.Round(CDec(DT.Rows(n).Item("SalesRate")), 2) : PGrid.Rows(n).Cells("Tax").Tag = DT.Rows(n).Item("Tax") : PGrid.Rows(n).Cells("inclrate").Value = DT.Rows(n).Item("inclrate") : PGrid.Rows(n).Cells("inclrate").ToolTipText = DT.Rows(n).Item("inclrate") : PGrid.Rows(n).Cells("Tax").Value = SingleString("Select Name From Master_Account Where ID='" & SqlLiteral(DT.Rows(n).Item("Tax")) & "'") : PGrid.Rows(n).Cells("Gross").Value = DT.Rows(n).Item("Gross") : PGrid.Rows(n).Cells("TaxAmount").Value = DT.Rows(n).Item("TaxAmount") : PGrid.Rows(n).Cells("TAXAmount").Tag = SingleDouble("Select TaxRate From Master_Account Where ID='" & SqlLiteral(DT.Rows(n).Item("Tax")) & "'") : PGrid.Rows(n).Cells("Quantity").Value = Math.Round(CDec(DT.Rows(n).Item("Quantity")), 3) : PGrid.Rows(n).Cells("Pricelist").Value = DT.Rows(n).Item("BPricelist")
                ' For sales-order or delivery-note tables, matched case-insensitively, the saved
                ' quantity is replaced by the open quantity in Sales_OrderReceipt, keyed by the
                ' batch ID. The source voucher is recorded, and TInvoice is renumbered from TABLE,
                ' not TableName, once per row.
                If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then Dim OpenQuantity As Decimal : OpenQuantity = SingleDecimal("Select Quantity From Sales_OrderReceipt Where VNo='" & Replace(VNo, "'", "''") & "' And Product='" & SqlLiteral(DT.Rows(n).Item("PRODUCT")) & "' And BatchNo='" & SqlLiteral(PGrid.Rows(n).Cells("BatchNO").Tag) & "' ") : PGrid.Rows(n).Cells("Quantity").Value = OpenQuantity : PGrid.Rows(n).Cells("OrderDeliveryVNo").Value = VNo : TInvoice.Text = InvoiceID(Salestype.Text, TABLE & "_Header", "", "", 0, "", "")
                ' One failure here skips the remaining variant columns of this row.
                Try
                    PGrid.Rows(n).Cells("BSize").Value = DT.Rows(n).Item("BSize")
                    PGrid.Rows(n).Cells("BPattern").Value = DT.Rows(n).Item("BPattern")
                    PGrid.Rows(n).Cells("BStyle").Value = DT.Rows(n).Item("BStyle")
                    PGrid.Rows(n).Cells("BColor").Value = DT.Rows(n).Item("BColor")
                Catch ex As Exception
                End Try
                ' By default the UnitQty Tag is the Qty of the price-list entry the line's Unit
                ' points to.
                PGrid.Rows(n).Cells("UnitQty").Value = DT.Rows(n).Item("UnitQty") : PGrid.Rows(n).Cells("UnitQty").Tag = SingleInteger("Select Qty From  Master_Pricelist Where ID='" & SqlLiteral(DT.Rows(n).Item("Unit")) & "'", False)
                ' When either option is on, the Tag becomes the package size instead. A package of
                ' 0 is written back as 1, so the Tag is 1; a package of 10 gives 10.
                If MAINFORM.GENERAL_OPTIONS_1("MEDICAL") = 1 Or MAINFORM.GENERAL_OPTIONS_1("PACKQTY") = 1 Then
                    If Val(DT.Rows(n).Item("Package")) = 0 Then DT.Rows(n).Item("Package") = 1
                    PGrid.Rows(n).Cells("UnitQty").Tag = Val(DT.Rows(n).Item("Package"))
                End If
                ' Unit stores a price-list ID. The displayed name is resolved through that entry's
                ' Unit column in Master_Unit.
                PGrid.Rows(n).Cells("Unit").Tag = DT.Rows(n).Item("Unit") : PGrid.Rows(n).Cells("Unit").Value = SingleString("Select (Select Name From Master_Unit Where ID=P.Unit) From  Master_Pricelist P Where ID='" & SqlLiteral(DT.Rows(n).Item("Unit")) & "'") : PGrid.Rows(n).Cells("FreeProduct").Value = DT.Rows(n).Item("FreeProductName") : PGrid.Rows(n).Cells("FreeProduct").Tag = DT.Rows(n).Item("FreeProduct")
                PGrid.Rows(n).Cells("weightscale").Value = DT.Rows(n).Item("weightscale")
                PGrid.Rows(n).Cells("weight").Value = DT.Rows(n).Item("weight")
                PGrid.Rows(n).Cells("FreeProductQty").Value = Math.Round(CDec(DT.Rows(n).Item("FreeProductQty")), 2) : PGrid.Rows(n).Cells("NetAmount").Value = Math.Round(CDec(DT.Rows(n).Item("NetAmount")), 2)
                Try : PGrid.Rows(n).Cells("BComment3").Value = DT.Rows(n).Item("Comment3") : Catch ex As Exception : End Try
                ' Totals are recomputed after every row, so only the call after the last row sees
                ' the whole voucher.
                Summations("View")
                Try
                    ' With TEXTILES on, SalesRate and Remarks1 are rounded again after a tiny
                    ' upward nudge. Here a zero Comment1 does set Remarks1 to 0.
                    If MAINFORM.GENERAL_OPTIONS_1("TEXTILES") = 1 Then Dim salesrate, BRATE As Decimal : salesrate = Val(DT.Rows(n).Item("SalesRate")) * 1.0000000001 : BRATE = Val(DT.Rows(n).Item("Comment1")) * 1.0000000001 : PGrid.Rows(n).Cells("SalesRate").Value = Math.Round(salesrate, 2) : PGrid.Rows(n).Cells("Remarks1").Value = Math.Round(BRATE, 2)
                Catch ex As Exception
                End Try
                Accountinfor()
                ' If any of these columns is missing, the rest of this group is skipped silently.
                Try : PGrid.Rows(n).Cells("splinclrate").Value = DT.Rows(n).Item("splinclrate") : PGrid.Rows(n).Cells("othercostrate1").Value = DT.Rows(n).Item("othercostrate1") : PGrid.Rows(n).Cells("othercostrate2").Value = DT.Rows(n).Item("othercostrate2") : PGrid.Rows(n).Cells("othercostamount1").Value = DT.Rows(n).Item("othercostamount1") : PGrid.Rows(n).Cells("othercostamount2").Value = DT.Rows(n).Item("othercostamount2") : PGrid.Rows(n).Cells("deductionrate1").Value = DT.Rows(n).Item("deductionrate1") : PGrid.Rows(n).Cells("deductionamount1").Value = DT.Rows(n).Item("deductionamount1") : Catch ex As Exception : End Try
                ' Roundof_info is the last step for each row and gets that row's index.
                Roundof_info(n, 2)
            Next
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Convert.ToString turns Nothing and DBNull into an empty string. Each quote is doubled so the
    ''' text can sit inside a quoted SQL literal: a'b becomes a''b.
    ''' </summary>
    Private Function SqlLiteral(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

End Class

Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.office.Interop.Excel
Imports System.Math
Partial Public Class Master_Purchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills PGrid and the header controls from voucher VNo, read from the TableName_Header and
    ''' TableName_Body tables. It makes one grid row per body row, in body ID order. When OrderNo is
    ''' non-empty, a row is loaded only if its Sales_OrderReceipt quantity is non-zero. A row with
    ''' no receipt gives NULL, which fails the &lt;&gt;0 test, so it is dropped as well. Any
    ''' exception ends the load without a message and keeps the rows filled so far.
    ''' </summary>
    Sub VIEWRowAdd(ByVal TableName As String, ByVal VNo As String, Optional ByVal OrderNo As String = "")
        Try
            PGrid.Rows.Clear()
            Dim OrderQuery As String = ""
            If OrderNo <> "" Then
                OrderQuery = " And (Select Quantity From Sales_OrderReceipt Where VNo=SB.VNo And Product=SB.Product And BatchNo=SB.BatchNo)<>0"
            End If
            ' Single quotes are doubled so that a number such as A'1 becomes A''1 inside the SQL
            ' literal.
            Dim VNoText As String = Replace(VNo & "", "'", "''")
            ' The Where on SH.VNo keeps only body rows that have a matching header. Batch
            ' attributes come through Min() subqueries, so each yields a single value. Columns
            ' wrapped in IsNull come back as 0 or '' rather than DBNull, which lets the CDec calls
            ' below succeed. Package, Unit and Comment1 are not wrapped.
            DT = Get_Datatable("Select  SB.Product ,ISNull(ESTIMATEVALUE,0) as ESTIMATEVALUE,(Select Min(Comment1) From Master_BatchList  Where SB.BatchNo =ID) as Comment1,(Select Min(Comment3) From Master_BatchList  Where SB.BatchNo =ID) as Comment3,sb.inclrate,Sb.Weightscale,sb.weight,SH.TowardsVNo,SH.Pricelist,SB.Pricelist as BPriceList,IsNull(SB.Gross,0) As Gross,SB.Package,SB.BatchNo as BatchID,(Select BatchNo From Master_BatchList Where ID=SB.BatchNo) as BatchNo,IsNull(SB.DiscountRate,0) As DiscountRate,IsNull(SB.DiscountAmount,0)  As DiscountAmount,IsNull(SB.PurchaseRate,0)  As PurchaseRate,IsNull(SB.MRPRate,0)  As  MRPRate,IsNull(SB.SalesRate,0)  As SalesRate,IsNull(SB.Quantity,0)  As Quantity,SB.Unit,IsNull(SB.UnitQty,0)  As  UnitQty,(Select Name From Master_Product Where ID=SB.FreeProduct) As FreeProductName,SB.FreeProduct,IsNull(SB.FreeProductQty,0)  As FreeProductQty ,IsNull((Select Name From Master_Size Where ID=(Select Min(Size) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BSize,IsNull((Select Name From Master_Style Where ID=(Select Min(Style) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BStyle,IsNull((Select Name From Master_Color Where ID=(Select Min(Color) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BColor,IsNull((Select Name From Master_Pattern Where ID=(Select Min(Pattern) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BPattern,SB.TAX,IsNull(SB.TAXAmount,0)  As TAXAmount,IsNull(SB.NetAmount,0) As NetAmount,SH.Account,SH.Salesman,SH.Doctor,SH.Patient ,SH.Date,IsNull(SH.RefVNo,'') as RefVNo From " & TableName & "_Header SH Right Join " & TableName & "_Body SB On SH.VNo =SB.VNo Where SH.VNo='" & VNoText & "' " & OrderQuery & " Order by sb.ID")
            ' Nothing matched, so ViewData is set and the method leaves before the entry textboxes
            ' at the end are cleared.
            If DT.Rows.Count = 0 Then
                MsgBox("NO DATA!") : ViewData = True
                Exit Sub
            End If

            For I As Integer = 0 To DT.Rows.Count - 1
                Mode = "VIEW"
                ' AddingLastLoadedRow is True only during the Rows.Add for the final DT row. It is
                ' reset straight afterwards.
                If DT.Rows.Count - 1 = I Then AddingLastLoadedRow = True
                PGrid.Rows.Add() : AddingLastLoadedRow = False
                Grid_Row_Clear(I)
                ' Every joined row carries the same header columns, so header controls are filled
                ' from the first row only.
                If I = 0 Then
                    ' The estimate and reference number sit in their own Try. A failed conversion
                    ' here skips only these two labels.
                    Try
                        EstNetamountLBL.Text = Val(DT.Rows(I)("ESTIMATEVALUE"))
                        BTNGrnvoucher.Text = DT.Rows(I)("RefVNo")
                    Catch ex As Exception
                    End Try
                    ' The net-charge total is read from TABLE's header for the number currently in
                    ' TInvoice, not for TableName and VNo.
                    TDate.Value = DT.Rows(I)("Date") : TAccount.Tag = DT.Rows(I)("Account") : TSalesman.Tag = DT.Rows(I)("Salesman") : TPatient.Tag = DT.Rows(I)("Patient") : TDoctor.Tag = DT.Rows(I)("Doctor") : TPricelist.Text = DT.Rows(I)("Pricelist").ToString : TTowardsvno.Text = DT.Rows(I)("Towardsvno").ToString : NetchargeLBL.Text = SingleDouble("Select IsNull(Netcharges,0) From  " & TABLE & "_Header Where VNO='" & Replace(TInvoice.Text & "", "'", "''") & "'")
                    TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I)("Account") & "'")
                    TSalesman.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I)("Salesman") & "'")
                    TDoctor.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I)("Doctor") & "'")
                    TPatient.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I)("Patient") & "'")
                End If

                ' The row Tag takes the product's Batch flag. A value of 0 makes the code below
                ' show "BASE" and take stock and barcode from Master_Product instead of
                ' Master_BatchList.
                PGrid.Rows(I).Tag = SingleInteger("Select Batch From Master_Product Where ID='" & DT.Rows(I)("Product") & "'", False)

                ' These Tags hold the product master's settings. The cell values set later hold
                ' what was stored on the voucher.
                PGrid.Rows(I).Cells("Weightscale").Tag = SingleInteger("Select Weightscale From Master_Product Where ID='" & DT.Rows(I)("Product") & "'", False)
                PGrid.Rows(I).Cells("inclrate").Tag = SingleInteger("Select inclrate From Master_Product Where ID='" & DT.Rows(I)("Product") & "'", False)

                PGrid.Rows(I).Cells("BatchNO").Value = DT.Rows(I)("BatchNO") : PGrid.Rows(I).Cells("inclrate").Value = DT.Rows(I)("inclrate") : PGrid.Rows(I).Cells("BatchNO").Tag = DT.Rows(I)("BatchID")
                If PGrid.Rows(I).Tag = 0 Then PGrid.Rows(I).Cells("BatchNO").Value = "BASE"

                Try
                    ' Val of non-numeric text is 0, so only a numeric, non-zero Comment1 reaches
                    ' Remarks1. The Decimal is rounded to two places with banker's rounding.
                    If Not Val(DT.Rows(I)("Comment1")) = 0 Then
                        Dim sMRP As Decimal = Val(DT.Rows(I)("Comment1")) * (1.000000001)
                        PGrid.Rows(I).Cells("Remarks1").Value = Math.Round(sMRP, 2)
                    End If

                Catch ex As Exception

                End Try

                ' The escaped batch number is shared by the three batch lookups below and by the
                ' batch stock query.
                Dim BatchNoText As String = Replace(DT.Rows(I)("BatchNO") & "", "'", "''")
                Try
                    ' CONVERT style 103 formats the expiry date as dd/mm/yyyy text.
                    PGrid.Rows(I).Cells("BExpiryDate").Value = SingleString("Select IsNull(CONVERT(Nvarchar(20),Expirydate,103),'') as BExpirydate  From Master_BatchList Where Product='" & DT.Rows(I)("Product") & "' And BatchNo='" & BatchNoText & "'")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(I).Cells("BDescription").Value = SingleString("Select IsNull(BDescription,'')  From Master_BatchList Where Product='" & DT.Rows(I)("Product") & "' And BatchNo='" & BatchNoText & "'")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(I).Cells("BMFRDate").Value = SingleString("Select IsNull(Comment2,'')  From Master_BatchList Where Product='" & DT.Rows(I)("Product") & "' And BatchNo='" & BatchNoText & "'")
                Catch ex As Exception
                End Try

                'for generating another invoice,local purchase from rawmaterial purchase
                PGrid.Rows(I).Cells("Product").Tag = DT.Rows(I)("PRODUCT")
                PGrid.Rows(I).Cells("Company").Value = SingleString("Select Parent From Master_Product Where ID='" & DT.Rows(I)("Product") & "'")
                PGrid.Rows(I).Cells("Benefit").Value = SingleString("SELECT NAME FROM Master_Benefit WHERE ID IN ( SELECT BenefitName FROM Master_Product WHERE ID='" & DT.Rows(I)("Product") & "')")
                PGrid.Rows(I).Cells("Location").Value = SingleString("SELECT NAME FROM Master_Location WHERE ID IN ( SELECT Location FROM Master_Product WHERE ID='" & DT.Rows(I)("Product") & "')")
                PGrid.Rows(I).Cells("Product").Value = SingleString("Select Name From Master_Product  Where ID='" & DT.Rows(I)("Product") & "'")

                ' A non-batch product shows product-level stock and barcode. A batch product shows
                ' batch stock and uses the batch number as its barcode.
                If PGrid.Rows(I).Tag = 0 Then
                    PGrid.Rows(I).Cells("BalanceQty").Value = SingleString("Select IsNull(Quantity,0)  From Master_Product Where ID='" & DT.Rows(I)("Product") & "'")
                    PGrid.Rows(I).Cells("Barcode").Value = SingleString("Select Barcode From Master_Product  Where ID='" & DT.Rows(I)("Product") & "'")
                Else
                    PGrid.Rows(I).Cells("BalanceQty").Value = SingleString("Select Quantity  From Master_BatchList Where Product='" & DT.Rows(I)("Product") & "' And BatchNo='" & BatchNoText & "'")
                    PGrid.Rows(I).Cells("Barcode").Value = DT.Rows(I)("BatchNO")
                End If
                PGrid.Rows(I).Cells("Package").Value = DT.Rows(I)("Package") : PGrid.Rows(I).Cells("DiscountRate").Value = DT.Rows(I)("DiscountRate") : PGrid.Rows(I).Cells("DiscountAmount").Value = DT.Rows(I)("DiscountAmount") : PGrid.Rows(I).Cells("PurchaseRate").Value = Val(DT.Rows(I)("PurchaseRate"))
                Try
                    ' Val returns a Double, so this rounds as a Double to two places.
                    PGrid.Rows(I).Cells("MRPRate").Value = Math.Round(Val(DT.Rows(I)("MRPRate")) * (1.0000001), 2)
                Catch ex As Exception

                End Try

                ' CDec cannot meet DBNull here because the query wraps SalesRate in IsNull.
                PGrid.Rows(I).Cells("SalesRate").Value = Math.Round(CDec(DT.Rows(I)("SalesRate")), 2)
                PGrid.Rows(I).Cells("Tax").Tag = DT.Rows(I)("Tax")
                PGrid.Rows(I).Cells("inclrate").Value = DT.Rows(I)("inclrate")
                PGrid.Rows(I).Cells("inclrate").ToolTipText = DT.Rows(I)("inclrate")
                ' The Tax cell shows the tax account's name. Its Tag keeps the ID, and the
                ' TaxAmount Tag keeps that account's TaxRate.
                PGrid.Rows(I).Cells("Tax").Value = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I)("Tax") & "'")
                PGrid.Rows(I).Cells("Gross").Value = DT.Rows(I)("Gross") : PGrid.Rows(I).Cells("TaxAmount").Value = DT.Rows(I)("TaxAmount") : PGrid.Rows(I).Cells("TAXAmount").Tag = SingleDouble("Select TaxRate From Master_Account Where ID='" & DT.Rows(I)("Tax") & "'")
                PGrid.Rows(I).Cells("Quantity").Value = Math.Round(CDec(DT.Rows(I)("Quantity")), 3)
                PGrid.Rows(I).Cells("Pricelist").Value = DT.Rows(I)("BPricelist")
                ' A sales order or delivery note source becomes a new voucher. Quantity is
                ' replaced by the receipt quantity for the same voucher, product and batch ID, and
                ' the source number is kept in OrderDeliveryVNo. A fresh invoice number is drawn
                ' for each row, and the last one drawn stays. Mode is reset to "VIEW" at the top
                ' of each pass, so it ends as "NEW" only because the last row also passes here.
                If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then
                    Dim TQty As Decimal = SingleDecimal("Select Quantity From Sales_OrderReceipt Where VNo='" & VNoText & "' And Product='" & DT.Rows(I)("PRODUCT") & "' And BatchNo='" & PGrid.Rows(I).Cells("BatchNO").Tag & "' ")
                    PGrid.Rows(I).Cells("Quantity").Value = TQty
                    PGrid.Rows(I).Cells("OrderDeliveryVNo").Value = VNo
                    TInvoice.Text = InvoiceID(SalesType.Text, TABLE & "_Header", "", "", 0, "", "")
                    Mode = "NEW"
                End If
                Try

                    PGrid.Rows(I).Cells("BSize").Value = DT.Rows(I)("BSize")
                    PGrid.Rows(I).Cells("BPattern").Value = DT.Rows(I)("BPattern")
                    PGrid.Rows(I).Cells("BStyle").Value = DT.Rows(I)("BStyle")
                    PGrid.Rows(I).Cells("BColor").Value = DT.Rows(I)("BColor")
                Catch ex As Exception
                End Try

                PGrid.Rows(I).Cells("UnitQty").Value = DT.Rows(I)("UnitQty")
                ' By default UnitQty's Tag is the pricelist row's Qty. The MEDICAL or PACKQTY
                ' option replaces it with the body's Package, with 0 turned into 1. For example,
                ' Package 0 gives a Tag of 1.
                PGrid.Rows(I).Cells("UnitQty").Tag = SingleInteger("Select Qty From  Master_Pricelist Where ID='" & DT.Rows(I)("Unit") & "'", False)
                If MAINFORM.GENERAL_OPTIONS_1("MEDICAL") = 1 Or MAINFORM.GENERAL_OPTIONS_1("PACKQTY") = 1 Then
                    ' This writes back into DT, not only into the grid.
                    If Val(DT.Rows(I)("Package")) = 0 Then DT.Rows(I)("Package") = 1
                    PGrid.Rows(I).Cells("UnitQty").Tag = Val(DT.Rows(I)("Package"))
                End If
                PGrid.Rows(I).Cells("Unit").Tag = DT.Rows(I)("Unit")
                PGrid.Rows(I).Cells("Unit").Value = SingleString("Select (Select Name From Master_Unit Where ID=P.Unit) From  Master_Pricelist P Where ID='" & DT.Rows(I)("Unit") & "'")
                PGrid.Rows(I).Cells("FreeProduct").Value = DT.Rows(I)("FreeProductName") : PGrid.Rows(I).Cells("FreeProduct").Tag = DT.Rows(I)("FreeProduct")
                PGrid.Rows(I).Cells("weightscale").Value = DT.Rows(I)("weightscale")
                PGrid.Rows(I).Cells("weight").Value = DT.Rows(I)("weight")
                PGrid.Rows(I).Cells("FreeProductQty").Value = Math.Round(CDec(DT.Rows(I)("FreeProductQty")), 2)
                PGrid.Rows(I).Cells("NetAmount").Value = Math.Round(CDec(DT.Rows(I)("NetAmount")), 2)
                Try
                    PGrid.Rows(I).Cells("BComment3").Value = DT.Rows(I)("Comment3")
                Catch ex As Exception

                End Try
                ' Totals are recomputed after each row is added, not once after the loop.
                Summations("View")
                Try
                    ' With the TEXTILES option, SalesRate and Remarks1 are reset from the raw DT
                    ' values, replacing what was set above. A Comment1 of 0 here writes 0 into
                    ' Remarks1, which the earlier check skipped.
                    If MAINFORM.GENERAL_OPTIONS_1("TEXTILES") = 1 Then
                        Dim SalesRateValue As New Decimal
                        Dim TMRPRate As New Decimal
                        SalesRateValue = Val(DT.Rows(I)("SalesRate")) * (1.0000000001)
                        TMRPRate = Val(DT.Rows(I)("Comment1")) * (1.0000000001)
                        PGrid.Rows(I).Cells("SalesRate").Value = Math.Round(SalesRateValue, 2)
                        PGrid.Rows(I).Cells("Remarks1").Value = Math.Round(TMRPRate, 2)
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' Under MEDICAL or PACKQTY the shown UnitQty includes free goods. For example,
                    ' UnitQty 10 and FreeProductQty 2 give 12.
                    If MAINFORM.GENERAL_OPTIONS_1("MEDICAL") = 1 Or MAINFORM.GENERAL_OPTIONS_1("PACKQTY") = 1 Then
                        PGrid.Rows(I).Cells("UnitQty").Value = Val(PGrid.Rows(I).Cells("UnitQty").Value) + Val(PGrid.Rows(I).Cells("FreeProductQty").Value)
                    End If
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception
        Finally
        End Try
        ' The entry fields are cleared after every load that found rows, even when the loop above
        ' was cut short by an error.
        TBatchNo.Text = "" : TQuantity.Text = "" : TMRP.Text = "" : TDiscount.Text = "" : TRate.Text = ""

    End Sub
End Class

' Loads a saved voucher back into the retail sales form for viewing or reuse. VIEWRowAdd reads
' header and body rows for one voucher number from a header/body table pair chosen by name, fills
' the form's header fields from the first row, then fills one PGrid row per body row, adding
' names, tax rates, stock balances and batch details through per-row scalar lookups. After the
' grid is filled it runs the "View" summation, rebuilds the account information panel and the
' balance, and reloads net charges. SqlText prepares every looked-up ID for embedding inside
' quoted SQL literals.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Drawing.Font
Imports VB = Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel
Imports CarlosAg.ExcelXmlWriter
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Partial Public Class MASTER_SALES_RETAIL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TableName is a table prefix: the query reads TableName &amp; "_Header" and TableName &amp;
    ''' "_Body". OrderNo is only tested for being non-empty. Its value is never used, and VNo is
    ''' what filters Orderreport.
    ''' </summary>
    Public Sub VIEWRowAdd(ByVal TableName As String, ByVal VNo As String, Optional ByVal OrderNo As String = "")
        Try
            ' The grid is cleared before the query runs. If no rows come back, the form is left
            ' with an empty grid.
            PGrid.Rows.Clear()
            Dim ExtraFilter As String = ""
            ' With an order number, only body lines whose ID also appears in Orderreport for this
            ' voucher are loaded.
            If OrderNo <> "" Then ExtraFilter = " And SB.ID In (Select ID From Orderreport Where VNo='" & Replace(VNo, "'", "''") & "')"
            ' For held vouchers this assignment replaces any Orderreport filter set just above.
            ' Both the header and the body must belong to the logged-in user.
            If TableName = "HOLD" Then ExtraFilter = " And SH.Username='" & Val(MAINFORM.Username.Tag) & "' and Sb.Username='" & Val(MAINFORM.Username.Tag) & "' "
            ' The right join is filtered on SH.VNo, so only body rows with a matching header are
            ' returned. Each row repeats the header columns. Rows are ordered by body ID, so grid
            ' order follows that ID. Batch label, size, pattern, style and colour names are
            ' resolved in subqueries from the batch row.
            DT = Get_Datatable("Select IsNull(SB.Remarks1,'') as Remarks1,IsNull(SB.Remarks2,'') as Remarks2,IsNull(Message,'') as Message,SB.ID,IsNull(SH.PointsCustomer,0) as PointsCustomer, SB.Product,IsNull(deductionrate1,0) As Deductionrate1,IsNull(deductionamount1,0) As deductionamount1 ,IsNull(deductionrate2,0) As Deductionrate2,IsNull(deductionamount2,0) As deductionamount2 ,sb.inclrate,Sb.Weightscale,sb.weight,SH.TowardsVNo,SH.Pricelist,SB.Pricelist as BPriceList,IsNull(SB.Gross,0) As Gross,SB.Package,SB.BatchNo as BatchID,(Select BatchNo From Master_BatchList Where ID=SB.BatchNo) as BatchNo,IsNull(SB.DiscountRate,0) As DiscountRate,IsNull(SB.DiscountAmount,0)  As DiscountAmount,IsNull(SB.PurchaseRate,0)  As PurchaseRate,IsNull(SB.MRPRate,0)  As  MRPRate,IsNull(SB.SalesRate,0)  As SalesRate,IsNull(SB.Quantity,0)  As Quantity,SB.Unit,IsNull(SB.UnitQty,0)  As  UnitQty,(Select Name From Master_Product Where ID=SB.FreeProduct) As FreeProductName,IsNull((Select Name From Master_Size Where ID=(Select Min(Size) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BSize,IsNull((Select Name From Master_Pattern Where ID=(Select Min(Pattern) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BPattern,IsNull((Select Name From Master_Style Where ID=(Select Min(Style) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BStyle,IsNull((Select Name From Master_Color Where ID=(Select Min(Color) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BColor,(Select Name From Master_Account Where ID=SB.Salesman) As SalesmanName,SB.FreeProduct,SB.Salesman,IsNull(SB.FreeProductQty,0)  As FreeProductQty ,SB.TAX,IsNull(SB.TAXAmount,0)  As TAXAmount,IsNull(SB.NetAmount,0) As NetAmount,SH.Account,SH.Salesman,SH.Doctor,SH.Patient ,SH.Date,isnull(sb.othercostrate1,0) as othercostrate1,isnull(sb.othercostrate2,0) as othercostrate2,isnull(sb.othercostamount1,0) as othercostamount1,isnull(sb.othercostamount2,0) as othercostamount2,IsNull(sh.UserName,0) as UserName,SH.Discount1,SH.Netamount as TNetamount,IsNull(SH.CashRefund,0)+IsNull(Sh.Invoicevalue,0) as CashReceived From " & TableName & "_Header SH Right Join " & TableName & "_Body SB On SH.VNo =SB.VNo Where SH.VNo='" & Replace(VNo, "'", "''") & "' " & ExtraFilter & " Order By sb.ID")
            ' With no rows, ViewData is set and the method returns before the summations, the
            ' account panel and the net-charge reload below.
            If DT.Rows.Count = 0 Then ViewData = True : Exit Sub
            Dim OrderQty As Decimal = 0.0
            With DT
                For I As Integer = 0 To DT.Rows.Count - 1
                    PGrid.Rows.Add()
                    ' Header values are read from the first row only, because the join repeats
                    ' them on every row.
                    If I = 0 Then
                        DateValue = DT.Rows(I).Item("Date")
                        TDate.Text = Format(DateValue, "dddd, dd,MMMM,yyyy")
                        TAccount.Tag = DT.Rows(I).Item("Account")
                        ' This lookup keys on the form's current TABLE and TInvoice.Text, not on
                        ' the TableName and VNo parameters.
                        NetchargeLBL.Text = SingleDouble("Select IsNull(Netcharges,0) From  " & TABLE & "_Header Where VNO='" & Replace(TInvoice.Text, "'", "''") & "'")
                        TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & SqlText(DT.Rows(I).Item("Account")) & "'")
                        Dim AccountType As Integer = SingleInteger("Select accounttype From Master_Account Where ID='" & SqlText(DT.Rows(I).Item("Account")) & "'", False)
                        ' An account type of 1 takes cash received from the header as CashRefund
                        ' plus Invoicevalue. Any other type reads CashReceipt from Sales_Header
                        ' for the invoice shown.
                        If AccountType = 1 Then
                            CashReceived = Val(DT.Rows(I).Item("CashReceived"))
                        Else
                            CashReceived = Val(SingleDecimal("Select CashReceipt From Sales_Header Where VNo='" & Replace(TInvoice.Text, "'", "''") & "'"))
                        End If

                        Try
                            Dim NetAmt As Decimal = Val(DT.Rows(I).Item("TNetamount"))
                            Dim Disc As Decimal = Val(DT.Rows(I).Item("Discount1"))
                            ' Header discount is stored as a percentage of the net amount. For
                            ' example, a net of 500 with a discount of 25 gives 100*25/500 = 5. If
                            ' this step throws, the message assignment below is skipped as well.
                            Dim DiscPercent As Decimal = ((100 * Disc) / Val(NetAmt))
                            LDiscount_II.Tag = DiscPercent
                            TMessage.Text = DT.Rows(I).Item("Message")
                        Catch ex As Exception
                        End Try
                        Try
                            ' The points customer's name goes in Text and its ID in Tag. A failure
                            ' leaves both unchanged.
                            Pointscustomer.Text = SingleString("Select Name From Master_Account Where ID='" & SqlText(DT.Rows(I).Item("Pointscustomer")) & "'")
                            Pointscustomer.Tag = DT.Rows(I).Item("Pointscustomer")
                        Catch ex As Exception
                        End Try
                    End If
                    ' The row Tag holds the product's Batch flag. Zero means the product is not
                    ' batch-tracked, which decides the batch label and where the balance is read
                    ' from further down.
                    PGrid.Rows(I).Tag = SingleInteger("Select Batch From Master_Product Where ID='" & SqlText(DT.Rows(I).Item("Product")) & "'", False)

                    PGrid.Rows(I).Cells("Weightscale").Tag = SingleInteger("Select Weightscale From Master_Product Where ID='" & SqlText(DT.Rows(I).Item("Product")) & "'", False)
                    ' The inclrate cell Tag holds the product's flag. Only flagged rows get the
                    ' tooltip. The cell Value is set again for every row further down.
                    PGrid.Rows(I).Cells("inclrate").Tag = SingleInteger("Select inclrate From Master_Product Where ID='" & SqlText(DT.Rows(I).Item("Product")) & "'", False)
                    If Val(PGrid.Rows(I).Cells("inclrate").Tag) = 1 Then
                        PGrid.Rows(I).Cells("Inclrate").Value = Math.Round(DT.Rows(I).Item("inclrate"), 4)
                        PGrid.Rows(I).Cells("Inclrate").ToolTipText = Math.Round(DT.Rows(I).Item("inclrate"), 4)
                    End If
                    ' Weight can only be edited for products whose Weightscale flag is non-zero.
                    If PGrid.Rows(I).Cells("Weightscale").Tag = 0 Then
                        PGrid.Rows(I).Cells("Weight").ReadOnly = True
                    Else
                        PGrid.Rows(I).Cells("Weight").ReadOnly = False
                    End If
                    PGrid.Rows(I).Cells("BatchNO").Value = DT.Rows(I).Item("BatchNO")
                    PGrid.Rows(I).Cells("BatchNO").Tag = DT.Rows(I).Item("BatchID")
                    ' Products without batch tracking show "BASE" instead of a batch number. The
                    ' batch ID stays in the Tag.
                    If PGrid.Rows(I).Tag = 0 Then PGrid.Rows(I).Cells("BatchNO").Value = "BASE"
                    PGrid.Rows(I).Cells("Product").Tag = DT.Rows(I).Item("PRODUCT")
                    Try
                        ' Company comes from the product here. For rows with a batch ID it is
                        ' replaced later by the batch's Companyname.
                        PGrid.Rows(I).Cells("Company").Tag = SingleString("Select Company From Master_Product where ID='" & SqlText(DT.Rows(I).Item("Product")) & "'")
                        PGrid.Rows(I).Cells("Company").Value = SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(I).Cells("Company").Tag) & "'")
                    Catch ex As Exception

                    End Try
                    Try
                        PGrid.Rows(I).Cells("BDescription").Value = SingleString("Select BDescription From Master_BatchList where ID='" & SqlText(DT.Rows(I).Item("BatchID")) & "'")
                        PGrid.Rows(I).Cells("BWeight").Value = SingleString("Select BWeight From Master_BatchList where ID='" & SqlText(DT.Rows(I).Item("BatchID")) & "'")
                    Catch ex As Exception
                    End Try
                    PGrid.Rows(I).Cells("Benefit").Value = SingleString("SELECT NAME FROM Master_Benefit WHERE ID IN ( SELECT BenefitName FROM Master_Product WHERE ID='" & SqlText(DT.Rows(I).Item("Product")) & "')")
                    PGrid.Rows(I).Cells("Location").Value = SingleString("SELECT NAME FROM Master_Location WHERE ID IN ( SELECT Location FROM Master_Product WHERE ID='" & SqlText(DT.Rows(I).Item("Product")) & "')")
                    PGrid.Rows(I).Cells("Product").Value = SingleString("Select Name From Master_Product  Where ID='" & SqlText(DT.Rows(I).Item("Product")) & "'")
                    If PGrid.Rows(I).Tag = 0 Then
                        ' Balance quantity is taken from the product for non-batch products and
                        ' from the specific batch otherwise.
                        PGrid.Rows(I).Cells("BALANCEQTY").Value = SingleDouble("Select Quantity From Master_Product Where ID='" & SqlText(DT.Rows(I).Item("Product")) & "'")
                    Else
                        PGrid.Rows(I).Cells("BALANCEQTY").Value = SingleDouble("Select Quantity From Master_Batchlist Where ID='" & SqlText(DT.Rows(I).Item("BatchID")) & "'")
                    End If
                    PGrid.Rows(I).Cells("Package").Value = DT.Rows(I).Item("Package")
                    PGrid.Rows(I).Cells("DiscountRate").Value = Val(Math.Round(DT.Rows(I).Item("DiscountRate"), 4))
                    PGrid.Rows(I).Cells("DiscountAmount").Value = Val(Math.Round(DT.Rows(I).Item("DiscountAmount"), 4))
                    PGrid.Rows(I).Cells("PurchaseRate").Value = Val(Math.Round(DT.Rows(I).Item("PurchaseRate"), 4))
                    PGrid.Rows(I).Cells("MRPRate").Value = Val(Math.Round(DT.Rows(I).Item("MRPRate"), 4))
                    PGrid.Rows(I).Cells("SalesRate").Value = Val(Math.Round(DT.Rows(I).Item("SalesRate"), 4))
                    ' The Tax cell keeps the tax account ID in Tag and its name in Value. The
                    ' TAXAmount cell Tag receives that account's TaxRate.
                    PGrid.Rows(I).Cells("Tax").Tag = Val(Math.Round(DT.Rows(I).Item("Tax"), 4))
                    PGrid.Rows(I).Cells("inclrate").Value = Val(Math.Round(DT.Rows(I).Item("inclrate"), 4))
                    PGrid.Rows(I).Cells("Tax").Value = SingleString("Select Name From Master_Account Where ID='" & SqlText(DT.Rows(I).Item("Tax")) & "'")
                    PGrid.Rows(I).Cells("Gross").Value = Val(Math.Round(DT.Rows(I).Item("Gross"), 4))
                    PGrid.Rows(I).Cells("TaxAmount").Value = Val(Math.Round(DT.Rows(I).Item("TaxAmount"), 4))
                    PGrid.Rows(I).Cells("TAXAmount").Tag = SingleDouble("Select TaxRate From Master_Account Where ID='" & SqlText(DT.Rows(I).Item("Tax")) & "'")
                    PGrid.Rows(I).Cells("Quantity").Value = Val(Math.Round(DT.Rows(I).Item("Quantity"), 4))
                    PGrid.Rows(I).Cells("Pricelist").Value = DT.Rows(I).Item("BPricelist")
                    ' When loading from a sales order or delivery note, the stored quantity is
                    ' replaced by the Orderreport quantity for this body line. The row records the
                    ' source voucher, and a fresh invoice number is generated on each pass of the
                    ' loop.
                    If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then
                        OrderQty = SingleDecimal("Select Quantity From Orderreport Where VNo='" & Replace(VNo, "'", "''") & "' And ID='" & SqlText(DT.Rows(I).Item("ID")) & "'")
                        PGrid.Rows(I).Cells("Quantity").Value = OrderQty
                        PGrid.Rows(I).Cells("OrderDeliveryVNo").Value = VNo
                        TInvoice.Text = InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)

                    End If
                    PGrid.Rows(I).Cells("UnitQty").Value = DT.Rows(I).Item("UnitQty")
                    ' Unit Tag is the Master_Pricelist row ID, not a unit ID. UnitQty Tag receives
                    ' that price-list row's Qty, and the unit name is resolved through the price
                    ' list's Unit column.
                    PGrid.Rows(I).Cells("UnitQty").Tag = SingleInteger("Select Qty From  Master_Pricelist Where ID='" & SqlText(DT.Rows(I).Item("Unit")) & "'", False)
                    PGrid.Rows(I).Cells("Unit").Tag = DT.Rows(I).Item("Unit")
                    PGrid.Rows(I).Cells("Unit").Value = SingleString("Select (Select Name From Master_Unit Where ID=P.Unit) From  Master_Pricelist P Where ID='" & SqlText(DT.Rows(I).Item("Unit")) & "'")
                    PGrid.Rows(I).Cells("FreeProduct").Value = DT.Rows(I).Item("FreeProductName")
                    PGrid.Rows(I).Cells("FreeProduct").Tag = DT.Rows(I).Item("FreeProduct")
                    PGrid.Rows(I).Cells("Salesman").Value = DT.Rows(I).Item("SalesmanName")
                    PGrid.Rows(I).Cells("Salesman").Tag = DT.Rows(I).Item("Salesman")
                    PGrid.Rows(I).Cells("weightscale").Value = DT.Rows(I).Item("weightscale")
                    PGrid.Rows(I).Cells("weight").Value = DT.Rows(I).Item("weight")
                    PGrid.Rows(I).Cells("othercostrate1").Value = Val(Math.Round(DT.Rows(I).Item("othercostrate1"), 4))
                    PGrid.Rows(I).Cells("othercostamount1").Value = Val(Math.Round(DT.Rows(I).Item("othercostamount1"), 4))
                    ' Unlike the other rate and amount cells, the second other-cost pair is copied
                    ' without rounding to four places.
                    PGrid.Rows(I).Cells("othercostrate2").Value = DT.Rows(I).Item("othercostrate2")
                    PGrid.Rows(I).Cells("othercostamount2").Value = DT.Rows(I).Item("othercostamount2")
                    PGrid.Rows(I).Cells("FreeProductQty").Value = Val(Math.Round(DT.Rows(I).Item("FreeProductQty"), 4))
                    PGrid.Rows(I).Cells("NetAmount").Value = Val(Math.Round(DT.Rows(I).Item("NetAmount"), 4))
                    ' Each optional column group has its own Try, so a missing or failing column
                    ' skips only that group and not the rest of the row.
                    Try
                        PGrid.Rows(I).Cells("Deductionrate1").Value = Val(Math.Round(DT.Rows(I).Item("Deductionrate1"), 4))
                        PGrid.Rows(I).Cells("Deductionamount1").Value = Val(Math.Round(DT.Rows(I).Item("Deductionamount1"), 4))
                    Catch ex As Exception
                    End Try
                    Try
                        PGrid.Rows(I).Cells("Remarks2").Value = DT.Rows(I).Item("Remarks2")
                    Catch ex As Exception
                    End Try
                    Try
                        PGrid.Rows(I).Cells("Deductionrate2").Value = Val(Math.Round(DT.Rows(I).Item("Deductionrate2"), 4))
                        PGrid.Rows(I).Cells("Deductionamount2").Value = Val(Math.Round(DT.Rows(I).Item("Deductionamount2"), 4))
                    Catch ex As Exception
                    End Try
                    Try
                        ' Batch attributes, the batch company and Remarks1 are filled only when
                        ' the body line has a batch ID. Otherwise the product company set earlier
                        ' stays.
                        If Not IsDBNull(DT.Rows(I).Item("BatchID")) Then
                            PGrid.Rows(I).Cells("BSize").Value = DT.Rows(I).Item("BSize")
                            PGrid.Rows(I).Cells("Company").Tag = SingleString("Select Companyname From Master_BatchList where ID='" & SqlText(DT.Rows(I).Item("BatchID")) & "'")
                            PGrid.Rows(I).Cells("Company").Value = SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(I).Cells("Company").Tag) & "'")
                            PGrid.Rows(I).Cells("Remarks1").Value = DT.Rows(I).Item("Remarks1")
                            PGrid.Rows(I).Cells("BColor").Value = DT.Rows(I).Item("BColor")
                            PGrid.Rows(I).Cells("BStyle").Value = DT.Rows(I).Item("BStyle")
                            PGrid.Rows(I).Cells("BPattern").Value = DT.Rows(I).Item("BPattern")
                        End If
                    Catch ex As Exception

                    End Try
                    Dim BatchWeight As String = ""
                    Try
                        ' The batch weight text is appended directly after the product description
                        ' with no separator. If the lookup fails it stays empty and the
                        ' description is unchanged.
                        BatchWeight = SingleString("Select BWeight From Master_BatchList where ID='" & SqlText(DT.Rows(I).Item("BatchID")) & "'")
                    Catch ex As Exception
                    End Try
                    PGrid.Rows(I).Cells("Description").Value = SingleString("Select Description From Master_Product Where ID='" & SqlText(DT.Rows(I).Item("Product")) & "'") & BatchWeight
                    ' Order and delivery-note rows had their quantity replaced above, so the row
                    ' total and then the form totals are recomputed after each such row.
                    If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then
                        RowSummations(I, "")
                        Summations("")
                    End If
                Next
            End With
        Catch ex As Exception
        Finally
        End Try
        ' The summation runs in "View" mode once the query returned rows, even if filling the grid
        ' stopped partway.
        Summations("View")
        Try
            TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & SqlText(TAccount.Tag) & "'")
            ' The account panel is four lines, in this order: name, full name, first address line
            ' and city, joined by CRLF. Each line comes from a separate lookup on the account ID
            ' held in TAccount.Tag.
            LAcccountinformation.Text = SingleString("Select Name from Master_Account Where ID='" & SqlText(TAccount.Tag) & "'") & vbCrLf
            LAcccountinformation.Text += SingleString("Select FullName from Master_Account Where ID='" & SqlText(TAccount.Tag) & "'") & vbCrLf
            LAcccountinformation.Text += SingleString("Select Address1 from Master_Account Where ID='" & SqlText(TAccount.Tag) & "'") & vbCrLf
            LAcccountinformation.Text += SingleString("Select City from Master_Account Where ID='" & SqlText(TAccount.Tag) & "'")
            Balanceinfo()
        Catch ex As Exception
        End Try
        ' The net-charges result is stored in the label's AccessibleDescription rather than its
        ' Text, which was set from the header earlier.
        NetchargeLBL.AccessibleDescription = Load_Netcharges()
    End Sub

    ''' <summary>
    ''' Convert.ToString turns Nothing or DBNull into an empty string, so null IDs become ''. Each
    ''' single quote is then doubled for embedding in a quoted SQL literal, for example ab'c becomes
    ''' ab''c.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Replace(Convert.ToString(Value), "'", "''")
    End Function


End Class

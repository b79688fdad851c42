Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits System.Windows.Forms.Form
#Region "Rowadd"

    ''' <summary>
    ''' Fills PGrid from one stored voucher. TableName picks the &lt;TableName&gt;_Header and
    ''' &lt;TableName&gt;_Body pair, and VNo selects the voucher. When OrderNo is non-empty, body
    ''' rows are limited to IDs listed in Orderreport for that VNo. The first row also fills the
    ''' header controls, and every row gets extra lookups from the master tables. On an error the
    ''' grid is cleared and a message shown; otherwise totals, account details and net charges are
    ''' refreshed at the end.
    ''' </summary>
    Sub VIEWRowAdd(ByVal TableName As String, ByVal VNo As String, Optional ByVal OrderNo As String = "")
        Try
            ' Clearing first means an empty result or an error leaves an empty grid, not rows from
            ' the previous voucher.
            PGrid.Rows.Clear()
            Dim Where As String = ""
            If OrderNo <> "" Then
                Where = " And SB.ID In (Select ID From Orderreport Where VNo=@vno)"

            End If
            ' For HOLD the username filter replaces the Orderreport filter instead of adding to
            ' it, so OrderNo has no effect there, and both header and body rows must belong to the
            ' logged-in user.
            If TableName = "HOLD" Then
                Where = " And SH.Username='" & Val(My.Forms.MAINFORM.Username.Tag) & "' and Sb.Username='" & Val(My.Forms.MAINFORM.Username.Tag) & "' "
            End If
            ' TableName goes straight into the SQL text as a table prefix, while VNo is passed as
            ' the @vno parameter. Most numeric columns are wrapped in IsNull(...,0) so the later
            ' CDec calls receive numbers. BatchNo returns the batch name from Master_BatchList and
            ' BatchID the raw batch key.
            DT = Get_Datatable("Select IsNull(SB.Remarks1,'') as Remarks1,IsNull(Inc_GrossRate,0) as Inc_GrossRate, IsNull(Inc_GrossDiscount,0) as Inc_GrossDiscount ,IsNull(Inc_Rate,0) as Inc_Rate,IsNull(SB.Remarks2,'') as Remarks2,IsNull(SB.Remarks3,'') as Remarks3,IsNull(SH.Remarks4,'') as Remarks4,IsNull(Message,'') as Message,SB.ID,IsNull(SH.PointsCustomer,0) as PointsCustomer, SB.Product,IsNull(deductionrate1,0) As Deductionrate1,IsNull(deductionamount1,0) As deductionamount1 ,IsNull(deductionrate2,0) As Deductionrate2,IsNull(deductionamount2,0) As deductionamount2 ,IsNull(sb.inclrate,0) As inclrate,Sb.Weightscale,sb.weight,SH.TowardsVNo,SH.Pricelist,SB.Pricelist as BPriceList,IsNull(SB.Gross,0) As Gross,SB.Package,SB.BatchNo as BatchID,(Select BatchNo From Master_BatchList Where ID=SB.BatchNo) as BatchNo,IsNull(SB.DiscountRate,0) As DiscountRate,IsNull(SB.DiscountAmount,0)  As DiscountAmount,IsNull(SB.PurchaseRate,0)  As PurchaseRate,IsNull(SB.MRPRate,0)  As  MRPRate,IsNull(SB.SalesRate,0)  As SalesRate,IsNull(SB.Quantity,0)  As Quantity,SB.Unit,IsNull(SB.UnitQty,0)  As  UnitQty,(Select BarCode From Master_Product Where ID=SB.Product) As BarCode,(Select Name From Master_Product Where ID=SB.FreeProduct) As FreeProductName,IsNull((Select Name From Master_Size Where ID=(Select Min(Size) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BSize,IsNull((Select Name From Master_Pattern Where ID=(Select Min(Pattern) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BPattern,IsNull((Select Name From Master_Style Where ID=(Select Min(Style) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BStyle,IsNull((Select Name From Master_Color Where ID=(Select Min(Color) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BColor,(Select Name From Master_Account Where ID=SB.Salesman) As SalesmanName,(Select Name From Master_Account Where ID=SH.Salesman) As HSalesmanName,SH.Salesman as HSaleman,SB.FreeProduct,SB.Salesman,IsNull(SB.FreeProductQty,0)  As FreeProductQty ,IsNull(SB.TAX,0) As TAX,IsNull(SB.TAXAmount,0)  As TAXAmount,IsNull(SB.NetAmount,0) As NetAmount,SH.Account,SH.Salesman,SH.Doctor,SH.Patient ,SH.Date,isnull(sb.othercostrate1,0) as othercostrate1,isnull(sb.othercostrate2,0) as othercostrate2,isnull(sb.othercostamount1,0) as othercostamount1,isnull(sb.othercostamount2,0) as othercostamount2,IsNull(sh.UserName,0) as UserName,SH.Discount1,SH.Netamount as TNetamount,IsNull(SH.CashRefund,0)+IsNull(Sh.Invoicevalue,0) as CashReceived From " & TableName & "_Header SH Right Join " & TableName & "_Body SB On SH.VNo =SB.VNo Where SH.VNo=@vno " & Where & " Order By sb.ID", "@vno", VNo)
            ' With no rows ViewData is set and the method returns before totals, account details
            ' and net charges are loaded.
            If DT.Rows.Count = 0 Then ViewData = True : Exit Sub
            Dim I, AccountType As Integer
            For I = 0 To DT.Rows.Count - 1

                PGrid.Rows.Add()
                ' Header columns repeat on every joined row, so the header controls are filled
                ' from the first row only.
                If I = 0 Then
                    DateValue = DT.Rows(I)("Date")
                    TDate.Text = Format(DateValue, "dddd, dd,MMMM,yyyy")
                    TAccount.Tag = DT.Rows(I)("Account")
                    ' This lookup uses the form's TABLE and TInvoice.Text rather than the
                    ' TableName and VNo arguments, so its result depends on what those already
                    ' hold.
                    NetchargeLBL.Text = SingleDouble("Select IsNull(Netcharges,0) From  " & TABLE & "_Header Where VNO=@vno", "@vno", TInvoice.Text)
                    TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I)("Account") & "'")
                    Try
                        LSalesman.Tag = DT.Rows(I)("HSaleman")
                        LSalesman.Text = DT.Rows(I)("HSalesmanName")
                    Catch ex As Exception
                    End Try

                    AccountType = SingleInteger("Select accounttype From Master_Account Where ID='" & DT.Rows(I)("Account") & "'", False)
                    ' For account type 1 the cash shown is CashRefund plus Invoicevalue from this
                    ' header. For any other type it is read from Sales_Header by TInvoice.Text,
                    ' whichever table was loaded.
                    If AccountType = 1 Then
                        TCashreceipt = Val(DT.Rows(I)("CashReceived"))
                    Else
                        TCashreceipt = Val(SingleDecimal("Select CashReceipt From Sales_Header Where VNo=@vno", "@vno", TInvoice.Text))
                    End If
                    Dim BillDiscount, BillNetAmount, BillDiscountPercent As Decimal
                    Try
                        LAdditional.Text = Val(DT.Rows(I)("Remarks4"))
                    Catch ex As Exception
                    End Try

                    Try
                        BillNetAmount = Val(DT.Rows(I)("TNetamount"))
                        BillDiscount = Val(DT.Rows(I)("Discount1"))
                        ' Stores the bill discount as a percentage of the header net amount, so
                        ' Discount1 50 on TNetamount 1000 gives 5. If the percentage cannot be
                        ' formed, for instance with a zero net amount, the empty Catch skips the
                        ' rest of this block and LDiscount_II.Tag and TMessage.Text keep their
                        ' previous values.
                        BillDiscountPercent = (100 * BillDiscount) / (Val(BillNetAmount))
                        LDiscount_II.Tag = BillDiscountPercent
                        TMessage.Text = DT.Rows(I)("Message")
                    Catch ex As Exception
                    End Try

                    Try
                        Pointscustomer.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I)("Pointscustomer") & "'")
                        Pointscustomer.Tag = DT.Rows(I)("Pointscustomer")
                    Catch ex As Exception
                    End Try
                End If
                Try
                    PGrid.Rows(I).Cells(WeightPlusQty.Name).Value = DT.Rows(I)("Remarks3")
                Catch ex As Exception
                End Try
                ' The row Tag holds the product's Batch flag. A value of 0 marks a product without
                ' batches, which changes the batch display and the source of the balance quantity
                ' below.
                PGrid.Rows(I).Tag = SingleInteger("Select Batch From Master_Product Where ID='" & DT.Rows(I)("Product") & "'", False)
                PGrid.Rows(I).Cells("Weightscale").Tag = SingleInteger("Select Weightscale From Master_Product Where ID='" & DT.Rows(I)("Product") & "'", False)
                PGrid.Rows(I).Cells("inclrate").Tag = SingleInteger("Select inclrate From Master_Product Where ID='" & DT.Rows(I)("Product") & "'", False)
                If Val(PGrid.Rows(I).Cells("inclrate").Tag) = 1 Then
                    PGrid.Rows(I).Cells("Inclrate").Value = Math.Round(CDec(DT.Rows(I)("inclrate")), 4)
                    PGrid.Rows(I).Cells(Inclrate.Name).ToolTipText = Math.Round(CDec(DT.Rows(I)("inclrate")), 4)
                End If
                ' Only products whose Weightscale flag is not 0 allow the weight cell to be
                ' edited.
                If PGrid.Rows(I).Cells("Weightscale").Tag = 0 Then
                    PGrid.Rows(I).Cells("Weight").ReadOnly = True
                Else
                    PGrid.Rows(I).Cells("Weight").ReadOnly = False
                End If

                PGrid.Rows(I).Cells("BatchNO").Value = DT.Rows(I)("BatchNO")
                PGrid.Rows(I).Cells("BatchNO").Tag = DT.Rows(I)("BatchID")

                ' For products without batches the batch cell shows "BASE" and the barcode comes
                ' from the product, while the batch key read above stays in the cell's Tag.
                If PGrid.Rows(I).Tag = 0 Then
                    PGrid.Rows(I).Cells("BatchNO").Value = "BASE"
                    PGrid.Rows(I).Cells(Barcode.Name).Value = DT.Rows(I)("BarCode")
                End If

                PGrid.Rows(I).Cells("Product").Tag = DT.Rows(I)("PRODUCT")
                Try
                    ' Company is taken from the product here; when the row has a batch key, the
                    ' block further down replaces it with the batch's Companyname.
                    PGrid.Rows(I).Cells("Company").Tag = SingleString("Select Company From Master_Product where ID='" & DT.Rows(I)("Product") & "'")
                    PGrid.Rows(I).Cells("Company").Value = SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(I).Cells("Company").Tag) & "'")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(I).Cells("BDescription").Value = SingleString("Select BDescription From Master_BatchList where ID='" & DT.Rows(I)("BatchID") & "'")
                    PGrid.Rows(I).Cells("BWeight").Value = SingleString("Select BWeight From Master_BatchList where ID='" & DT.Rows(I)("BatchID") & "'")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(I).Cells(FreeProductQty.Name).Tag = SingleInteger("Select FreeProductQty From Master_BatchList where ID='" & DT.Rows(I)("BatchID") & "'", False)
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(I).Cells(Inc_GrossVat.Name).Value = DT.Rows(I)("Inc_GrossRate")
                    PGrid.Rows(I).Cells(Inc_GrossDiscount.Name).Value = DT.Rows(I)("Inc_GrossDiscount")
                    PGrid.Rows(I).Cells(Inc_Rate.Name).Value = DT.Rows(I)("Inc_Rate")
                Catch ex As Exception
                End Try

                PGrid.Rows(I).Cells("Benefit").Value = SingleString("SELECT NAME FROM Master_Benefit WHERE ID IN ( SELECT BenefitName FROM Master_Product WHERE ID='" & DT.Rows(I)("Product") & "')")
                PGrid.Rows(I).Cells("Location").Value = SingleString("SELECT NAME FROM Master_Location WHERE ID IN ( SELECT Location FROM Master_Product WHERE ID='" & DT.Rows(I)("Product") & "')")
                PGrid.Rows(I).Cells("Product").Value = SingleString("Select Name From Master_Product  Where ID='" & DT.Rows(I)("Product") & "'")

                If PGrid.Rows(I).Tag = 0 Then
                    ' Balance quantity is the stock on the product for non-batch items and the
                    ' stock on the specific batch otherwise.
                    PGrid.Rows(I).Cells("BALANCEQTY").Value = SingleDouble("Select Quantity From Master_Product Where ID='" & DT.Rows(I)("Product") & "'")
                Else
                    PGrid.Rows(I).Cells("BALANCEQTY").Value = SingleDouble("Select Quantity From Master_Batchlist Where ID='" & DT.Rows(I)("BatchID") & "'")
                End If
                PGrid.Rows(I).Cells("Package").Value = DT.Rows(I)("Package")
                PGrid.Rows(I).Cells("DiscountRate").Value = Val(Math.Round(CDec(DT.Rows(I)("DiscountRate")), 4))
                PGrid.Rows(I).Cells("DiscountAmount").Value = Val(Math.Round(CDec(DT.Rows(I)("DiscountAmount")), 4))
                PGrid.Rows(I).Cells("PurchaseRate").Value = Val(Math.Round(CDec(DT.Rows(I)("PurchaseRate")), 4))
                PGrid.Rows(I).Cells("MRPRate").Value = Val(Math.Round(CDec(DT.Rows(I)("MRPRate")), 4))
                PGrid.Rows(I).Cells("SalesRate").Value = Val(Math.Round(CDec(DT.Rows(I)("SalesRate")), 4))
                ' The Tax cell keeps the tax account key in its Tag and shows the account name as
                ' its Value; the TaxAmount Tag receives that account's TaxRate.
                PGrid.Rows(I).Cells("Tax").Tag = Val(Math.Round(CDec(DT.Rows(I)("Tax")), 4))
                PGrid.Rows(I).Cells("inclrate").Value = Val(Math.Round(CDec(DT.Rows(I)("inclrate")), 4))
                PGrid.Rows(I).Cells("Tax").Value = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I)("Tax") & "'")
                PGrid.Rows(I).Cells("Gross").Value = Val(Math.Round(CDec(DT.Rows(I)("Gross")), 4))
                PGrid.Rows(I).Cells("TaxAmount").Value = Val(Math.Round(CDec(DT.Rows(I)("TaxAmount")), 4))
                PGrid.Rows(I).Cells("TAXAmount").Tag = SingleDouble("Select TaxRate From Master_Account Where ID='" & DT.Rows(I)("Tax") & "'")
                PGrid.Rows(I).Cells("Quantity").Value = Val(Math.Round(CDec(DT.Rows(I)("Quantity")), 4))
                PGrid.Rows(I).Cells("Pricelist").Value = DT.Rows(I)("BPricelist")
                ' When loading from a sales order or delivery note, the quantity becomes the one
                ' recorded in Orderreport for this body row, and the source voucher is kept in
                ' OrderDeliveryVNo.
                If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then
                    Dim OrderQty As Decimal = SingleDecimal("Select Quantity From Orderreport Where VNo=@vno And ID='" & DT.Rows(I)("ID") & "'", "@vno", VNo)
                    PGrid.Rows(I).Cells("Quantity").Value = OrderQty
                    PGrid.Rows(I).Cells("OrderDeliveryVNo").Value = VNo

                    ' Replaces the shown voucher number with InvoiceID's result for this sales
                    ' type, user, account and date, so TInvoice.Text no longer holds VNo
                    ' afterwards. This runs once for every row, not once per voucher.
                    TInvoice.Text = InvoiceID(Salestype.Text, TABLE & "_Header", Val(My.Forms.MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
                End If
                PGrid.Rows(I).Cells("UnitQty").Value = DT.Rows(I)("UnitQty")
                ' Unit holds a Master_Pricelist key. Its Tag keeps that key, UnitQty's Tag gets
                ' the pricelist Qty, and the visible unit name is fetched through the pricelist's
                ' Unit.
                PGrid.Rows(I).Cells("UnitQty").Tag = SingleInteger("Select Qty From  Master_Pricelist Where ID='" & DT.Rows(I)("Unit") & "'", False)
                PGrid.Rows(I).Cells("Unit").Tag = DT.Rows(I)("Unit")
                PGrid.Rows(I).Cells("Unit").Value = SingleString("Select (Select Name From Master_Unit Where ID=P.Unit) From  Master_Pricelist P Where ID='" & DT.Rows(I)("Unit") & "'")
                PGrid.Rows(I).Cells("FreeProduct").Value = DT.Rows(I)("FreeProductName")
                PGrid.Rows(I).Cells("FreeProduct").Tag = DT.Rows(I)("FreeProduct")
                PGrid.Rows(I).Cells("Salesman").Value = DT.Rows(I)("SalesmanName")
                PGrid.Rows(I).Cells("Salesman").Tag = DT.Rows(I)("Salesman")
                PGrid.Rows(I).Cells("weightscale").Value = DT.Rows(I)("weightscale")
                PGrid.Rows(I).Cells("weight").Value = DT.Rows(I)("weight")

                PGrid.Rows(I).Cells("othercostrate1").Value = Val(Math.Round(CDec(DT.Rows(I)("othercostrate1")), 4))
                PGrid.Rows(I).Cells("othercostamount1").Value = Val(Math.Round(CDec(DT.Rows(I)("othercostamount1")), 4))
                PGrid.Rows(I).Cells("othercostrate2").Value = DT.Rows(I)("othercostrate2")
                PGrid.Rows(I).Cells("othercostamount2").Value = DT.Rows(I)("othercostamount2")

                PGrid.Rows(I).Cells("FreeProductQty").Value = Val(Math.Round(CDec(DT.Rows(I)("FreeProductQty")), 4))
                PGrid.Rows(I).Cells("NetAmount").Value = Val(Math.Round(CDec(DT.Rows(I)("NetAmount")), 4))
                Try
                    PGrid.Rows(I).Cells("Deductionrate1").Value = Val(Math.Round(CDec(DT.Rows(I)("Deductionrate1")), 4))
                    PGrid.Rows(I).Cells("Deductionamount1").Value = Val(Math.Round(CDec(DT.Rows(I)("Deductionamount1")), 4))
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(I).Cells("Remarks2").Value = DT.Rows(I)("Remarks2")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(I).Cells("Deductionrate2").Value = Val(Math.Round(CDec(DT.Rows(I)("Deductionrate2")), 4))
                    PGrid.Rows(I).Cells("Deductionamount2").Value = Val(Math.Round(CDec(DT.Rows(I)("Deductionamount2")), 4))
                Catch ex As Exception
                End Try
                Try
                    ' Batch attributes are filled only when the body row has a batch key; with a
                    ' null BatchID the product-level company set above stays in place.
                    If Not IsDBNull(DT.Rows(I)("BatchID")) Then
                        PGrid.Rows(I).Cells("BSize").Value = DT.Rows(I)("BSize")
                        PGrid.Rows(I).Cells("Company").Tag = SingleString("Select Companyname From Master_BatchList where ID='" & DT.Rows(I)("BatchID") & "'")
                        PGrid.Rows(I).Cells("Company").Value = SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(I).Cells("Company").Tag) & "'")
                        PGrid.Rows(I).Cells("Remarks1").Value = DT.Rows(I)("Remarks1")

                        PGrid.Rows(I).Cells("BColor").Value = DT.Rows(I)("BColor")
                        PGrid.Rows(I).Cells("BStyle").Value = DT.Rows(I)("BStyle")
                        PGrid.Rows(I).Cells("BPattern").Value = DT.Rows(I)("BPattern")
                    End If

                Catch ex As Exception
                End Try
                Dim CBWeighttext As String = ""
                Try
                    CBWeighttext = SingleString("Select BWeight From Master_BatchList where ID='" & DT.Rows(I)("BatchID") & "'")
                Catch ex As Exception
                End Try

                ' The shown description is the product description with the batch BWeight text
                ' appended directly, so a row without batch weight text shows only the product
                ' description.
                PGrid.Rows(I).Cells("Description").Value = SingleString("Select Description From Master_Product Where ID='" & DT.Rows(I)("Product") & "'") & CBWeighttext


                ' For order and delivery-note loads, RowSummations runs for each row right after
                ' its quantity was replaced from Orderreport, followed by Summations.
                If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then
                    RowSummations(I, "")
                    Summations("")
                End If
            Next
        Catch ex As Exception
            ' Any error while filling rows discards the partial grid and skips the totals and
            ' account details below.
            PGrid.Rows.Clear() : MsgBox(ex.Message) : Exit Sub

        Finally
        End Try
        ' Totals are computed with the "View" argument, and only after a load that finished
        ' without error.
        Summations("View")
        Try
            ' The account lookups use TAccount.Tag, which was set from the first row's Account.
            ' The information label lists name, full name, first address line and city, one per
            ' line.
            TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")
            LAcccountinformation.Text = SingleString("Select Name from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
            LAcccountinformation.Text = LAcccountinformation.Text & SingleString("Select FullName from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
            LAcccountinformation.Text = LAcccountinformation.Text & SingleString("Select Address1 from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
            LAcccountinformation.Text = LAcccountinformation.Text & SingleString("Select City from Master_Account Where ID='" & TAccount.Tag & "'")
            Balanceinfo()
        Catch ex As Exception
        End Try
        ' Net charges are loaded after the totals have been computed.
        NetchargeLBL.AccessibleDescription = Load_Netcharges()
        Try
            PGrid.Focus()
            If Barcode.Visible = True Then
                ' Moves the cursor to the grid's new row, in the barcode column if it is shown,
                ' otherwise in the product column. If the grid has no new row, NewRowIndex is -1
                ' and the empty Catch leaves focus on the grid alone.
                PGrid.CurrentCell = PGrid.Rows(PGrid.NewRowIndex).Cells(Barcode.Name)
            ElseIf Product.Visible = True Then
                PGrid.CurrentCell = PGrid.Rows(PGrid.NewRowIndex).Cells(Product.Name)

            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class

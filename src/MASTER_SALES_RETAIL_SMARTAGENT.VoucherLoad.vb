Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads voucher VNo of the TableName_Header and TableName_Body tables into the grid and the
    ''' bill's labels. One query brings every body line joined to its header; each line becomes grid
    ''' row i, and the first line also fills the header fields. The remaining names, stocks and
    ''' rates come from master-table lookups. After the loop the totals, account details and net
    ''' charges are refreshed and the cursor goes to the new row.
    ''' </summary>
    Public Sub VIEWRowAdd(ByVal TableName As String, ByVal VNo As String, Optional ByVal OrderNo As String = "")
        Try
            ' Rows are added to an empty grid, so grid row i always holds DT row i for the whole
            ' loop.
            PGrid.Rows.Clear()
            Dim ConStr As String = ""
            ' OrderNo only switches this filter on. The filter keeps body lines whose ID
            ' Orderreport lists under the same @vno, that is VNo.
            If OrderNo <> "" Then
                ConStr = " And SB.ID In (Select ID From Orderreport Where VNo=@vno)"
            End If
            ' This assigns ConStr rather than appending to it. A HOLD voucher is therefore
            ' filtered only to header and body rows of the logged-in user's ID, and the order
            ' filter is dropped.
            If TableName = "HOLD" Then
                ConStr = " And SH.Username='" & Val(MAINFORM.Username.Tag) & "' and Sb.Username='" & Val(MAINFORM.Username.Tag) & "' "
            End If
            ' IsNull gives blanks, zeros or 'STATE TAX' for missing values. Sub-selects add the
            ' batch number, barcode, free product name, batch size/pattern/style/color and
            ' salesman names. CashReceived adds CashRefund and Invoicevalue, so a refund of 50 on
            ' a value of 450 gives 500. Ordering by sb.ID keeps lines in the order they were
            ' entered.
            DT = General_Class.Get_Datatable("Select IsNull(SH.TERM,'') as TERM,IsNull(SB.Remarks1,'') as Remarks1,ISNULL(Taxtype,'STATE TAX') AS TaxType,IsNull(Sh.Remarks2,'') as CName,IsNull(Sh.Remarks3,'') as CAddress,IsNull(Sh.Remarks5,'') as CPlace,IsNull(GstNo,'') as GstNo,IsNull(Sh.Remarks6,'') as CPhone,IsNull(PInclRate,0) as PInclRate,IsNull(Inc_GrossRate,0) as Inc_GrossRate, IsNull(Inc_GrossDiscount,0) as Inc_GrossDiscount ,IsNull(Inc_Rate,0) as Inc_Rate,IsNull(SB.Remarks2,'') as Remarks2,IsNull(SB.Remarks3,'') as Remarks3,IsNull(SH.Remarks4,'') as Remarks4,IsNull(Message,'') as Message,SB.ID,IsNull(SH.PointsCustomer,0) as PointsCustomer, SB.Product,IsNull(deductionrate1,0) As Deductionrate1,IsNull(deductionamount1,0) As deductionamount1 ,IsNull(deductionrate2,0) As Deductionrate2,IsNull(deductionamount2,0) As deductionamount2 ,IsNull(sb.inclrate,0) As inclrate,Sb.Weightscale,sb.weight,SH.TowardsVNo,SH.Pricelist,SB.Pricelist as BPriceList,IsNull(SB.Gross,0) As Gross,SB.Package,SB.BatchNo as BatchID,(Select BatchNo From Master_BatchList Where ID=SB.BatchNo) as BatchNo,IsNull(SB.DiscountRate,0) As DiscountRate,IsNull(SB.DiscountAmount,0)  As DiscountAmount,IsNull(SB.PurchaseRate,0)  As PurchaseRate,IsNull(SB.MRPRate,0)  As  MRPRate,IsNull(SB.SalesRate,0)  As SalesRate,IsNull(SB.Quantity,0)  As Quantity,SB.Unit,IsNull(SB.UnitQty,0)  As  UnitQty,(Select BarCode From Master_Product Where ID=SB.Product) As BarCode,(Select Name From Master_Product Where ID=SB.FreeProduct) As FreeProductName,IsNull((Select Name From Master_Size Where ID=(Select Min(Size) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BSize,IsNull((Select Name From Master_Pattern Where ID=(Select Min(Pattern) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BPattern,IsNull((Select Name From Master_Style Where ID=(Select Min(Style) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BStyle,IsNull((Select Name From Master_Color Where ID=(Select Min(Color) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BColor,(Select Name From Master_Account Where ID=SB.Salesman) As SalesmanName,(Select Name From Master_Account Where ID=SH.Salesman) As HSalesmanName,SH.Salesman as HSaleman,SB.FreeProduct,SB.Salesman,IsNull(SB.FreeProductQty,0)  As FreeProductQty ,IsNull(SB.TAX,0) As TAX,IsNull(SB.TAXAmount,0)  As TAXAmount,IsNull(SB.NetAmount,0) As NetAmount,SH.Account,SH.Salesman,SH.Doctor,SH.Patient ,SH.Date,isnull(sb.othercostrate1,0) as othercostrate1,isnull(sb.othercostrate2,0) as othercostrate2,isnull(sb.othercostamount1,0) as othercostamount1,isnull(sb.othercostamount2,0) as othercostamount2,IsNull(sh.UserName,0) as UserName,SH.Discount1,SH.Netamount as TNetamount,IsNull(SH.CashRefund,0)+IsNull(Sh.Invoicevalue,0) as CashReceived From " & TableName & "_Header SH Right Join " & TableName & "_Body SB On SH.VNo =SB.VNo Where SH.VNo=@vno " & ConStr & " Order By sb.ID", "@vno", VNo)

            ' No rows leaves the grid empty and sets ViewData. BTNSearch_Click reads that flag and
            ' starts a new bill instead of showing the voucher.
            If DT.Rows.Count = 0 Then ViewData = True : Exit Sub
            Try
                ' Option Allow_Edit_Sales = 1 opens the voucher read-only. A missing option is
                ' swallowed and leaves the grid editable.
                If MAINFORM.GENERAL_OPTIONS_1("Allow_Edit_Sales") = 1 Then
                    PGrid.ReadOnly = True
                End If
            Catch ex As Exception
            End Try

            ' Each pass adds a grid row before filling it, so the Rows(i) calls below address the
            ' row just added.
            For i As Integer = 0 To DT.Rows.Count - 1
                PGrid.Rows.Add()
                ' Header fields are the same on every joined row, so they are read once, from the
                ' first.
                If i = 0 Then
                    DateValue = DT.Rows(i)("Date")
                    TDate.Text = Format(DateValue, "dddd, dd,MMMM,yyyy")
                    TAccount.Tag = DT.Rows(i)("Account")
                    ' The net charges are looked up by TABLE and TInvoice.Text, not by the
                    ' parameters. The caller must already have set both to this voucher.
                    NetchargeLBL.Text = General_Class.SingleDouble("Select IsNull(Netcharges,0) From  " & TABLE & "_Header Where VNO=@vno", "@vno", TInvoice.Text)
                    TAccount.Text = General_Class.SingleString("Select Name From Master_Account Where ID='" & DT.Rows(i)("Account") & "'")
                    Dim AccountType As Integer = 0
                    Try
                        LSalesman.Tag = DT.Rows(i)("HSaleman")
                        LSalesman.Text = DT.Rows(i)("HSalesmanName")
                        AManID = Val(DT.Rows(i)("Doctor"))
                    Catch ex As Exception
                    End Try
                    ' Account type 1 is the cash account. There the received cash is the header's
                    ' CashRefund plus Invoicevalue; any other party shows Sales_Header.CashReceipt
                    ' for the same invoice.
                    AccountType = General_Class.SingleInteger("Select accounttype From Master_Account Where ID='" & DT.Rows(i)("Account") & "'", False)
                    If AccountType = 1 Then TCashreceipt.Text = Val(DT.Rows(i)("CashReceived")) Else TCashreceipt.Text = Val(General_Class.SingleDecimal("Select CashReceipt From Sales_Header Where VNo=@vno", "@vno", TInvoice.Text))
                    TCashreceipt.Tag = "old"
                    Try
                        LAdditional.Text = Val(DT.Rows(i)("Remarks4"))
                    Catch ex As Exception
                    End Try
                    Try
                        Dim BillNetAmount As Decimal = Val(DT.Rows(i)("TNetamount"))
                        Dim BillDiscount As Decimal = Val(DT.Rows(i)("Discount1"))
                        ' The bill discount is kept as a percentage of the net amount: net 2000
                        ' with Discount1 100 gives 5. LDiscount_II_Click reads the Tag as that
                        ' percentage. A zero net amount raises a division error, and the Catch
                        ' then skips the message as well.
                        Dim BillDiscountPercent As Decimal = (100 * BillDiscount) / Val(BillNetAmount)
                        LDiscount_II.Tag = BillDiscountPercent
                        TMessage.Text = DT.Rows(i)("Message")
                    Catch ex As Exception
                    End Try
                    Try
                        ' The points customer's name is looked up from its account ID, and the ID
                        ' is kept in the Tag.
                        Pointscustomer.Text = General_Class.SingleString("Select Name From Master_Account Where ID='" & DT.Rows(i)("Pointscustomer") & "'")
                        Pointscustomer.Tag = DT.Rows(i)("Pointscustomer")
                    Catch ex As Exception
                    End Try
                End If
                Try
                    ' Set again on every line, so the last line's tax type is the one left on the
                    ' label.
                    LTaxType.Text = DT.Rows(i)("TaxType")
                Catch ex As Exception
                End Try
                Try
                    ' IsNull only replaces NULL. An empty stored tax type is mapped to STATE TAX
                    ' here.
                    If LTaxType.Text = "" Then LTaxType.Text = "STATE TAX"
                Catch ex As Exception
                End Try
                Try
                    ' The walk-in customer's name, address, place, GST number and phone come from
                    ' the header and are taken again on each line.
                    CName = DT.Rows(i)("CName")
                    CAddres = DT.Rows(i)("CAddress")
                    CPlace = DT.Rows(i)("CPlace")
                    cgstno = DT.Rows(i)("GStno")
                    CPhone = DT.Rows(i)("CPhone")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(i).Cells(WeightPlusQty.Name).Value = DT.Rows(i)("Remarks3")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(i).Cells(Product.Name).ReadOnly = True
                Catch ex As Exception
                End Try
                ' The row Tag holds the product's Batch flag. 0 marks a product without batches,
                ' and the code below then shows BASE and the barcode and reads stock from
                ' Master_Product.
                PGrid.Rows(i).Tag = General_Class.SingleInteger("Select Batch From Master_Product Where ID='" & DT.Rows(i)("Product") & "'", False)
                ' The Weightscale flag in this Tag decides whether the Weight cell can be edited.
                PGrid.Rows(i).Cells("Weightscale").Tag = General_Class.SingleInteger("Select Weightscale From Master_Product Where ID='" & DT.Rows(i)("Product") & "'", False)
                PGrid.Rows(i).Cells("inclrate").Tag = General_Class.SingleInteger("Select inclrate From Master_Product Where ID='" & DT.Rows(i)("Product") & "'", False)
                ' Only products with the inclusive-rate flag show their stored inclusive rate
                ' here, rounded to 4 places.
                If Val(PGrid.Rows(i).Cells("inclrate").Tag) = 1 Then
                    PGrid.Rows(i).Cells("Inclrate").Value = Decimal.Round(CDec(DT.Rows(i)("inclrate")), 4)
                    PGrid.Rows(i).Cells(Inclrate.Name).ToolTipText = Decimal.Round(CDec(DT.Rows(i)("inclrate")), 4)
                End If
                If PGrid.Rows(i).Cells("Weightscale").Tag = 0 Then PGrid.Rows(i).Cells("Weight").ReadOnly = True Else PGrid.Rows(i).Cells("Weight").ReadOnly = False
                PGrid.Rows(i).Cells("BatchNO").Value = DT.Rows(i)("BatchNO")
                ' The cell shows the batch number text; its Tag keeps the Master_BatchList ID that
                ' the later batch lookups use.
                PGrid.Rows(i).Cells("BatchNO").Tag = DT.Rows(i)("BatchID")
                If PGrid.Rows(i).Tag = 0 Then
                    PGrid.Rows(i).Cells("BatchNO").Value = "BASE"
                    PGrid.Rows(i).Cells(Barcode.Name).Value = DT.Rows(i)("BarCode")
                End If
                ' The product ID goes in the Tag now; the cell's value becomes the product name
                ' further down.
                PGrid.Rows(i).Cells("Product").Tag = DT.Rows(i)("PRODUCT")

                Try
                    ' The company comes from the product first. Lines with a batch ID replace it
                    ' with the batch's company further down.
                    PGrid.Rows(i).Cells("Company").Tag = General_Class.SingleString("Select Company From Master_Product where ID='" & DT.Rows(i)("Product") & "'")
                    PGrid.Rows(i).Cells("Company").Value = General_Class.SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(i).Cells("Company").Tag) & "'")
                Catch ex As Exception
                End Try
                Try
                    ' The line's PInclRate is kept in the PurchaseRate cell's Tag, while the cell
                    ' itself shows the purchase rate.
                    PGrid.Rows(i).Cells(PurchaseRate.Name).Tag = Val(DT.Rows(i)("PInclRate"))
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(i).Cells("BDescription").Value = General_Class.SingleString("Select BDescription From Master_BatchList where ID='" & DT.Rows(i)("BatchID") & "'")
                    PGrid.Rows(i).Cells("BWeight").Value = General_Class.SingleString("Select BWeight From Master_BatchList where ID='" & DT.Rows(i)("BatchID") & "'")
                Catch ex As Exception
                End Try
                Try
                    ' The Tag holds the batch master's free quantity; the cell value is set from
                    ' the quantity stored on the line.
                    PGrid.Rows(i).Cells(FreeProductQty.Name).Tag = General_Class.SingleInteger("Select FreeProductQty From Master_BatchList where ID='" & DT.Rows(i)("BatchID") & "'", False)
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(i).Cells(Inc_GrossVat.Name).Value = DT.Rows(i)("Inc_GrossRate")
                    PGrid.Rows(i).Cells(Inc_GrossDiscount.Name).Value = DT.Rows(i)("Inc_GrossDiscount")
                    PGrid.Rows(i).Cells(Inc_Rate.Name).Value = DT.Rows(i)("Inc_Rate")
                Catch ex As Exception
                End Try
                PGrid.Rows(i).Cells("Benefit").Value = General_Class.SingleString("SELECT NAME FROM Master_Benefit WHERE ID IN ( SELECT BenefitName FROM Master_Product WHERE ID='" & DT.Rows(i)("Product") & "')")
                PGrid.Rows(i).Cells("Location").Value = General_Class.SingleString("SELECT NAME FROM Master_Location WHERE ID IN ( SELECT Location FROM Master_Product WHERE ID='" & DT.Rows(i)("Product") & "')")
                PGrid.Rows(i).Cells("Product").Value = General_Class.SingleString("Select Name From Master_Product  Where ID='" & DT.Rows(i)("Product") & "'")
                ' Stock shown is the product's quantity for products without batches, otherwise
                ' the batch's quantity.
                If PGrid.Rows(i).Tag = 0 Then
                    PGrid.Rows(i).Cells("BALANCEQTY").Value = General_Class.SingleDouble("Select Quantity From Master_Product Where ID='" & DT.Rows(i)("Product") & "'")
                Else
                    PGrid.Rows(i).Cells("BALANCEQTY").Value = General_Class.SingleDouble("Select Quantity From Master_Batchlist Where ID='" & DT.Rows(i)("BatchID") & "'")
                End If
                PGrid.Rows(i).Cells("Package").Value = DT.Rows(i)("Package")
                PGrid.Rows(i).Cells("DiscountRate").Value = Val(Decimal.Round(CDec(DT.Rows(i)("DiscountRate")), 4))
                PGrid.Rows(i).Cells("DiscountAmount").Value = Val(Decimal.Round(CDec(DT.Rows(i)("DiscountAmount")), 4))
                PGrid.Rows(i).Cells("PurchaseRate").Value = Val(Decimal.Round(CDec(DT.Rows(i)("PurchaseRate")), 4))
                PGrid.Rows(i).Cells("MRPRate").Value = Val(Decimal.Round(CDec(DT.Rows(i)("MRPRate")), 4))
                PGrid.Rows(i).Cells("SalesRate").Value = Val(Decimal.Round(CDec(DT.Rows(i)("SalesRate")), 4))
                ' The Tax cell's Tag holds the tax account ID. Its value shows that account's
                ' name, and the TaxAmount Tag gets the account's TaxRate.
                PGrid.Rows(i).Cells("Tax").Tag = Val(Decimal.Round(CDec(DT.Rows(i)("Tax")), 4))
                PGrid.Rows(i).Cells("inclrate").Value = Val(Decimal.Round(CDec(DT.Rows(i)("inclrate")), 4))
                PGrid.Rows(i).Cells("Tax").Value = General_Class.SingleString("Select Name From Master_Account Where ID='" & DT.Rows(i)("Tax") & "'")
                PGrid.Rows(i).Cells("Gross").Value = Val(Decimal.Round(CDec(DT.Rows(i)("Gross")), 4))
                PGrid.Rows(i).Cells("TaxAmount").Value = Val(Decimal.Round(CDec(DT.Rows(i)("TaxAmount")), 4))
                PGrid.Rows(i).Cells("TAXAmount").Tag = General_Class.SingleDouble("Select TaxRate From Master_Account Where ID='" & DT.Rows(i)("Tax") & "'")

                PGrid.Rows(i).Cells("Quantity").Value = Val(Decimal.Round(CDec(DT.Rows(i)("Quantity")), 4))
                PGrid.Rows(i).Cells("Pricelist").Value = DT.Rows(i)("BPricelist")
                ' Sales orders and delivery notes take the quantity recorded in Orderreport for
                ' this body line ID. They also record VNo as the line's source voucher.
                If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then
                    Dim OrderQty As Decimal = General_Class.SingleDecimal("Select Quantity From Orderreport Where VNo=@vno And ID='" & DT.Rows(i)("ID") & "'", "@vno", VNo)
                    PGrid.Rows(i).Cells("Quantity").Value = OrderQty
                    PGrid.Rows(i).Cells("OrderDeliveryVNo").Value = VNo
                End If
                PGrid.Rows(i).Cells("UnitQty").Value = DT.Rows(i)("UnitQty")
                ' The Unit column holds a Master_Pricelist ID. UnitQty's Tag is that entry's Qty,
                ' and the cell shows the name of the unit that entry points to.
                PGrid.Rows(i).Cells("UnitQty").Tag = General_Class.SingleInteger("Select Qty From  Master_Pricelist Where ID='" & DT.Rows(i)("Unit") & "'", False)
                PGrid.Rows(i).Cells("Unit").Tag = DT.Rows(i)("Unit")
                PGrid.Rows(i).Cells("Unit").Value = General_Class.SingleString("Select (Select Name From Master_Unit Where ID=P.Unit) From  Master_Pricelist P Where ID='" & DT.Rows(i)("Unit") & "'")
                PGrid.Rows(i).Cells("FreeProduct").Value = DT.Rows(i)("FreeProductName")
                PGrid.Rows(i).Cells("FreeProduct").Tag = DT.Rows(i)("FreeProduct")
                PGrid.Rows(i).Cells("Salesman").Value = DT.Rows(i)("SalesmanName")
                PGrid.Rows(i).Cells("Salesman").Tag = DT.Rows(i)("Salesman")
                PGrid.Rows(i).Cells("weightscale").Value = DT.Rows(i)("weightscale")
                PGrid.Rows(i).Cells("weight").Value = DT.Rows(i)("weight")
                PGrid.Rows(i).Cells("othercostrate1").Value = Val(Decimal.Round(CDec(DT.Rows(i)("othercostrate1")), 4))
                PGrid.Rows(i).Cells("othercostamount1").Value = Val(Decimal.Round(CDec(DT.Rows(i)("othercostamount1")), 4))
                PGrid.Rows(i).Cells("othercostrate2").Value = DT.Rows(i)("othercostrate2")
                PGrid.Rows(i).Cells("othercostamount2").Value = DT.Rows(i)("othercostamount2")
                PGrid.Rows(i).Cells("FreeProductQty").Value = Val(Decimal.Round(CDec(DT.Rows(i)("FreeProductQty")), 4))
                PGrid.Rows(i).Cells("NetAmount").Value = Val(Decimal.Round(CDec(DT.Rows(i)("NetAmount")), 4))
                Try
                    PGrid.Rows(i).Cells("Deductionrate1").Value = Val(Decimal.Round(CDec(DT.Rows(i)("Deductionrate1")), 4))
                    PGrid.Rows(i).Cells("Deductionamount1").Value = Val(Decimal.Round(CDec(DT.Rows(i)("Deductionamount1")), 4))
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(i).Cells("Remarks2").Value = DT.Rows(i)("Remarks2")
                Catch ex As Exception
                End Try
                Try
                    PGrid.Rows(i).Cells("Deductionrate2").Value = Val(Decimal.Round(CDec(DT.Rows(i)("Deductionrate2")), 4))
                    PGrid.Rows(i).Cells("Deductionamount2").Value = Val(Decimal.Round(CDec(DT.Rows(i)("Deductionamount2")), 4))
                Catch ex As Exception
                End Try
                Try
                    ' Only lines with a batch get the batch attributes, and the company is then
                    ' taken from the batch's Companyname.
                    If Not (IsDBNull(DT.Rows(i)("BatchID"))) Then
                        PGrid.Rows(i).Cells("BSize").Value = DT.Rows(i)("BSize")
                        PGrid.Rows(i).Cells("Company").Tag = General_Class.SingleString("Select Companyname From Master_BatchList where ID='" & DT.Rows(i)("BatchID") & "'")
                        PGrid.Rows(i).Cells("Company").Value = General_Class.SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(i).Cells("Company").Tag) & "'")
                        PGrid.Rows(i).Cells("Remarks1").Value = DT.Rows(i)("Remarks1")
                        PGrid.Rows(i).Cells("BColor").Value = DT.Rows(i)("BColor")
                        PGrid.Rows(i).Cells("BStyle").Value = DT.Rows(i)("BStyle")
                        PGrid.Rows(i).Cells("BPattern").Value = DT.Rows(i)("BPattern")

                    End If
                Catch ex As Exception
                End Try
                ' The batch weight is appended to the product description below.
                Dim Weight As String = ""
                Try
                    Weight = General_Class.SingleString("Select BWeight From Master_BatchList where ID='" & DT.Rows(i)("BatchID") & "'")
                Catch ex As Exception

                End Try
                Try
                    ' The term is overwritten on each line, so the last line's term remains.
                    LTERM.Text = DT.Rows(i)("TERM")
                Catch ex As Exception
                End Try
                PGrid.Rows(i).Cells("Description").Value = General_Class.SingleString("Select Description From Master_Product Where ID='" & DT.Rows(i)("Product") & "'") & Weight
                ' Order and delivery-note lines carry a changed quantity, so each row and the
                ' totals are recalculated instead of relying on the stored amounts.
                If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then
                    RowSummations(i, "")
                    Summations("")
                End If
            Next
        Catch ex As Exception
            ' Any unhandled error empties the grid and leaves without computing totals or showing
            ' the account.
            PGrid.Rows.Clear() : MsgBox(ex.Message) : Exit Sub
        Finally
        End Try
        ' Totals are built from the loaded values in View mode.
        Summations("View")
        Try
            ' The account block is rebuilt from TAccount.Tag as name, full name, Address1 and City
            ' on separate lines, followed by the party's balance.
            TAccount.Text = General_Class.SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")
            LAcccountinformation.Text = General_Class.SingleString("Select Name from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
            LAcccountinformation.Text = LAcccountinformation.Text & General_Class.SingleString("Select FullName from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
            LAcccountinformation.Text = LAcccountinformation.Text & General_Class.SingleString("Select Address1 from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
            LAcccountinformation.Text = LAcccountinformation.Text & General_Class.SingleString("Select City from Master_Account Where ID='" & TAccount.Tag & "'")
            Balanceinfo()
        Catch ex As Exception
        End Try
        ' Load_Netcharges returns the stored charges as "`"-separated fields in "~"-ended records,
        ' or the unsaved ones when none are stored. Save_Netcharges reads them back from here.
        NetchargeLBL.AccessibleDescription = Load_Netcharges()
        Try
            PGrid.Focus()
            ' The cursor goes to the grid's new row, in the Barcode column when it is shown,
            ' otherwise in Product.
            If Barcode.Visible Then
                PGrid.CurrentCell = PGrid.Rows(PGrid.NewRowIndex).Cells(Barcode.Name)
            ElseIf Product.Visible Then
                PGrid.CurrentCell = PGrid.Rows(PGrid.NewRowIndex).Cells(Product.Name)
            End If
        Catch ex As Exception
        End Try
        ' The cash-receipt handler runs with no sender so the figures that depend on the loaded
        ' receipt are recomputed.
        TCashreceipt_TextChanged(Nothing, Nothing)
    End Sub
End Class

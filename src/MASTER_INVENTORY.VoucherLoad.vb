Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO.Ports
Imports System.ComponentModel
Imports CarlosAg.ExcelXmlWriter
Imports System.Drawing.Printing

Partial Public Class MASTER_INVENTORY
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads voucher VNo from the TableName_Header and TableName_Body tables into PGrid and the
    ''' header controls, with one grid row for each body line in body ID order. Only whether OrderNo
    ''' is empty matters: when it is not, the lines are limited to IDs that Orderreport holds for
    ''' the same VNo.
    ''' </summary>
    Sub VIEWRowAdd(ByVal TableName As String, ByVal VNo As String, Optional ByVal OrderNo As String = "")
        Try
            ' Clearing first makes the loop index i equal the grid index of each added row, and
            ' every PGrid.Rows(i) below relies on that.
            PGrid.Rows.Clear()
            Dim ExtraFilter As String = ""
            If OrderNo <> "" Then ExtraFilter = " And SB.ID In (Select ID From Orderreport Where VNo='" & Replace(VNo, "'", "''") & "')"
            ' The Where on SH.VNo keeps only lines whose header has this VNo, despite the Right
            ' Join. Nullable numbers are wrapped in IsNull so Decimal.Round below gets 0 rather
            ' than DBNull. Each batch attribute is the name found for the batch row's Min size,
            ' pattern, style or colour, and is empty when there is none.
            DT = Get_Datatable("Select IsNull(SB.Remarks1,'') as Remarks1,SB.ID,SH.PointsCustomer, SB.Product ,IsNull(sb.inclrate,0) As inclrate,Sb.Weightscale,sb.weight,SH.TowardsVNo,SH.Pricelist,SB.Pricelist as BPriceList,IsNull(SB.Gross,0) As Gross,SB.Package,SB.BatchNo as BatchID,(Select BatchNo From Master_BatchList Where ID=SB.BatchNo) as BatchNo,IsNull(SB.DiscountRate,0) As DiscountRate,IsNull(SB.DiscountAmount,0)  As DiscountAmount,IsNull(SB.PurchaseRate,0)  As PurchaseRate,IsNull(SB.MRPRate,0)  As  MRPRate,IsNull(SB.SalesRate,0)  As SalesRate,IsNull(SB.Quantity,0)  As Quantity,SB.Unit,IsNull(SB.UnitQty,0)  As  UnitQty,(Select Name From Master_Product Where ID=SB.FreeProduct) As FreeProductName,IsNull((Select Name From Master_Size Where ID=(Select Min(Size) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BSize,IsNull((Select Name From Master_Pattern Where ID=(Select Min(Pattern) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BPattern,IsNull((Select Name From Master_Style Where ID=(Select Min(Style) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BStyle,IsNull((Select Name From Master_Color Where ID=(Select Min(Color) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BColor,(Select Name From Master_Account Where ID=SB.Salesman) As SalesmanName,SB.FreeProduct,SB.Salesman,IsNull(SB.FreeProductQty,0)  As FreeProductQty ,IsNull(SB.TAX,0) As TAX,IsNull(SB.TAXAmount,0)  As TAXAmount,IsNull(SB.NetAmount,0) As NetAmount,SH.Account,SH.Salesman As HSalesman,SH.Doctor,SH.Patient ,SH.Date,isnull(sb.othercostrate1,0) as othercostrate1,isnull(sb.othercostrate2,0) as othercostrate2,isnull(sb.othercostamount1,0) as othercostamount1,isnull(sb.othercostamount2,0) as othercostamount2,IsNull(sh.UserName,0) as UserName From " & TableName & "_Header SH Right Join " & TableName & "_Body SB On SH.VNo =SB.VNo Where SH.VNo='" & Replace(VNo, "'", "''") & "' " & ExtraFilter & " Order By sb.ID")
            ' With no lines, Exit Sub leaves before the Summations("View") and Load_Netcharges
            ' steps that follow End Try, so those run only when lines were found.
            If DT.Rows.Count = 0 Then ViewData = True : Exit Sub
            For i As Integer = 0 To DT.Rows.Count - 1
                ' The flag is True only during the Rows.Add of the last line and is reset straight
                ' after. For example, with 3 lines it is True only while the row for i = 2 is
                ' added.
                If DT.Rows.Count - 1 = i Then AddingLastLoadedRow = True
                PGrid.Rows.Add() : AddingLastLoadedRow = False
                Grid_Row_Clear(i)
                ' The header controls are rewritten on every pass from the joined header columns,
                ' which are the same on every line, so they end with that one header's values.
                TDate.Value = DT.Rows(i)("Date")
                TAccount.Tag = DT.Rows(i)("Account")
                TSalesman.Tag = DT.Rows(i)("HSalesman")
                TPatient.Tag = DT.Rows(i)("Patient")
                TDoctor.Tag = DT.Rows(i)("Doctor")
                TPricelist.Text = DT.Rows(i)("Pricelist")
                TTowardsvno.Text = DT.Rows(i)("Towardsvno")
                ' This reads the form's TABLE header for TInvoice.Text, not the TableName and VNo
                ' parameters.
                NetchargeLBL.Text = SingleDouble("Select IsNull(Netcharges,0) From  " & TABLE & "_Header Where VNO='" & Replace(TInvoice.Text, "'", "''") & "'")
                TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(i)("Account") & "'")
                TSalesman.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(i)("HSalesman") & "'")
                TDoctor.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(i)("Doctor") & "'")
                TPatient.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(i)("Patient") & "'")

                ' The row Tag holds the product's Batch flag. Below, 0 makes BatchNO show "BASE"
                ' and makes the balance come from the product rather than the batch.
                PGrid.Rows(i).Tag = SingleInteger("Select Batch From Master_Product Where ID='" & DT.Rows(i)("Product") & "'", False)
                PGrid.Rows(i).Cells("Weightscale").Tag = SingleInteger("Select Weightscale From Master_Product Where ID='" & DT.Rows(i)("Product") & "'", False)
                PGrid.Rows(i).Cells("inclrate").Tag = SingleInteger("Select inclrate From Master_Product Where ID='" & DT.Rows(i)("Product") & "'", False)
                ' Only products whose inclrate flag is 1 get the saved rate and tooltip here; the
                ' cell value is set again further down for every row.
                If Val(PGrid.Rows(i).Cells("inclrate").Tag) = 1 Then
                    PGrid.Rows(i).Cells("Inclrate").Value = Decimal.Round(DT.Rows(i)("inclrate"), 4)
                    PGrid.Rows(i).Cells("Inclrate").ToolTipText = Decimal.Round(DT.Rows(i)("inclrate"), 4)
                End If
                ' Weight stays editable only for products whose Weightscale is not 0.
                If PGrid.Rows(i).Cells("Weightscale").Tag = 0 Then PGrid.Rows(i).Cells("Weight").ReadOnly = True Else PGrid.Rows(i).Cells("Weight").ReadOnly = False

                PGrid.Rows(i).Cells("BatchNO").Value = DT.Rows(i)("BatchNO")
                PGrid.Rows(i).Cells("BatchNO").Tag = DT.Rows(i)("BatchID")
                ' BatchNO.Tag keeps the stored batch ID even when the text is replaced by "BASE".
                If PGrid.Rows(i).Tag = 0 Then PGrid.Rows(i).Cells("BatchNO").Value = "BASE"

                PGrid.Rows(i).Cells("Product").Tag = DT.Rows(i)("PRODUCT")
                ' The company lookup has its own Try, so a failure leaves the company blank and
                ' loading goes on. For batch lines it is replaced further down by the batch's
                ' company.
                Try
                    PGrid.Rows(i).Cells("Company").Tag = SingleString("Select Company From Master_Product where ID='" & DT.Rows(i)("Product") & "'")
                    PGrid.Rows(i).Cells("Company").Value = SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(i).Cells("Company").Tag) & "'")
                Catch ex As Exception
                End Try
                PGrid.Rows(i).Cells("Benefit").Value = SingleString("SELECT NAME FROM Master_Benefit WHERE ID IN ( SELECT BenefitName FROM Master_Product WHERE ID='" & DT.Rows(i)("Product") & "')")
                PGrid.Rows(i).Cells("Location").Value = SingleString("SELECT NAME FROM Master_Location WHERE ID IN ( SELECT Location FROM Master_Product WHERE ID='" & DT.Rows(i)("Product") & "')")

                PGrid.Rows(i).Cells("Product").Value = SingleString("Select Name From Master_Product  Where ID='" & DT.Rows(i)("Product") & "'")
                ' The balance is the product's stock when the product has no batches, else the
                ' stock of this line's batch.
                If PGrid.Rows(i).Tag = 0 Then
                    PGrid.Rows(i).Cells("BALANCEQTY").Value = SingleDouble("Select Quantity From Master_Product Where ID='" & DT.Rows(i)("Product") & "'")
                Else
                    PGrid.Rows(i).Cells("BALANCEQTY").Value = SingleDouble("Select Quantity From Master_Batchlist Where ID='" & DT.Rows(i)("BatchID") & "'")
                End If

                PGrid.Rows(i).Cells("Package").Value = DT.Rows(i)("Package")
                ' Each amount is rounded to 4 places and Val turns it into a Double. For example,
                ' 12.345678 becomes 12.3457.
                PGrid.Rows(i).Cells("DiscountRate").Value = Val(Decimal.Round(DT.Rows(i)("DiscountRate"), 4))
                PGrid.Rows(i).Cells("DiscountAmount").Value = Val(Decimal.Round(DT.Rows(i)("DiscountAmount"), 4))
                PGrid.Rows(i).Cells("PurchaseRate").Value = Val(Decimal.Round(DT.Rows(i)("PurchaseRate"), 4))
                PGrid.Rows(i).Cells("MRPRate").Value = Val(Decimal.Round(DT.Rows(i)("MRPRate"), 4))
                PGrid.Rows(i).Cells("SalesRate").Value = Val(Decimal.Round(DT.Rows(i)("SalesRate"), 4))
                ' Tax.Tag keeps the tax account ID while the cell shows its name; TAXAmount.Tag
                ' receives that account's TaxRate.
                PGrid.Rows(i).Cells("Tax").Tag = Val(Decimal.Round(DT.Rows(i)("Tax"), 4))
                PGrid.Rows(i).Cells("inclrate").Value = Val(Decimal.Round(DT.Rows(i)("inclrate"), 4))
                PGrid.Rows(i).Cells("Tax").Value = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(i)("Tax") & "'")
                PGrid.Rows(i).Cells("Gross").Value = Val(Decimal.Round(DT.Rows(i)("Gross"), 4))
                PGrid.Rows(i).Cells("TaxAmount").Value = Val(Decimal.Round(DT.Rows(i)("TaxAmount"), 4))
                PGrid.Rows(i).Cells("TAXAmount").Tag = SingleDouble("Select TaxRate From Master_Account Where ID='" & DT.Rows(i)("Tax") & "'")
                PGrid.Rows(i).Cells("Quantity").Value = Val(Decimal.Round(DT.Rows(i)("Quantity"), 4))
                PGrid.Rows(i).Cells("Pricelist").Value = DT.Rows(i)("BPricelist")
                ' For sales orders and delivery notes, the quantity is taken from Orderreport's
                ' entry with this line's ID, not from the body. The source VNo goes into
                ' OrderDeliveryVNo, and TInvoice is given a number from InvoiceID on each pass.
                If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then
                    Dim OrderQty As Decimal = SingleDecimal("Select Quantity From Orderreport Where VNo='" & Replace(VNo, "'", "''") & "' And ID='" & DT.Rows(i)("ID") & "'")
                    PGrid.Rows(i).Cells("Quantity").Value = OrderQty
                    PGrid.Rows(i).Cells("OrderDeliveryVNo").Value = VNo
                    TInvoice.Text = InvoiceID(SalesType.Text, TABLE + "_Header", Val(BTN_Local_UserID.Tag), "", CInt(Val(TAccount.Tag)), Format(TDate.Value, "dd/MM/yy"), "")
                End If
                PGrid.Rows(i).Cells("UnitQty").Value = DT.Rows(i)("UnitQty")
                ' Unit.Tag holds the Master_Pricelist ID and UnitQty.Tag that entry's Qty. The
                ' unit name shown is looked up through the entry's Unit.
                PGrid.Rows(i).Cells("UnitQty").Tag = SingleInteger("Select Qty From  Master_Pricelist Where ID='" & DT.Rows(i)("Unit") & "'", False)
                PGrid.Rows(i).Cells("Unit").Tag = DT.Rows(i)("Unit")
                PGrid.Rows(i).Cells("Unit").Value = SingleString("Select (Select Name From Master_Unit Where ID=P.Unit) From  Master_Pricelist P Where ID='" & DT.Rows(i)("Unit") & "'")
                PGrid.Rows(i).Cells("FreeProduct").Value = DT.Rows(i)("FreeProductName")
                PGrid.Rows(i).Cells("FreeProduct").Tag = DT.Rows(i)("FreeProduct")
                PGrid.Rows(i).Cells("Salesman").Value = DT.Rows(i)("SalesmanName")
                PGrid.Rows(i).Cells("Salesman").Tag = DT.Rows(i)("Salesman")
                PGrid.Rows(i).Cells("weightscale").Value = DT.Rows(i)("weightscale")
                PGrid.Rows(i).Cells("weight").Value = DT.Rows(i)("weight")
                PGrid.Rows(i).Cells("othercostrate1").Value = Val(Decimal.Round(DT.Rows(i)("othercostrate1"), 4))
                PGrid.Rows(i).Cells("othercostamount1").Value = Val(Decimal.Round(DT.Rows(i)("othercostamount1"), 4))
                ' Other cost rate and amount 2 are copied as stored, without the 4-place rounding
                ' applied to cost 1.
                PGrid.Rows(i).Cells("othercostrate2").Value = DT.Rows(i)("othercostrate2")
                PGrid.Rows(i).Cells("othercostamount2").Value = DT.Rows(i)("othercostamount2")
                PGrid.Rows(i).Cells("FreeProductQty").Value = Val(Decimal.Round(DT.Rows(i)("FreeProductQty"), 4))
                PGrid.Rows(i).Cells("NetAmount").Value = Val(Decimal.Round(DT.Rows(i)("NetAmount"), 4))
                PointsIDLbl.Tag = DT.Rows(i)("PointsCustomer")
                ' An exception in this block skips only its remaining assignments; the points
                ' name, description and user still load.
                Try
                    PGrid.Rows(i).Cells("BSize").Value = DT.Rows(i)("BSize")
                    ' A line with a batch takes its company from the batch's Companyname,
                    ' replacing the product's company set earlier.
                    If Val(DT.Rows(i)("BatchID")) <> 0 Then
                        PGrid.Rows(i).Cells("Company").Tag = SingleString("Select Companyname From Master_BatchList where ID='" & DT.Rows(i)("BatchID") & "'")
                        PGrid.Rows(i).Cells("Company").Value = SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(i).Cells("Company").Tag) & "'")
                    End If
                    PGrid.Rows(i).Cells("Remarks1").Value = DT.Rows(i)("Remarks1")
                    PGrid.Rows(i).Cells("BColor").Value = DT.Rows(i)("BColor")
                    PGrid.Rows(i).Cells("BStyle").Value = DT.Rows(i)("BStyle")
                    PGrid.Rows(i).Cells("BPattern").Value = DT.Rows(i)("BPattern")
                Catch ex As Exception
                End Try
                ' The points customer is set again on every line, so it ends with the last line's
                ' value.
                PointsIDLbl.Text = SingleString("Select Name From Master_Account Where ID='" & PointsIDLbl.Tag & "'")
                PGrid.Rows(i).Cells("Description").Value = SingleString("Select Description From Master_Product Where ID='" & DT.Rows(i)("Product") & "'")
                ' The user who saved the voucher is read from the first line only.
                If i = 0 Then BTN_Local_UserID.Tag = DT.Rows(i)("Username") : BTN_Local_UserID.Text = SingleString("select Name from Master_User where Id='" & DT.Rows(i)("Username") & "'")
                ' Sales order and delivery note lines are totalled as each one loads, because
                ' their quantities come from Orderreport; Summations("View") still runs after the
                ' loop for every voucher type.
                If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then RowSummations(i, "") : Summations("")
            Next
        Catch ex As Exception
            ' An exception ends the loop early, but the steps after End Try still run, so the
            ' totals cover only the lines loaded so far.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
        ' These final steps run whether loading succeeded or stopped on an exception.
        Summations("View")
        NetchargeLBL.AccessibleDescription = Load_Netcharges()
        ' The single-line entry boxes are emptied so they do not carry values into the loaded
        ' voucher.
        TBatchNo.Text = "" : TQuantity.Text = "" : TMRP.Text = "" : TDiscount.Text = "" : TRate.Text = ""
    End Sub
    ''' <summary>
    ''' Rounds six amount cells of the row to 4 places. Val turns empty or non-numeric text into 0.
    ''' Decimal.Round rounds midpoints to even, so 1.23445 becomes 1.2344 and 2.718281 becomes
    ''' 2.7183.
    ''' </summary>
    Sub Roundof_info(ByVal RN As Integer, ByVal Rnd As Integer)
        PGrid.Rows(RN).Cells("NetAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("NetAmount").Value)), 4)
        PGrid.Rows(RN).Cells("TAXAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("TAXAmount").Value)), 4)
        PGrid.Rows(RN).Cells("DiscountAmount").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("DiscountAmount").Value)), 4)
        PGrid.Rows(RN).Cells("Inclrate").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("Inclrate").Value)), 4)
        PGrid.Rows(RN).Cells("GROSS").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("GROSS").Value)), 4)
        PGrid.Rows(RN).Cells("SalesRate").Value = Decimal.Round(CDec(Val(PGrid.Rows(RN).Cells("SalesRate").Value)), 4)
    End Sub

End Class

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports System.IO.StringReader
Imports System.Drawing.Printing
Partial Public Class Master_Sales
    Inherits System.Windows.Forms.Form
#Region "VIEW"
    ''' <summary>
    ''' Fills the grid and header fields from one saved voucher in TableName's header and body
    ''' tables. One joined query returns every body row together with its header values. The loop
    ''' then adds a grid row per record, fills its cells, and looks up names, stock and rates by ID
    ''' with one query each. An empty result sets ViewData and returns with the grid cleared. Any
    ''' error clears the grid, shows the message and returns before the totals and net charges load.
    ''' </summary>
    Sub VIEWRowAdd(ByVal TableName As String, ByVal VNo As String, Optional ByVal OrderNo As String = "")
        Try
            PGrid.Rows.Clear()
            Dim SafeVNo As String = Replace(VNo, "'", "''")
            Dim FilterCondition As String = ""
            ' When OrderNo is not blank, only body rows whose ID is listed in Orderreport under
            ' the same VNo are loaded.
            Dim OrderFilter As Boolean = OrderNo <> ""
            If OrderFilter = True Then FilterCondition = " And SB.ID In (Select ID From Orderreport Where VNo='" & SafeVNo & "')"

            ' The WHERE on SH.VNo drops body rows that have no header, so this Right Join returns
            ' the same rows as an inner join. Rows come in body ID order. IsNull turns missing
            ' numbers into 0, so the rounding below never meets DBNull.
            DT = Get_Datatable("Select IsNull(SB.Remarks1,'') as Remarks1,SB.ID,SH.PointsCustomer, SB.Product ,IsNull(sb.inclrate,0) As inclrate,Sb.Weightscale,sb.weight,SH.TowardsVNo,SH.Pricelist,SB.Pricelist as BPriceList,IsNull(SB.Gross,0) As Gross,SB.Package,SB.BatchNo as BatchID,(Select BatchNo From Master_BatchList Where ID=SB.BatchNo) as BatchNo,IsNull(SB.DiscountRate,0) As DiscountRate,IsNull(SB.DiscountAmount,0)  As DiscountAmount,IsNull(SB.PurchaseRate,0)  As PurchaseRate,IsNull(SB.MRPRate,0)  As  MRPRate,IsNull(SB.SalesRate,0)  As SalesRate,IsNull(SB.Quantity,0)  As Quantity,SB.Unit,IsNull(SB.UnitQty,0)  As  UnitQty,(Select Name From Master_Product Where ID=SB.FreeProduct) As FreeProductName,IsNull((Select Name From Master_Size Where ID=(Select Min(Size) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BSize,IsNull((Select Name From Master_Pattern Where ID=(Select Min(Pattern) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BPattern,IsNull((Select Name From Master_Style Where ID=(Select Min(Style) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BStyle,IsNull((Select Name From Master_Color Where ID=(Select Min(Color) From Master_BatchList  Where SB.BatchNo =ID)),'') AS BColor,(Select Name From Master_Account Where ID=SB.Salesman) As SalesmanName,SB.FreeProduct,SB.Salesman,IsNull(SB.FreeProductQty,0)  As FreeProductQty ,IsNull(SB.TAX,0) As TAX,IsNull(SB.TAXAmount,0)  As TAXAmount,IsNull(SB.NetAmount,0) As NetAmount,SH.Account,SH.Salesman As HSalesman,SH.Doctor,SH.Patient ,SH.Date,isnull(sb.othercostrate1,0) as othercostrate1,isnull(sb.othercostrate2,0) as othercostrate2,isnull(sb.othercostamount1,0) as othercostamount1,isnull(sb.othercostamount2,0) as othercostamount2,IsNull(sh.UserName,0) as UserName From " & TableName & "_Header SH Right Join " & TableName & "_Body SB On SH.VNo =SB.VNo Where SH.VNo='" & SafeVNo & "' " & FilterCondition & " Order By sb.ID")
            ' ViewData True tells the caller that no voucher with this number exists.
            If DT.Rows.Count = 0 Then
                ViewData = True
                Exit Sub
            End If

            For I As Integer = 0 To DT.Rows.Count - 1
                ' AddingLastLoadedRow is True only while the final record's row is added, and is
                ' reset right after.
                If DT.Rows.Count - 1 = I Then AddingLastLoadedRow = True
                PGrid.Rows.Add()
                AddingLastLoadedRow = False
                Grid_Row_Clear(I)
                ' Header values are written again for every row. All rows share one header through
                ' the join, so the result equals writing them once.
                TDate.Value = DT.Rows(I).Item("Date")
                TAccount.Tag = DT.Rows(I).Item("Account")
                TSalesman.Tag = DT.Rows(I).Item("HSalesman")
                TPatient.Tag = DT.Rows(I).Item("Patient")
                TDoctor.Tag = DT.Rows(I).Item("Doctor")

                TPricelist.Text = DT.Rows(I).Item("Pricelist").ToString

                TTowardsvno.Text = DT.Rows(I).Item("Towardsvno").ToString
                ' Net charges are read from the form's TABLE header for the number in TInvoice,
                ' not from TableName.
                NetchargeLBL.Text = SingleDouble("Select IsNull(Netcharges,0) From  " & TABLE & "_Header Where VNO='" & Replace(TInvoice.Text, "'", "''") & "'")

                TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I).Item("Account") & "'")
                TSalesman.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I).Item("HSalesman") & "'")
                TDoctor.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I).Item("Doctor") & "'")
                TPatient.Text = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I).Item("Patient") & "'")


                ' The row Tag holds the product's Batch flag. A value of 0 makes the batch cell
                ' read "BASE" and takes the balance from the product instead of the batch list.
                PGrid.Rows(I).Tag = SingleInteger("Select Batch From Master_Product Where ID='" & DT.Rows(I).Item("Product") & "'", False)
                PGrid.Rows(I).Cells("Weightscale").Tag = SingleInteger("Select Weightscale From Master_Product Where ID='" & DT.Rows(I).Item("Product") & "'", False)
                PGrid.Rows(I).Cells("inclrate").Tag = SingleInteger("Select inclrate From Master_Product Where ID='" & DT.Rows(I).Item("Product") & "'", False)
                ' Grid column names ignore case, so "inclrate" and "Inclrate" are one column. Its
                ' value is set again for every row further down, so what this branch adds is the
                ' tooltip for products whose flag is 1.
                If Val(PGrid.Rows(I).Cells("inclrate").Tag) = 1 Then
                    PGrid.Rows(I).Cells("Inclrate").Value = Math.Round(DT.Rows(I).Item("inclrate"), 4)
                    PGrid.Rows(I).Cells("Inclrate").ToolTipText = Math.Round(DT.Rows(I).Item("inclrate"), 4)
                End If

                ' A product whose Weightscale flag is 0 gets a read-only Weight cell.
                If PGrid.Rows(I).Cells("Weightscale").Tag = 0 Then
                    PGrid.Rows(I).Cells("Weight").ReadOnly = True
                Else
                    PGrid.Rows(I).Cells("Weight").ReadOnly = False
                End If


                PGrid.Rows(I).Cells("BatchNO").Value = DT.Rows(I).Item("BatchNO")
                ' The cell shows the batch number text, while its Tag keeps the Master_BatchList
                ' ID used for the balance lookup.
                PGrid.Rows(I).Cells("BatchNO").Tag = DT.Rows(I).Item("BatchID")
                If PGrid.Rows(I).Tag = 0 Then PGrid.Rows(I).Cells("BatchNO").Value = "BASE"
                PGrid.Rows(I).Cells("Product").Tag = DT.Rows(I).Item("PRODUCT")
                Try
                    ' The product's company is used first; when the row has a batch, the batch's
                    ' company replaces it further down. A failed lookup leaves the company blank.
                    PGrid.Rows(I).Cells("Company").Tag = SingleString("Select Company From Master_Product where ID='" & DT.Rows(I).Item("Product") & "'")
                    PGrid.Rows(I).Cells("Company").Value = SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(I).Cells("Company").Tag) & "'")

                Catch ex As Exception

                End Try

                PGrid.Rows(I).Cells("Benefit").Value = SingleString("SELECT NAME FROM Master_Benefit WHERE ID IN ( SELECT BenefitName FROM Master_Product WHERE ID='" & DT.Rows(I).Item("Product") & "')")

                PGrid.Rows(I).Cells("Location").Value = SingleString("SELECT NAME FROM Master_Location WHERE ID IN ( SELECT Location FROM Master_Product WHERE ID='" & DT.Rows(I).Item("Product") & "')")

                PGrid.Rows(I).Cells("Product").Value = SingleString("Select Name From Master_Product  Where ID='" & DT.Rows(I).Item("Product") & "'")
                ' Example: a product with Batch 0 shows Master_Product.Quantity as its balance;
                ' any other flag shows the quantity of the row's batch.
                If PGrid.Rows(I).Tag = 0 Then
                    PGrid.Rows(I).Cells("BALANCEQTY").Value = SingleDouble("Select Quantity From Master_Product Where ID='" & DT.Rows(I).Item("Product") & "'")
                Else
                    PGrid.Rows(I).Cells("BALANCEQTY").Value = SingleDouble("Select Quantity From Master_Batchlist Where ID='" & DT.Rows(I).Item("BatchID") & "'")
                End If
                PGrid.Rows(I).Cells("Package").Value = DT.Rows(I).Item("Package")
                ' Amounts and rates are rounded to four places, so 12.345678 shows as 12.3457.
                PGrid.Rows(I).Cells("DiscountRate").Value = Val(Math.Round(DT.Rows(I).Item("DiscountRate"), 4))
                PGrid.Rows(I).Cells("DiscountAmount").Value = Val(Math.Round(DT.Rows(I).Item("DiscountAmount"), 4))
                PGrid.Rows(I).Cells("PurchaseRate").Value = Val(Math.Round(DT.Rows(I).Item("PurchaseRate"), 4))
                PGrid.Rows(I).Cells("MRPRate").Value = Val(Math.Round(DT.Rows(I).Item("MRPRate"), 4))
                PGrid.Rows(I).Cells("SalesRate").Value = Val(Math.Round(DT.Rows(I).Item("SalesRate"), 4))
                ' The Tax cell keeps the tax account ID in its Tag and the account name as its
                ' value. The TAXAmount Tag keeps that account's TaxRate.
                PGrid.Rows(I).Cells("Tax").Tag = Val(Math.Round(DT.Rows(I).Item("Tax"), 4))
                PGrid.Rows(I).Cells("inclrate").Value = Val(Math.Round(DT.Rows(I).Item("inclrate"), 4))

                PGrid.Rows(I).Cells("Tax").Value = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(I).Item("Tax") & "'")
                PGrid.Rows(I).Cells("Gross").Value = Val(Math.Round(DT.Rows(I).Item("Gross"), 4))
                PGrid.Rows(I).Cells("TaxAmount").Value = Val(Math.Round(DT.Rows(I).Item("TaxAmount"), 4))
                PGrid.Rows(I).Cells("TAXAmount").Tag = SingleDouble("Select TaxRate From Master_Account Where ID='" & DT.Rows(I).Item("Tax") & "'")
                PGrid.Rows(I).Cells("Quantity").Value = Val(Math.Round(DT.Rows(I).Item("Quantity"), 4))
                PGrid.Rows(I).Cells("Pricelist").Value = DT.Rows(I).Item("BPricelist")
                ' When loading from a sales order or delivery note, each quantity is replaced by
                ' the Orderreport quantity for that body ID. The source number goes in
                ' OrderDeliveryVNo, and TInvoice receives a new number from InvoiceID, so the
                ' loaded lines become a new voucher of the current sales type. Row and footer sums
                ' are recomputed after each such row.
                If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then
                    Dim OQty = SingleDecimal("Select Quantity From Orderreport Where VNo='" & SafeVNo & "' And ID='" & DT.Rows(I).Item("ID") & "'")
                    PGrid.Rows(I).Cells("Quantity").Value = OQty
                    PGrid.Rows(I).Cells("OrderDeliveryVNo").Value = VNo
                    TInvoice.Text = InvoiceID(SalesType.Text, TABLE & "_Header", Val(BTN_Local_UserID.Tag), "", CInt(Val(TAccount.Tag)), Format(TDate.Value, "dd/MM/yy"), "")
                End If
                PGrid.Rows(I).Cells("UnitQty").Value = DT.Rows(I).Item("UnitQty")
                ' The body's Unit field holds a Master_Pricelist ID. The UnitQty Tag gets that
                ' entry's Qty, and the Unit cell shows the name of its unit.
                PGrid.Rows(I).Cells("UnitQty").Tag = SingleInteger("Select Qty From  Master_Pricelist Where ID='" & DT.Rows(I).Item("Unit") & "'", False)
                PGrid.Rows(I).Cells("Unit").Tag = DT.Rows(I).Item("Unit")

                PGrid.Rows(I).Cells("Unit").Value = SingleString("Select (Select Name From Master_Unit Where ID=P.Unit) From  Master_Pricelist P Where ID='" & DT.Rows(I).Item("Unit") & "'")
                PGrid.Rows(I).Cells("FreeProduct").Value = DT.Rows(I).Item("FreeProductName")
                PGrid.Rows(I).Cells("FreeProduct").Tag = DT.Rows(I).Item("FreeProduct")
                PGrid.Rows(I).Cells("Salesman").Value = DT.Rows(I).Item("SalesmanName")
                PGrid.Rows(I).Cells("Salesman").Tag = DT.Rows(I).Item("Salesman")
                PGrid.Rows(I).Cells("weightscale").Value = DT.Rows(I).Item("weightscale")
                PGrid.Rows(I).Cells("weight").Value = DT.Rows(I).Item("weight")
                PGrid.Rows(I).Cells("othercostrate1").Value = Val(Math.Round(DT.Rows(I).Item("othercostrate1"), 4))
                PGrid.Rows(I).Cells("othercostamount1").Value = Val(Math.Round(DT.Rows(I).Item("othercostamount1"), 4))
                PGrid.Rows(I).Cells("othercostrate2").Value = DT.Rows(I).Item("othercostrate2")
                PGrid.Rows(I).Cells("othercostamount2").Value = DT.Rows(I).Item("othercostamount2")
                PGrid.Rows(I).Cells("FreeProductQty").Value = Val(Math.Round(DT.Rows(I).Item("FreeProductQty"), 4))
                PGrid.Rows(I).Cells("NetAmount").Value = Val(Math.Round(DT.Rows(I).Item("NetAmount"), 4))
                ' The header's PointsCustomer goes in PointsIDLbl's Tag; its name is looked up
                ' after the batch details.
                PointsIDLbl.Tag = DT.Rows(I).Item("PointsCustomer")
                ' An error in this block leaves the block's remaining cells unset for this row,
                ' but the load continues.
                Try
                    PGrid.Rows(I).Cells("BSize").Value = DT.Rows(I).Item("BSize")
                    If Val(DT.Rows(I).Item("BatchID")) <> 0 Then
                        PGrid.Rows(I).Cells("Company").Tag = SingleString("Select Companyname From Master_BatchList where ID='" & DT.Rows(I).Item("BatchID") & "'")
                        PGrid.Rows(I).Cells("Company").Value = SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(I).Cells("Company").Tag) & "'")
                    End If
                    PGrid.Rows(I).Cells("Remarks1").Value = DT.Rows(I).Item("Remarks1")
                    PGrid.Rows(I).Cells("BColor").Value = DT.Rows(I).Item("BColor")
                    PGrid.Rows(I).Cells("BStyle").Value = DT.Rows(I).Item("BStyle")
                    PGrid.Rows(I).Cells("BPattern").Value = DT.Rows(I).Item("BPattern")
                Catch ex As Exception

                End Try

                PointsIDLbl.Text = SingleString("Select Name From Master_Account Where ID='" & PointsIDLbl.Tag & "'")
                Dim BatchWeight As String = ""
                Try
                    BatchWeight = SingleString("Select BWeight From Master_BatchList where ID='" & DT.Rows(I).Item("BatchID") & "'")
                Catch ex As Exception

                End Try

                ' The batch weight is appended directly after the product description, with no
                ' separator, and is empty when its lookup fails.
                PGrid.Rows(I).Cells("Description").Value = SingleString("Select Description From Master_Product Where ID='" & DT.Rows(I).Item("Product") & "'") & BatchWeight
                ' Only the first row sets the user stored with the voucher; BTNSave_Click later
                ' passes this Tag as Local_UserID.
                If I = 0 Then
                    BTN_Local_UserID.Tag = DT.Rows(I).Item("Username")
                    BTN_Local_UserID.Text = SingleString("select Name from Master_User where Id='" & DT.Rows(I).Item("Username") & "'")
                End If
                If TableName.ToLower.Contains("salesorder") Or TableName.ToLower.Contains("deliverynote") Then
                    RowSummations(I, "")
                    Summations("")
                End If
            Next
        Catch ex As Exception
            ' Clearing the grid keeps a partly loaded voucher off the screen.
            PGrid.Rows.Clear()
            MsgBox(ex.Message)
            Exit Sub
        Finally

        End Try

        ' Totals are computed once, after every row is in the grid.
        Summations("View")

        TBatchNo.Text = ""
        TQuantity.Text = ""
        TMRP.Text = ""
        TDiscount.Text = ""
        TRate.Text = ""

        ' The result of Load_Netcharges is kept in AccessibleDescription, which Footerclear
        ' blanks.
        NetchargeLBL.AccessibleDescription = Load_Netcharges()


    End Sub
    ''' <summary>
    ''' Rounds six amount and rate cells of row RN to four places. Val turns blank or non-numeric
    ''' text into 0. CDec makes Math.Round use Decimal, which rounds a midpoint to the even digit:
    ''' 0.12345 becomes 0.1234 and 0.12355 becomes 0.1236.
    ''' </summary>
    Sub Roundof_info(ByVal RN As Integer, ByVal Rnd As Integer)

        PGrid.Rows(RN).Cells("NetAmount").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("NetAmount").Value)), 4)
        PGrid.Rows(RN).Cells("TAXAmount").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("TAXAmount").Value)), 4)
        PGrid.Rows(RN).Cells("DiscountAmount").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("DiscountAmount").Value)), 4)
        PGrid.Rows(RN).Cells("Inclrate").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("Inclrate").Value)), 4)
        PGrid.Rows(RN).Cells("GROSS").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("GROSS").Value)), 4)
        PGrid.Rows(RN).Cells("SalesRate").Value = Math.Round(CDec(Val(PGrid.Rows(RN).Cells("SalesRate").Value)), 4)

    End Sub

#End Region


End Class

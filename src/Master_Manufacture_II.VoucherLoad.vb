' Reloads a saved production voucher into the form. Raw-material lines from Rawmaterial_Body fill
' RGrid, and produced-item lines from production_Body fill PGrid. The voucher date and number come
' from the first raw-material line. After both grids are filled, DisabledData is called and the
' net-amount totals of each grid go to RawAmount and ProAmount. Any exception ends loading
' quietly, so a failure partway through leaves whatever rows were already added.
Imports System.Data.SqlClient
Partial Public Class Master_Manufacture_II
    Inherits System.Windows.Forms.Form

    Sub Loaddata(ByVal VNo As String)
        Try
            RGrid.Rows.Clear()
            Dim dt As Object
            ' Single quotes in VNo are doubled so it stays inside the SQL literal. Names come from
            ' correlated subqueries. UnitName takes two hops: mp.Unit is a Master_Pricelist ID,
            ' and that row's Unit points to Master_Unit.
            dt = General_Class.Get_Datatable("Select VNo,Product,(Select Date from Production_Header where vno=mp.vno ) as Date, (Select Name from Master_Product where id=mp.Product ) as ProductName,BatchNo as BatchID,(Select BDescription from Master_BatchList where id=mp.BatchNo ) AS BDescription,(Select Package from Master_BatchList where id=mp.BatchNo ) AS BPackage,(Select BatchNo from Master_BatchList where id=mp.BatchNo ) as BatchNo,(Select (Select Name from Master_Unit Where ID=mpl.Unit ) From Master_Pricelist mpl where ID=mp.Unit ) as UnitName,Unit,UnitQty ,SalesRate,PurchaseRate,NetAmount,Quantity  from Rawmaterial_Body mp where VNo ='" & Replace(VNo, "'", "''") & "' Order by ID ")
            For I As Integer = 0 To dt.Rows.Count - 1
                ' The date and voucher number are read only from the first raw-material row, so a
                ' voucher with no raw-material lines leaves TDate and TInvoice unchanged.
                If I = 0 Then
                    ' The same date is kept in two layouts: day-first for display, and month-first
                    ' in DateValue.
                    TDate.Text = Format(CDate(dt.Rows(0).Item("Date")), "dd/MM/yyyy") : DateValue = Format(CDate(dt.Rows(0).Item("Date")), "MM/dd/yyyy")
                    TInvoice.Text = dt.rows(I).item("vno")

                End If
                RGrid.Rows.Add()
                RGrid.Rows(I).Cells("rProduct").Tag = dt.Rows(I).Item("Product")
                RGrid.Rows(I).Cells("rProduct").Value = dt.Rows(I).Item("ProductName")
                RGrid.Rows(I).Cells("rBatchNo").Tag = dt.Rows(I).Item("BatchID")
                RGrid.Rows(I).Cells("rBatchNo").Value = dt.Rows(I).Item("BatchNo")
                ' A line without a batch keeps DBNull in the Tag but shows "BASE".
                If IsDBNull(RGrid.Rows(I).Cells("rBatchNo").Tag) = True Then RGrid.Rows(I).Cells("rBatchNo").Value = "BASE"
                RGrid.Rows(I).Cells("rUnit").Value = dt.Rows(I).Item("UnitName")
                RGrid.Rows(I).Cells("rUnit").Tag = dt.Rows(I).Item("Unit")
                RGrid.Rows(I).Cells("rUnitQty").Value = dt.Rows(I).Item("UnitQty")
                RGrid.Rows(I).Cells("rQuantity").Value = dt.Rows(I).Item("Quantity")
                RGrid.Rows(I).Cells("rSalesrate").Value = dt.Rows(I).Item("Salesrate")
                RGrid.Rows(I).Cells("rPurchaseRate").Value = dt.Rows(I).Item("PurchaseRate")
                RGrid.Rows(I).Cells("rNetamount").Value = dt.Rows(I).Item("Netamount")
                ' A failure setting the description or package cells is ignored, and the row is
                ' still kept.
                Try
                    RGrid.Rows(I).Cells("RDESCRIPTION").Value = dt.Rows(I).Item("BDESCRIPTION")
                    RGrid.Rows(I).Cells("RPACKAGE").Value = dt.Rows(I).Item("BPACKAGE")
                Catch ex As Exception

                End Try

            Next
            Try
                ' Moves the current cell to the blank new row. If the grid has none, the error is
                ' ignored.
                RGrid.CurrentCell = RGrid.Rows(RGrid.NewRowIndex).Cells(0)
            Catch ex As Exception

            End Try
            PGrid.Rows.Clear()
            ' This query has the same shape as the raw-material query, plus BWeight (a null
            ' becomes an empty string), Mrprate and Package.
            dt = General_Class.Get_Datatable("Select VNo,Product,(Select Date from Production_Header where vno=mp.vno ) as Date, (Select Name from Master_Product where id=mp.Product ) as ProductName,BatchNo as BatchID,(Select BDescription from Master_BatchList where id=mp.BatchNo ) AS BDescription,(Select Package from Master_BatchList where id=mp.BatchNo ) AS BPackage,isnull((Select BWeight from Master_BatchList where id=mp.BatchNo ),'') as BWeight,(Select BatchNo from Master_BatchList where id=mp.BatchNo ) as BatchNo,(Select (Select Name from Master_Unit Where ID=mpl.Unit ) From Master_Pricelist mpl where ID=mp.Unit ) as UnitName,Unit,UnitQty ,SalesRate,PurchaseRate,NetAmount,Quantity,Mrprate,Package  from production_Body mp where VNo ='" & Replace(VNo, "'", "''") & "' Order by ID ")
            For I As Integer = 0 To dt.Rows.Count - 1
                PGrid.Rows.Add()
                PGrid.Rows(I).Cells("PProduct").Tag = dt.Rows(I).Item("Product")
                PGrid.Rows(I).Cells("PProduct").Value = dt.Rows(I).Item("ProductName")
                PGrid.Rows(I).Cells("PBatchNo").Tag = dt.Rows(I).Item("BatchID")
                PGrid.Rows(I).Cells("PBatchNo").Value = dt.Rows(I).Item("BatchNo")
                If IsDBNull(PGrid.Rows(I).Cells("PBatchNo").Tag) = True Then PGrid.Rows(I).Cells("PBatchNo").Value = "BASE"
                PGrid.Rows(I).Cells("PUnit").Value = dt.Rows(I).Item("UnitName")
                PGrid.Rows(I).Cells("PUnit").Tag = dt.Rows(I).Item("Unit")
                PGrid.Rows(I).Cells("PUnitQty").Value = dt.Rows(I).Item("UnitQty")
                PGrid.Rows(I).Cells("PQuantity").Value = dt.Rows(I).Item("Quantity")
                PGrid.Rows(I).Cells("PSalesrate").Value = dt.Rows(I).Item("Salesrate")
                PGrid.Rows(I).Cells("PPurchaseRate").Value = dt.Rows(I).Item("PurchaseRate")
                PGrid.Rows(I).Cells("PNetamount").Value = dt.Rows(I).Item("Netamount")
                PGrid.Rows(I).Cells("PMrpRate").Value = dt.Rows(I).Item("MRPRate")
                PGrid.Rows(I).Cells("PPackageName").Value = dt.rows(I).item("Package")

                ' Val turns null or text into 0. The tiny factor pushes exact midpoints above the
                ' half before rounding. Decimal.Round rounds halves to even, so 2.125 alone would
                ' give 2.12, but 2.12500002 gives 2.13.
                PGrid.Rows(I).Cells("PMRPRate").Value = Decimal.Round(CDec(Val(dt.Rows(I).Item("MRPRate")) * 1.00000001), 2)
                PGrid.Rows(I).Cells("PPurchaseRate").Value = dt.Rows(I).Item("PurchaseRate")
                PGrid.Rows(I).Cells("PSalesRate").Value = dt.Rows(I).Item("SalesRate")


                ' Each row runs four more single-value lookups on Master_BatchList by BatchID:
                ' Comment2 for the manufacturing date, Comment1 for the sales-included figure, and
                ' the expiry date. Style 103 formats the expiry date as dd/mm/yyyy.
                PGrid.Rows(I).Cells("PMFDDate").Value = General_Class.SingleString("Select Comment2 From Master_BatchList where ID='" & dt.Rows(I).Item("BatchID") & "'")
                ' Math.Round on a Decimal also rounds halves to even, hence the same nudge.
                PGrid.Rows(I).Cells("PSalesIncluded").Value = Math.Round(CDec(Val(General_Class.SingleString("Select Comment1 From Master_BatchList where ID='" & dt.Rows(I).Item("BatchID") & "'")) * 1.0000001), 2)
                PGrid.Rows(I).Cells("PExpiryDate").Value = General_Class.SingleString("Select Convert(Nvarchar(20),Expirydate,103) From Master_BatchList where ID='" & dt.Rows(I).Item("BatchID") & "'")
                PGrid.Rows(I).Cells("PDescription").Value = General_Class.SingleString("Select BDescription From Master_BatchList where ID='" & dt.Rows(I).Item("BatchID") & "'")
                Try
                    PGrid.Rows(I).Cells("BWeight").Value = dt.Rows(I).Item("BWeight")
                Catch ex As Exception

                End Try

            Next
            Try
                PGrid.CurrentCell = PGrid.Rows(PGrid.NewRowIndex).Cells(0)
            Catch ex As Exception

            End Try
            ' Focus goes to RGrid and then to PGrid, so PGrid ends up focused.
            RGrid.Focus()
            PGrid.Focus()
            ' DisabledData runs only after both grids hold the loaded rows.
            DisabledData()
            Try
                Dim TotAmt As Decimal = 0
                ' The totals are rebuilt from the grid cells, not the query. Val makes blank
                ' cells, including the new row, count as 0.
                For Rows As Integer = 0 To RGrid.Rows.Count - 1
                    TotAmt = TotAmt + Val(RGrid.Rows(Rows).Cells("rNetAmount").Value)
                Next
                RawAmount.Text = TotAmt

                TotAmt = 0
                For Rows As Integer = 0 To PGrid.Rows.Count - 1
                    TotAmt = TotAmt + Val(PGrid.Rows(Rows).Cells("PNetAmount").Value)
                Next
                ProAmount.Text = TotAmt

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
End Class

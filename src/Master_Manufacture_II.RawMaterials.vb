Partial Public Class Master_Manufacture_II
    Inherits System.Windows.Forms.Form

    ' Set when a PGrid cell is edited; the next Enter on the grid then moves back one cell.
    Dim CellEditEnded As Integer = 0
    ' The PGrid cell last highlighted, whose colour is restored when another cell is entered.
    Dim p_OPRIndex, p_OPCIndex As Integer
    ' The date of the loaded voucher.
    Dim DateValue As Date

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Lines are typed into each grid's entry row (the last row, which ErrorCheck leaves out and
        ' Loaddata moves to).
        RGrid.AllowUserToAddRows = True
        PGrid.AllowUserToAddRows = True
    End Sub

    ''' <summary>
    ''' Shows a loaded voucher read-only: its lines can't be edited, and deleting them is refused
    ''' (READ MODE).
    ''' </summary>
    Public Sub DisabledData()
        RGrid.ReadOnly = True
        PGrid.ReadOnly = True
        lstatus.Text = "READ MODE"
    End Sub

    ''' <summary>Picks a saved production voucher and loads it.</summary>
    Private Sub BTNSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSearch.Click
        Using DIALOG As New SEARCHDIALOG
            DIALOG.Table_Name = "Production_Header"
            DIALOG.Tag = "INVOICE"
            If DIALOG.ShowDialog = Windows.Forms.DialogResult.OK Then Loaddata(DIALOG.SEARCHTXT.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The raw-material grid as PGrid_CellEndEdit serves the production grid: a barcode entry
    ''' picks the product (rPRODUCTSEARCH), a quantity or rate sums the row.
    ''' </summary>
    Private Sub RGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles RGrid.CellEndEdit
        Select Case RGrid.Columns(e.ColumnIndex).Name
            Case "RQuantity", "RPurchaseRate", "RNetAmount"
                RGrid_RowSummations(e.RowIndex, "")
            Case "RBarcode"
                rPRODUCTSEARCH(RGrid.Rows(e.RowIndex).Cells("RBarcode").Value & "", "Grid", e.RowIndex)
            Case Else
                Exit Sub
        End Select
        ErrorCheck("r", 0, 0)
    End Sub

    ''' <summary>
    ''' Fills RGrid row r from the batch whose ID is BatchValue, as PGrid_Row_BatchAdd_Only fills a
    ''' production row: product, package, description, batch, the unit of the smallest pack, the
    ''' quantity and the batch's rates. No match leaves the row as it was.
    ''' </summary>
    Public Sub RGrid_Row_BatchAdd_Only(ByVal BatchValue As String, ByVal Indexfrom As String, ByVal r As Integer, Optional ByVal qty As Decimal = 0)
        Try
            Dim B As DataTable = Get_Datatable("Select B.ID,B.Product,P.Name,B.Package,B.BDescription,B.BatchNo,B.SalesRate,B.PurchaseRate,IsNull(P.Batch,0) As Batch From Master_BatchList B Left Join Master_Product P On B.Product=P.ID Where B.ID=@batch", "@batch", CInt(Val(BatchValue)))
            If B.Rows.Count = 0 Then Exit Sub
            Dim U As DataTable = Get_Datatable("Select TOP(1) ID,Qty,(Select Name From Master_Unit Where ID=L.Unit) As Name From Master_Pricelist L Where ProductName=@product Order By Qty,Unit", "@product", B.Rows(0)("Product"))
            With RGrid.Rows(r)
                .Cells("RProduct").Tag = B.Rows(0)("Product")
                RGrid.CurrentCell = .Cells("RProduct")
                .Cells("RProduct").Value = B.Rows(0)("Name")
                .Cells("RPACKAGE").Value = B.Rows(0)("Package")
                .Cells("RDESCRIPTION").Value = B.Rows(0)("BDescription")
                .Cells("RBatchNO").Value = B.Rows(0)("BatchNo")
                .Cells("RBatchNO").Tag = B.Rows(0)("ID")
                ' The product's Batch flag, which RGrid_RowSummations reads.
                .Tag = B.Rows(0)("Batch")
                If U.Rows.Count > 0 Then
                    .Cells("RUnit").Tag = U.Rows(0)("ID")
                    .Cells("RUnit").Value = U.Rows(0)("Name")
                    .Cells("RUnitQty").Tag = U.Rows(0)("Qty")
                End If
                .Cells("RQuantity").Value = qty
                .Cells("RPurchaseRate").Value = B.Rows(0)("PurchaseRate")
                .Cells("RSalesRate").Value = B.Rows(0)("SalesRate")
            End With
            RGrid_RowSummations(r)
        Catch ex As Exception
        End Try
    End Sub

End Class

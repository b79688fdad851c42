Partial Public Class MASTER_SALES_SUPERMART
    Inherits System.Windows.Forms.Form

    Private Sub SaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        ' The grid's columns replace the saved layout of this voucher type.
        Dim Saved As Boolean = Cmd_Execute("Delete From GridAdjustment Where GridName=@grid", "@grid", Salestype.Text)
        For i As Integer = 0 To PGrid.ColumnCount - 1
            ' Width is saved as the column's pixel width, and Template reads it back as a fill
            ' weight.
            If Saved Then Saved = Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at) Values(@grid,@field,@width,@label,@visible,@at)", "@grid", Salestype.Text, "@field", PGrid.Columns(i).Name, "@width", PGrid.Columns(i).Width, "@label", PGrid.Columns(i).HeaderText, "@visible", PGrid.Columns(i).Visible, "@at", PGrid.Columns(i).DisplayIndex)
        Next
        If Saved Then MsgBox("Template Saved") Else MsgBox("Try Again! Failed")
    End Sub

    ''' <summary>
    ''' Lays the grid out as saved for this voucher type: only the saved columns show, with their
    ''' captions, order and widths (as fill weights).
    ''' </summary>
    Sub Template()
        ' Every column is hidden first, so a column with no saved row stays hidden. With no saved
        ' layout at all, no column shows.
        For i As Integer = 0 To PGrid.ColumnCount - 1
            PGrid.Columns(i).Visible = False
        Next
        ' In Fill mode, widths come from relative FillWeight values. For example, weights 100 and
        ' 50 give a two-to-one split of the grid width.
        PGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        For Each Row As DataRow In Get_Datatable("Select Field,Width,IsNull(Visiblity,'True') As Visiblity,LabelName,Display_at From GridAdjustment Where GridName=@grid Order By Display_at", "@grid", Salestype.Text).Rows
            ' A saved field that names no column is passed over.
            For Each Column As DataGridViewColumn In PGrid.Columns
                If Column.Name.ToLower <> Row("Field").ToString.ToLower Then Continue For
                ' A null Visiblity was read as 'True' by the query, and the stored text converts
                ' implicitly to a Boolean.
                Column.Visible = Row("Visiblity")
                Column.HeaderText = C_String(Row("LabelName"))
                ' Rows arrive ordered by Display_at, so each DisplayIndex is set in rising order.
                Column.DisplayIndex = Val(C_String(Row("Display_at")))
                ' A width of 0 or an empty width keeps the column's current fill weight.
                If Val(C_String(Row("Width"))) > 0 Then Column.FillWeight = Val(C_String(Row("Width")))
            Next
        Next
    End Sub

    Private Sub Entry_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBatchNo.GotFocus, TQuantity.GotFocus, TRate.GotFocus, TMrp.GotFocus, TDiscount.GotFocus, TCashreceipt.GotFocus
        ' SaveHeader checks this NavajoWhite colour on TCashreceipt to tell whether the cash
        ' receipt box has the focus.
        sender.BackColor = Color.NavajoWhite
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub Entry_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBatchNo.LostFocus, TQuantity.LostFocus, TRate.LostFocus, TMrp.LostFocus, TDiscount.LostFocus, TCashreceipt.LostFocus
        sender.BackColor = Color.Azure
        sender.ForeColor = Color.Black
        ' The line boxes hold a change to the last line only while they have the focus.
        If Not (sender.Name = "TBatchNo" Or sender.Name = "TCashreceipt") Then sender.Text = ""
    End Sub

    Private Sub TCashreceipt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TCashreceipt.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Enter in the cash receipt box is the normal way to finish a bill: it saves without
            ' printing.
            BTNSave_Click(sender, e, "")
        End If
    End Sub

    Private Sub Entry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TQuantity.KeyDown, TRate.KeyDown, TMrp.KeyDown, TDiscount.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' After a line edit, the focus goes back to the batch box, ready for the next scan.
            TBatchNo.Focus()
        End If
    End Sub

    ''' <summary>What is typed in a line box is the last line's quantity, rate, MRP or discount %.</summary>
    Private Sub Entry_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TQuantity.TextChanged, TRate.TextChanged, TMrp.TextChanged, TDiscount.TextChanged
        ' Only the last line can be edited from these boxes; with an empty grid, RN is -1 and
        ' nothing happens.
        Dim RN As Integer = PGrid.RowCount - 1
        If RN < 0 Or sender.Text = "" Then Exit Sub
        Try
            Select Case sender.Name
                Case "TQuantity"
                    ' Val reads the leading number, so "2.5" sets 2.5 and non-numeric text sets 0.
                    PGrid.Rows(RN).Cells("Quantity").Value = Val(sender.Text)
                Case "TRate"
                    ' An inclusive-rate line keeps its rate in the Inclrate tooltip (RowSummations).
                    If Val(PGrid.Rows(RN).Cells("Inclrate").Tag) = 1 Then PGrid.Rows(RN).Cells("Inclrate").ToolTipText = Val(sender.Text) Else PGrid.Rows(RN).Cells("SalesRate").Value = Val(sender.Text)
                Case "TMrp"
                    PGrid.Rows(RN).Cells("MRPRate").Value = Val(sender.Text)
                Case "TDiscount"
                    PGrid.Rows(RN).Cells("DiscountRate").Value = Val(sender.Text)
            End Select
            ' The line's own amounts are worked out before the bill totals, because the totals are
            ' built from the lines. Any error here is ignored, so a bad entry leaves the last
            ' values as they were.
            RowSummations(RN)
            Summations("")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter adds the line of the batch number or the product barcode typed. A product kept in
    ''' batches, found by its barcode, has its batch picked first.
    ''' </summary>
    Private Sub TBatchNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBatchNo.KeyDown
        ' Enter on an empty or blank box does nothing.
        If e.KeyCode <> Keys.Enter Or TBatchNo.Text.Trim = "" Then Exit Sub
        e.SuppressKeyPress = True
        ' Batch matches come from the first SELECT and report Batched as 0, so a batch number adds
        ' its line at once. Barcode matches report the product's own Batch flag and a batch ID of
        ' 0. When the code matches more than one row, only the first row returned is used.
        Dim Found As DataTable = Get_Datatable("Select Product, ID As Batch, 0 As Batched, '' As Name From Master_BatchList Where BatchNo=@code And IsNull(StopSales,0)=0 Union All Select ID, 0, IsNull(Batch,0), Name From Master_Product Where Barcode=@code And IsNull(IsGroup,'False')='False'", "@code", TBatchNo.Text.Trim)
        If Found.Rows.Count = 0 Then
            LStatus.Text = "No Product Or Batch " & TBatchNo.Text
            TBatchNo.SelectAll()
            Exit Sub
        End If
        ' A batch ID of 0 finds no batch row in Grid_Row_Add, so the line is added at the
        ' product's base rates.
        Dim BatchID As Integer = Found.Rows(0)("Batch")
        Dim Quantity As Decimal = 0
        If Val(Found.Rows(0)("Batched")) = 1 Then
            Using BATCH As New MASTER_BATCH
                BATCH.VNo = TInvoice.Text
                BATCH.GridName = "MASTERBATCH_SALES"
                BATCH.GridFrom = "SALES"
                BATCH.Tag = Found.Rows(0)("Product")
                BATCH.AccessibleName = Found.Rows(0)("Name")
                ' Cancelling the batch picker adds no line and leaves the scanned code in the box.
                If BATCH.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                BatchID = Val(BATCH.BATCHTXT.Tag)
                ' The quantity comes from the picker's first grid row; a 0 there lets Grid_Row_Add
                ' use its own default.
                Quantity = Val(BATCH.DGV.Rows(0).Cells("BQty").Value)
            End Using
        End If
        Grid_Row_Add(Found.Rows(0)("Product"), BatchID, Quantity)
        TBatchNo.Clear()
        LStatus.Text = ""
    End Sub

    ''' <summary>
    ''' Adds a line of the product (of the batch, when BatchID is not 0) in its default unit, at the
    ''' rate of the price list in TPricelist, for Quantity (else the product's default quantity, else 1).
    ''' </summary>
    Sub Grid_Row_Add(ByVal ProductID As Integer, ByVal BatchID As Integer, ByVal Quantity As Decimal)
        ' Each rate is taken from the batch, then the default unit's price list row, then the
        ' product, then 0. The batch join also requires B.Product = P.ID, so a batch of another
        ' product yields no batch columns. With no tax on the batch or product, the lowest-ID
        ' account of type 50 is used.
        Dim Detail As DataTable = Get_Datatable("Select P.Name, P.Package, IsNull(P.Batch,0) As Batch, IsNull(P.Weightscale,0) As Weightscale, IsNull(P.InclRate,0) As InclRate, IsNull(P.DefaultQty,0) As DefaultQty, (Select Name From Master_Company Where ID=P.Company) As Company, " & _
            "U.ID As Unit, IsNull(U.Qty,1) As UnitQty, (Select Name From Master_Unit Where ID=U.Unit) As UnitName, B.ID As BatchID, B.BatchNo, " & _
            "Coalesce(B.SalesRate,U.SalesRate,P.SalesRate,0) As SalesRate, Coalesce(B.SalesRate1,U.SalesRate1,P.SalesRate1,0) As SalesRate1, Coalesce(B.SalesRate2,U.SalesRate2,P.SalesRate2,0) As SalesRate2, Coalesce(B.SalesRate3,U.SalesRate3,P.SalesRate3,0) As SalesRate3, " & _
            "Coalesce(B.PurchaseRate,U.PurchaseRate,P.PurchaseRate,0) As PurchaseRate, Coalesce(B.MRP,U.MRPRate,P.MRP,0) As MRP, Coalesce(B.Discount,U.DiscountRate,P.DiscountRate,0) As Discount, " & _
            "Coalesce(B.FreeProduct,U.Freeproduct) As FreeProduct, Coalesce(B.FreeProductQty,U.Freeproductqty,0) As FreeProductQty, Coalesce(B.Quantity,P.Quantity,0) As Stock, " & _
            "Coalesce(B.STax,P.Tax,(Select Min(ID) From Master_Account Where AccountType=50)) As Tax " & _
            "From Master_Product P Left Join Master_Pricelist U On U.ID=P.DefaultUnit Left Join Master_BatchList B On B.ID=@batch And B.Product=P.ID Where P.ID=@product", "@batch", BatchID, "@product", ProductID)
        ' An ID that matches no product adds no line.
        If Detail.Rows.Count = 0 Then Exit Sub
        Dim R As DataRow = Detail.Rows(0)
        Dim Line As DataGridViewRow = PGrid.Rows(PGrid.Rows.Add())
        Line.Tag = CInt(R("Batch"))
        Line.Cells("Product").Value = R("Name")
        Line.Cells("Product").Tag = ProductID
        Line.Cells("Company").Value = R("Company")
        Line.Cells("Package").Value = R("Package")
        ' "BASE" marks a line with no batch. Its Tag is then DBNull, which AssignInfo turns into
        ' Null when the bill is saved.
        Line.Cells("BatchNO").Value = If(IsDBNull(R("BatchID")), "BASE", R("BatchNo"))
        Line.Cells("BatchNO").Tag = R("BatchID")
        Line.Cells("Weightscale").Tag = CInt(R("Weightscale"))
        ' The weight can be typed only for products weighed on the scale.
        Line.Cells("Weight").ReadOnly = (CInt(R("Weightscale")) = 0)
        Line.Cells("Inclrate").Tag = CInt(R("InclRate"))
        Line.Cells("Unit").Value = R("UnitName")
        Line.Cells("Unit").Tag = R("Unit")
        Line.Cells("UnitQty").Tag = R("UnitQty")
        ' Worked example: a picker quantity of 0 with a DefaultQty of 0.5 gives 0.5; if both are
        ' 0, the quantity is 1. The query's IsNull keeps DefaultQty from being DBNull.
        If Quantity = 0 Then Quantity = R("DefaultQty")
        If Quantity = 0 Then Quantity = 1
        Line.Cells("Quantity").Value = Quantity
        Line.Cells("Pricelist").Value = TPricelist.Text
        ' Worked example: "PRICE2" matches Like "PRICE#", so the rate comes from SalesRate2.
        ' "STANDARD", or any name that is not PRICE followed by one digit, uses SalesRate.
        Line.Cells("SalesRate").Value = R(If(TPricelist.Text Like "PRICE#", "SalesRate" & TPricelist.Text.Substring(5), "SalesRate"))
        ' The starting rate is also kept in the tooltip, where an inclusive-rate line keeps its
        ' rate.
        Line.Cells("Inclrate").ToolTipText = Line.Cells("SalesRate").Value
        Line.Cells("PurchaseRate").Value = R("PurchaseRate")
        Line.Cells("MRPRate").Value = R("MRP")
        Line.Cells("DiscountRate").Value = R("Discount")
        Line.Cells("FreeProduct").Tag = R("FreeProduct")
        Line.Cells("FreeProductQty").Tag = R("FreeProductQty")
        Line.Cells("BALANCEQTY").Value = R("Stock")
        Line.Cells("TAX").Tag = R("Tax")
        ' A null tax ID becomes 0 through C_String, Val and CInt, so no account matches and the
        ' tax cells are left unset.
        Dim Tax As DataTable = Get_Datatable("Select Name, IsNull(TaxRate,0) As TaxRate From Master_Account Where ID=@tax", "@tax", CInt(Val(C_String(R("Tax")))))
        If Tax.Rows.Count > 0 Then Line.Cells("TAX").Value = Tax.Rows(0)("Name") : Line.Cells("TAXAmount").Tag = Tax.Rows(0)("TaxRate")
        ' The new line's amounts must be set before the bill totals are summed.
        RowSummations(Line.Index)
        Summations("")
    End Sub

End Class

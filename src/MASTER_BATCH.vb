''' <summary>
''' Picks the batch of a product (Tag = product ID, AccessibleName = its name) from Master_BatchList.
''' In NEW mode (AccessibleDescription) a batch number typed in BATCHTXT that the product has no
''' batch of starts a new batch row, which OK writes to Master_BatchList first. On OK, BATCHTXT.Tag
''' holds the first picked batch's ID, BATCHTXT.AccessibleName the picked IDs joined by commas,
''' and DGV only the picked rows, the first at row 0 with the quantity taken in BQty.
''' </summary>
Public Class MASTER_BATCH

    Public VNo As String = ""
    ' A GridAdjustment grid name: the layout of DGV.
    Public GridName As String = ""
    ' "SALES" leaves out the batches whose sale is stopped.
    Public GridFrom As String = ""
    ' Kept with a new batch (Master_BatchList.Companyname).
    Public CompanyID As Integer
    Public UserID As Integer
    ' The scanned barcode a new batch takes as its number; DUPLICATEBATCH lets a new batch repeat
    ' the number of one the product has.
    Public BARCODESTRING As String = ""
    Public DUPLICATEBATCH As Boolean
    ' Focus starts on the batch list instead of the batch number.
    Public FirstStop As Boolean

    Private Sub MASTER_BATCH_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            LProduct.Text = Me.AccessibleName
            Dim SQL As String = "Select ID,BatchNo,ExpiryDate,MRP,SalesRate,PurchaseRate,IsNull(Quantity,0) As Stock From Master_BatchList Where Product=@product"
            If GridFrom = "SALES" Then SQL &= " And IsNull(StopSales,0)=0"
            For Each R As DataRow In Get_Datatable(SQL & " Order By ID", "@product", CInt(Val(Me.Tag))).Rows
                Dim I As Integer = DGV.Rows.Add(R("ID"), R("BatchNo"), If(IsDBNull(R("ExpiryDate")), "", Format(R("ExpiryDate"), "dd/MM/yyyy")), R("MRP"), R("SalesRate"), R("PurchaseRate"), R("Stock"))
                ' A batch on file is taken as it is; only the quantity is typed.
                For Each C As DataGridViewCell In DGV.Rows(I).Cells
                    C.ReadOnly = C.OwningColumn.Name <> "BQty"
                Next
            Next
            For Each R As DataRow In Get_Datatable("Select Field,Width,IsNull(Visiblity,'True') As Visiblity,LabelName From GridAdjustment Where GridName=@grid", "@grid", GridName).Rows
                If DGV.Columns.Contains(R("Field").ToString) Then
                    With DGV.Columns(R("Field").ToString)
                        .Visible = CBool(R("Visiblity"))
                        If Val(R("Width") & "") > 0 Then .Width = CInt(R("Width"))
                        If R("LabelName") & "" <> "" Then .HeaderText = R("LabelName")
                    End With
                End If
            Next
            BATCHTXT.Text = If(BARCODESTRING <> "", BARCODESTRING, Me.AccessibleDefaultActionDescription & "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MASTER_BATCH_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If FirstStop Then DGV.Focus() Else BATCHTXT.Focus()
    End Sub

    ''' <summary>
    ''' Enter on a batch number moves to the product's batch of that number. In NEW mode a number
    ''' without a batch (any number, with DUPLICATEBATCH) starts a new batch row instead.
    ''' </summary>
    Private Sub BATCHTXT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BATCHTXT.KeyDown
        If e.KeyCode <> Keys.Enter OrElse BATCHTXT.Text.Trim = "" Then Exit Sub
        e.SuppressKeyPress = True
        If Not DUPLICATEBATCH Then
            For Each Row As DataGridViewRow In DGV.Rows
                If String.Equals(Row.Cells("BatchNo").Value & "", BATCHTXT.Text.Trim, StringComparison.OrdinalIgnoreCase) Then
                    DGV.CurrentCell = Row.Cells("BQty")
                    DGV.Focus()
                    Exit Sub
                End If
            Next
        End If
        If Me.AccessibleDescription <> "NEW" Then
            MsgBox("No Batch Found")
            Exit Sub
        End If
        Dim I As Integer = DGV.Rows.Add()
        Product_Defaults(DGV.Rows(I), BATCHTXT.Text.Trim)
        DGV.CurrentCell = DGV.Rows(I).Cells("MRP")
        DGV.Focus()
    End Sub

    ''' <summary>A new batch starts with the given number and the product's rates.</summary>
    Private Sub Product_Defaults(ByVal Row As DataGridViewRow, ByVal Number As String)
        Row.Cells("BatchNo").Value = Number
        For Each R As DataRow In Get_Datatable("Select MRP,SalesRate,PurchaseRate From Master_Product Where ID=@product", "@product", CInt(Val(Me.Tag))).Rows
            Row.Cells("MRP").Value = R("MRP")
            Row.Cells("SalesRate").Value = R("SalesRate")
            Row.Cells("PurchaseRate").Value = R("PurchaseRate")
        Next
    End Sub

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            BTNOK_Click(sender, e)
        End If
    End Sub

    ''' <summary>The selected rows (else the current one) are the pick; new batches are saved first.</summary>
    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        Try
            DGV.EndEdit()
            Dim Picked As New List(Of DataGridViewRow)
            For Each Row As DataGridViewRow In DGV.Rows
                If Row.Selected Then Picked.Add(Row)
            Next
            If Picked.Count = 0 AndAlso DGV.CurrentRow IsNot Nothing Then Picked.Add(DGV.CurrentRow)
            If Picked.Count = 0 Then Exit Sub
            For Each Row As DataGridViewRow In Picked
                If Val(Row.Cells("ID").Value & "") = 0 AndAlso Not Save_Batch(Row) Then Exit Sub
            Next
            For I As Integer = DGV.Rows.Count - 1 To 0 Step -1
                If Not Picked.Contains(DGV.Rows(I)) Then DGV.Rows.RemoveAt(I)
            Next
            BATCHTXT.Text = Picked(0).Cells("BatchNo").Value & ""
            BATCHTXT.Tag = CInt(Picked(0).Cells("ID").Value)
            BATCHTXT.AccessibleName = String.Join(",", Picked.Select(Function(Row) CInt(Row.Cells("ID").Value).ToString))
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Writes a new batch row to Master_BatchList and puts its ID in the row.</summary>
    Private Function Save_Batch(ByVal Row As DataGridViewRow) As Boolean
        Dim Number As String = (Row.Cells("BatchNo").Value & "").Trim
        If Number = "" Then
            MsgBox("Enter the Batch No")
            Return False
        End If
        Dim Product As Integer = CInt(Val(Me.Tag))
        If Not DUPLICATEBATCH AndAlso Get_Datatable("Select ID From Master_BatchList Where Product=@product And BatchNo=@batch", "@product", Product, "@batch", Number).Rows.Count > 0 Then
            MsgBox("Batch " & Number & " already exists")
            Return False
        End If
        Dim Expiry As Date
        Dim ExpirySQL As String = "Null"
        If Date.TryParseExact(Row.Cells("ExpiryDate").Value & "", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Expiry) Then ExpirySQL = "@expiry"
        Get_Datatable("Insert Into Master_BatchList(Product,BatchNo,ExpiryDate,MRP,SalesRate,PurchaseRate,Quantity,StopSales,Companyname) Values(@product,@batch," & ExpirySQL & ",@mrp,@sales,@purchase,0,0,@company)", _
                      "@product", Product, "@batch", Number, "@expiry", Expiry, "@mrp", CDec(Val(Row.Cells("MRP").Value & "")), "@sales", CDec(Val(Row.Cells("SalesRate").Value & "")), "@purchase", CDec(Val(Row.Cells("PurchaseRate").Value & "")), "@company", CompanyID)
        Row.Cells("ID").Value = Get_Datatable("Select IsNull(Max(ID),0) From Master_BatchList Where Product=@product And BatchNo=@batch", "@product", Product, "@batch", Number).Rows(0)(0)
        Return CInt(Row.Cells("ID").Value) <> 0
    End Function

End Class

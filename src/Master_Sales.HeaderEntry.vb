Partial Public Class Master_Sales
    Inherits System.Windows.Forms.Form

    ' The lookup box (a header account or the batch box) whose list the lookup grid shows.
    Private HeaderBox As TextBox

#Region "Header"

    Private Sub Box_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAccount.GotFocus, TSalesman.GotFocus, TDoctor.GotFocus, TPatient.GotFocus, TPricelist.GotFocus, TTowardsvno.GotFocus, TBatchNo.GotFocus, TQuantity.GotFocus, TRate.GotFocus, TMRP.GotFocus, TDiscount.GotFocus, TInvoice.GotFocus
        sender.BackColor = Color.NavajoWhite : sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>Out of a box of the header or the quick entry, the form's Enter is a Tab again.</summary>
    Private Sub Box_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAccount.Leave, TSalesman.Leave, TDoctor.Leave, TPatient.Leave, TPricelist.Leave, TTowardsvno.Leave, TBatchNo.Leave, TQuantity.Leave, TRate.Leave, TMRP.Leave, TDiscount.Leave, TInvoice.Leave
        sender.BackColor = Color.Azure : sender.ForeColor = Color.Black
        HeaderIn = False
    End Sub

    ''' <summary>In a lookup box the form's Enter is no Tab (HeaderIn); the lookup grid lists what the box takes.</summary>
    Private Sub Lookup_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAccount.Enter, TSalesman.Enter, TDoctor.Enter, TPatient.Enter, TPricelist.Enter, TTowardsvno.Enter, TBatchNo.Enter
        HeaderIn = True
        Grid_Search_By = "Header"
        HeaderBox = sender
        Lookup(HeaderBox)
    End Sub

    Private Sub Lookup_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAccount.TextChanged, TSalesman.TextChanged, TDoctor.TextChanged, TPatient.TextChanged, TPricelist.TextChanged, TBatchNo.TextChanged
        If sender Is HeaderBox Then Lookup(sender)
    End Sub

    ''' <summary>
    ''' Fills the lookup grid: for the batch box the products whose name, short name or barcode
    ''' holds its text, else the accounts of the types in the box's AccessibleName whose name does.
    ''' </summary>
    Private Sub Lookup(ByVal Box As TextBox)
        Dim Top As String = "Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") "
        If Box Is TBatchNo Then
            CGrid.DataSource = Get_Datatable(Top & "ID,Name,ShortName,Barcode,SalesRate,Quantity From Master_Product Where IsNull(IsGroup,'False')='False' And (Name Like @typed Or ShortName Like @typed Or Barcode Like @typed) Order By Name", "@typed", "%" & Box.Text.Trim & "%")
        Else
            CGrid.DataSource = Get_Datatable(Top & "ID,Name,FullName,City From Master_Account Where AccountType In (" & Box.AccessibleName & ") And IsNull(IsGroup,'False')='False' And Name Like @typed Order By Name", "@typed", "%" & Box.Text.Trim & "%")
        End If
        If CGrid.Columns.Contains("ID") Then CGrid.Columns("ID").Visible = False
    End Sub

    ''' <summary>Up and Down move in the lookup list; Enter picks from it and goes on to the next field.</summary>
    Private Sub Lookup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TAccount.KeyDown, TSalesman.KeyDown, TDoctor.KeyDown, TPatient.KeyDown, TPricelist.KeyDown, TTowardsvno.KeyDown, TBatchNo.KeyDown
        Select Case e.KeyCode
            Case Keys.Up, Keys.Down
                If CGrid.CurrentRow IsNot Nothing Then
                    Dim Row As Integer = CGrid.CurrentRow.Index + If(e.KeyCode = Keys.Down, 1, -1)
                    If Row >= 0 And Row < CGrid.RowCount Then CGrid.CurrentCell = CGrid.Rows(Row).Cells(CGrid.CurrentCell.ColumnIndex)
                End If
                e.Handled = True
            Case Keys.Enter
                If sender Is TBatchNo Then Quick_Add() Else Header_Pick(sender)
        End Select
    End Sub

    ''' <summary>
    ''' The lookup row in front becomes the box's name (Text) and ID (Tag) when its name holds what
    ''' is typed; else the typed text stays, with no ID (the towards-voucher number is such a text).
    ''' </summary>
    Private Sub Header_Pick(ByVal Box As TextBox)
        Dim Choice As DataGridViewRow = If(CGrid.CurrentRow, If(CGrid.RowCount > 0, CGrid.Rows(0), Nothing))
        HeaderBox = Nothing
        Box.Tag = "0"
        If Box.Text.Trim <> "" And Choice IsNot Nothing AndAlso (Choice.Cells("Name").Value & "").ToUpper.Contains(Box.Text.Trim.ToUpper) Then
            Box.Text = Choice.Cells("Name").Value & ""
            Box.Tag = Choice.Cells("ID").Value
        End If
        If Box Is TAccount Then Accountinfor()
        SelectNextControl(Box, True, True, True, True)
    End Sub

    ''' <summary>Enter loads the bill of the number typed; a number no bill has starts a new bill.</summary>
    Private Sub TInvoice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TInvoice.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        HeaderBox = Nothing
        Mode = "VIEW"
        ViewDataInfo()
    End Sub

#End Region

#Region "Quick entry"

    ''' <summary>
    ''' The code in the batch box adds a line: a batch by its number, else the product its barcode,
    ''' short name or name names (or the one in front in the lookup list), a product with batches
    ''' in its one batch or those picked in MASTER_BATCH. Then the quantity is next.
    ''' </summary>
    Private Sub Quick_Add()
        Dim Code As String = TBatchNo.Text.Trim
        If Code = "" Then PGrid.Focus() : Exit Sub
        Dim BatchValue As String = ""
        Dim BatchID As Integer = Found_ID("Select ID From Master_BatchList Where BatchNo=@code", Code)
        Dim ProductID As Integer = Found_ID("Select ID From Master_Product Where IsNull(IsGroup,'False')='False' And (Barcode=@code Or ShortName=@code Or Name=@code)", Code)
        If BatchID = 0 And ProductID = 0 And CGrid.CurrentRow IsNot Nothing Then ProductID = Val(CGrid.CurrentRow.Cells("ID").Value & "")
        If BatchID <> 0 Then
            BatchValue = BatchID.ToString
        ElseIf ProductID = 0 Then
            Exit Sub
        ElseIf SingleInteger("Select IsNull(Batch,0) From Master_Product Where ID='" & ProductID & "'", False) = 1 Then
            BatchValue = Batch_Of(ProductID)
            If BatchValue = "" Then Exit Sub
        End If
        PGrid.CurrentCell = PGrid.Rows(PGrid.Rows.Add()).Cells("Product")
        Dim Filled As New List(Of Integer)
        If BatchValue <> "" Then
            Filled = Fill_Batch_Rows(PGrid, BatchValue, 0)
        ElseIf Fill_Item_Row(PGrid.CurrentRow, ProductID, 0, 0) Then
            Filled.Add(PGrid.CurrentRow.Index)
        End If
        If Filled.Count = 0 Then PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index) : Exit Sub
        For Each I As Integer In Filled
            RowSummations(I, "")
        Next
        Summations("")
        TBatchNo.Clear()
        TQuantity.Focus()
    End Sub

    ''' <summary>The batch of a product to sell: its one batch on sale, else those picked in MASTER_BATCH ("id,id"); "" for none.</summary>
    Private Function Batch_Of(ByVal ProductID As Integer) As String
        Dim Sellable As List(Of String) = Get_List("Select ID From Master_BatchList Where Product=@id And IsNull(StopSales,0)=0", "@id", ProductID)
        If Sellable.Count = 1 Then Return Sellable(0)
        Using BATCH As New MASTER_BATCH
            BATCH.VNo = TInvoice.Text
            BATCH.GridName = "MASTERBATCH_SALES"
            BATCH.GridFrom = "SALES"
            BATCH.Tag = ProductID
            BATCH.AccessibleName = SingleString("Select Name From Master_Product Where ID='" & ProductID & "'")
            If BATCH.ShowDialog = Windows.Forms.DialogResult.OK Then Return BATCH.BATCHTXT.AccessibleName
        End Using
        Return ""
    End Function

    ''' <summary>The line the quantity, rate, MRP and discount boxes change: the current one.</summary>
    Private Function Quick_Row() As DataGridViewRow
        If PGrid.CurrentRow Is Nothing OrElse PGrid.CurrentRow.IsNewRow Then Return Nothing
        Return PGrid.CurrentRow
    End Function

    Private Function Quick_Column(ByVal Box As Object) As String
        If Box Is TQuantity Then Return "Quantity"
        If Box Is TRate Then Return "SalesRate"
        If Box Is TMRP Then Return "MRPRate"
        Return "DiscountRate"
    End Function

    Private Sub Quick_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TQuantity.Enter, TRate.Enter, TMRP.Enter, TDiscount.Enter
        HeaderIn = True
        Grid_Search_By = "Header"
        HeaderBox = Nothing
        If Quick_Row() IsNot Nothing Then sender.Text = Quick_Row().Cells(Quick_Column(sender)).Value & ""
        sender.SelectAll()
    End Sub

    ''' <summary>What is typed is the current line's quantity, rate, MRP or discount rate.</summary>
    Private Sub Quick_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TQuantity.TextChanged, TRate.TextChanged, TMRP.TextChanged, TDiscount.TextChanged
        If sender.Text = "" Or Quick_Row() Is Nothing Then Exit Sub
        Quick_Row().Cells(Quick_Column(sender)).Value = Val(sender.Text)
        RowSummations(Quick_Row().Index, "")
        Summations("")
    End Sub

    ''' <summary>Enter goes on to the next box, and from the last back to the batch box for the next line.</summary>
    Private Sub Quick_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TQuantity.KeyDown, TRate.KeyDown, TMRP.KeyDown, TDiscount.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim Boxes As TextBox() = {TQuantity, TRate, TMRP, TDiscount}
        Dim NextBox As TextBox = Boxes.Skip(Array.IndexOf(Boxes, sender) + 1).FirstOrDefault(Function(B) B.Visible)
        If NextBox Is Nothing Then
            For Each B As TextBox In Boxes
                B.Clear()
            Next
            NextBox = TBatchNo
        End If
        NextBox.Focus()
    End Sub

#End Region

End Class

Partial Public Class Master_Purchase_SUPERMART
    Inherits System.Windows.Forms.Form

    Public Sub Goto_Edit(ByVal sender As Object, ByVal e As System.EventArgs)
        ' AccessibleName "VIEW" asks for the voucher whose number is in AccessibleDescription.
        If Me.AccessibleName = "VIEW" Then
            TInvoice.Text = Me.AccessibleDescription
            Mode = "VIEW"
            ViewDataInfo()
        Else
            NewSales_Click(sender, e, True, False)
        End If
    End Sub

    Private Sub Master_Purchase_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If PGrid.RowCount = 1 Then
            FRMCLOSED = True
        Else
            e.Cancel = True
            MsgBox("Please data not cleared in " & Me.Text)
            PGrid.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Empties row RN for a new item, keeping its product and batch IDs. The batch shows BASE when
    ''' the row's product has no batches (row Tag 0).
    ''' </summary>
    Sub Grid_Row_Clear(ByVal RN As Integer)
        For Each Column As String In {"Package", "BatchNO", "Unit", "SalesRate", "MRPRate", "CODE", "TAX", "FreeProduct", "OrderDeliveryVNo", "BExpiryDate", "BDescription", "BMFRDate"}
            PGrid.Rows(RN).Cells(Column).Value = ""
        Next
        For Each Column As String In {"Quantity", "UnitQty", "PurchaseRate", "DiscountAmount", "DiscountRate", "TAXAmount", "FreeProductQty", "Gross", "NetAmount", "Variance", "Remarks1"}
            PGrid.Rows(RN).Cells(Column).Value = 0
        Next
        For Each Column As String In {"Unit", "TAX", "FreeProduct"}
            PGrid.Rows(RN).Cells(Column).Tag = ""
        Next
        PGrid.Rows(RN).Cells("UnitQty").Tag = 0
        If Val(PGrid.Rows(RN).Tag & "") = 0 Then PGrid.Rows(RN).Cells("BatchNO").Value = "BASE"
    End Sub

    ''' <summary>
    ''' Fills the current row with a batch (a comma list of batch IDs: the current row and a new row
    ''' for each other batch), with quantity qty, or the row's quantity when qty is 0.
    ''' </summary>
    Public Sub Grid_Row_BatchAdd_Only(ByVal BatchValue As Object, ByVal Indexfrom As String, ByVal qty As Decimal)
        Try
            For Each INS As Integer In Fill_Batch_Rows(PGrid, C_String(BatchValue), qty)
                Row_Totals(INS, "")
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Row_Totals(ByVal RN As Integer, ByVal Column As String)
        RowSummations(RN, Column)
        Summations("")
        Check_Error_Grid(RN)
    End Sub

    ''' <summary>
    ''' Marks a row without quantity, product, batch (for a product with batches) or unit, as
    ''' Master_Physicalstock's does; Check_Relationship does not save a marked row.
    ''' </summary>
    Public Sub Check_Error_Grid(ByVal RowIndex As Integer)
        Dim R As DataGridViewRow = PGrid.Rows(RowIndex)
        Dim DESC As String = ""
        If Val(R.Cells("Quantity").Value & "") = 0 Then DESC &= "Qty;"
        If Val(R.Cells("Product").Tag & "") = 0 Then DESC &= "Product;"
        If Val(R.Tag & "") = 1 And Val(R.Cells("BatchNO").Tag & "") = 0 Then DESC &= "BatchNO;"
        If Val(R.Cells("Unit").Tag & "") = 0 Then DESC &= "Unit;"
        R.ErrorText = If(DESC = "", "", "Error: " & DESC)
    End Sub

    ''' <summary>
    ''' A product typed by its short name, name or barcode, or a unit, tax, free product, group or
    ''' benefit typed as the start of its name in the lookup grid, goes into the row; then the row
    ''' and the totals are worked out again (an inclusive rate typed in Inclrate gives the rate).
    ''' </summary>
    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        CellEditEnded = 1
        HeaderIn = False
        Grid_Search_By = "Body"
        Dim Column As String = PGrid.Columns(e.ColumnIndex).Name
        Dim Typed As String = (PGrid.CurrentRow.Cells(Column).Value & "").Trim
        ' The lookup grid is filled again for the text just typed, which CellEnter did not see.
        PGrid_CellENTER(sender, e)
        Select Case Column
            Case "Product"
                If Not Product_Pick(Found_ID("Select ID From Master_Product Where IsNull(IsGroup,'False')='False' And (ShortName=@code Or Name=@code Or Barcode=@code)", Typed)) Then SendKeys.Send("{Left}") : Exit Sub
            Case "Unit", "TAX", "FreeProduct", "Groupname", "BENEFIT"
                Item_Pick(Column, CGrid.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(C) (C.Cells("Name").Value & "").StartsWith(Typed, StringComparison.OrdinalIgnoreCase)))
        End Select
        Row_Totals(PGrid.CurrentRow.Index, Column)
    End Sub

    ''' <summary>Enter in the lookup grid puts the row picked there into the item row.</summary>
    Private Sub CGrid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CGrid.KeyDown
        If e.KeyCode <> Keys.Enter Or Grid_Search_By <> "Body" Or CGrid.CurrentRow Is Nothing Or PGrid.CurrentRow Is Nothing Then Exit Sub
        CellEditEnded = 0
        TAB_Enter_By = True
        Select Case PGridSearch
            Case "Product"
                Product_Pick(Val(CGrid.CurrentRow.Cells("ID").Value & ""))
            Case "Unit", "TAX", "FreeProduct", "Groupname", "BENEFIT"
                Item_Pick(PGridSearch, CGrid.CurrentRow)
            Case Else
                Exit Sub
        End Select
        Row_Totals(PGrid.CurrentRow.Index, PGridSearch)
        PGrid.Focus()
    End Sub

    ''' <summary>
    ''' Puts a product into the current row: a product with batches through the batch dialog, where a
    ''' new batch may be made as goods come in, else in its default unit. False, with the row
    ''' emptied, when there is no such product or no batch is picked.
    ''' </summary>
    Private Function Product_Pick(ByVal ProductID As Integer) As Boolean
        Dim I As Integer = PGrid.CurrentRow.Index
        PGrid.Rows(I).Tag = SingleInteger("Select Batch From Master_Product Where ID='" & ProductID & "'", False)
        Grid_Row_Clear(I)
        If PGrid.Rows(I).Tag = 1 Then
            Using MB As New MASTER_BATCH
                MB.CompanyID = Val(BTN_Local_CompanyID.Tag)
                MB.UserID = Val(BTN_Local_UserID.Tag)
                MB.VNo = TInvoice.Text
                MB.GridName = "MASTERBATCH_PURCHASE"
                MB.AccessibleDescription = "NEW"
                MB.Tag = ProductID
                MB.AccessibleName = SingleString("Select Name From Master_Product Where ID='" & ProductID & "'")
                If MB.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Grid_Row_BatchAdd_Only(MB.BATCHTXT.AccessibleName, "Grid", Val(MB.DGV.Rows(0).Cells("BQty").Value & ""))
                    Return True
                End If
            End Using
        ElseIf Fill_Item_Row(PGrid.Rows(I), ProductID, 0, 0) Then
            Return True
        End If
        PGrid.Rows(I).Cells("Product").Value = ""
        PGrid.Rows(I).Cells("Product").Tag = ""
        Return False
    End Function

    ''' <summary>
    ''' Puts a lookup grid row into the column of the current row: a unit with its pack size (and,
    ''' for a product without batches, that unit's rates and free product), a tax with its rate,
    ''' a free product, group or benefit.
    ''' </summary>
    Private Sub Item_Pick(ByVal Column As String, ByVal Choice As DataGridViewRow)
        If Choice Is Nothing Then Exit Sub
        Dim R As DataGridViewRow = PGrid.CurrentRow
        R.Cells(Column).Tag = Choice.Cells("ID").Value
        R.Cells(Column).Value = Choice.Cells("Name").Value
        If Column = "Unit" Then
            R.Cells("UnitQty").Tag = Val(Choice.Cells("Qty").Value & "")
            If Val(R.Tag & "") = 0 Then
                For Each Rate As String In {"DiscountRate", "PurchaseRate", "SalesRate", "MRPRate"}
                    R.Cells(Rate).Value = Val(Choice.Cells(Rate).Value & "")
                Next
                R.Cells("FreeProduct").Tag = Choice.Cells("FP").Value
                R.Cells("FreeProduct").Value = SingleString("Select Name From Master_Product Where ID='" & Val(Choice.Cells("FP").Value & "") & "'")
                R.Cells("FreeProductQty").Tag = Val(Choice.Cells("FPQty").Value & "")
            End If
        ElseIf Column = "TAX" Then
            R.Cells("TAXAmount").Tag = Val(Choice.Cells("TaxRate").Value & "")
        End If
    End Sub

    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PGrid.KeyDown
        HeaderIn = False
        Grid_Search_By = "Body"
        TAB_Enter_By = True
        If e.KeyCode = Keys.Enter And CellEditEnded = 1 Then SendKeys.Send("{Left}") : CellEditEnded = 0
    End Sub

    Private Sub PGrid_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles PGrid.RowsRemoved
        ' The designer's columns remove rows too, while the form is built and has no TABLE yet.
        If TABLE Is Nothing Then Exit Sub
        Summations("")
    End Sub

End Class

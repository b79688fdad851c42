Partial Public Class MASTER_INVENTORY
    Inherits System.Windows.Forms.Form

    ' The header box whose lookup list CGrid shows (Grid_Search_By "Header"), Nothing for none.
    Private HeaderBox As TextBox

    ' The grid columns whose text is looked up in CGrid (PGrid_CellENTER) and taken from it.
    Private ReadOnly Lookup_Columns() As String = {"Product", "FreeProduct", "Unit", "TAX", "BENEFIT", "Salesman"}

#Region "Item grid"

    ''' <summary>
    ''' What is typed goes into the line: a product found by its short name, parent or name (else
    ''' the line is left marked), a free product, unit, tax, benefit or salesman as the first of the
    ''' lookup list. Then the line is worked out: from its inclusive rate or its net amount when
    ''' those were typed.
    ''' </summary>
    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        CellEditEnded = 1
        Clear_Un_Releted_GridValue(e.RowIndex, e.ColumnIndex, "E")
        Dim Column As String = PGrid.Columns(e.ColumnIndex).Name
        If Array.IndexOf(Lookup_Columns, Column) >= 0 Then
            ' The lookup list is filled again for the text just typed, which CellEnter did not see.
            PGrid_CellENTER(sender, e)
            If Column = "Product" Then
                Dim Typed As Object = PGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                If CGrid.RowCount = 0 OrElse Not Product_Pick(CInt(Val(CGrid.Rows(0).Cells("ID").Value & ""))) Then
                    Grid_Row_Clear(e.RowIndex)
                    PGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Typed
                End If
            ElseIf CGrid.RowCount > 0 Then
                Item_Pick(Column, CGrid.Rows(0))
            End If
        End If
        Line_Totals(e.RowIndex, Column)
    End Sub

    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PGrid.KeyDown
        HeaderIn = False
        Grid_Search_By = "Body"
        TAB_Enter_By = True
        If e.KeyCode = Keys.Enter And CellEditEnded = 1 Then SendKeys.Send("{Left}") : CellEditEnded = 0
    End Sub

    ''' <summary>A line taken out is taken out of the totals.</summary>
    Private Sub PGrid_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles PGrid.RowsRemoved
        Summations("")
    End Sub

    Private Sub Line_Totals(ByVal RN As Integer, Optional ByVal Column As String = "")
        RowSummations(RN, If(Column = "Inclrate" Or Column = "NetAmount", Column, ""))
        Summations("")
        Check_Error_Grid(RN)
    End Sub

    ''' <summary>
    ''' Puts a product into the current line: a product with batches as the batch picked for it (the
    ''' first, with its quantity), another in its default unit. False when none is put.
    ''' </summary>
    Private Function Product_Pick(ByVal ProductID As Integer) As Boolean
        Dim I As Integer = PGrid.CurrentRow.Index
        Grid_Row_Clear(I)
        If Val(Get_List("Select Batch From Master_Product Where ID=@id", "@id", ProductID).FirstOrDefault & "") <> 1 Then
            Grid_Row_Product_Only(I, "Grid", ProductID)
        Else
            Dim Qty As Decimal
            Dim Batches() As String = Batch_Pick(ProductID, Qty)
            If Batches.Length = 0 Then Return False
            Grid_Row_BatchAdd_Only(Batches(0), "Grid")
            If Qty > 0 Then PGrid.Rows(I).Cells("Quantity").Value = Qty
        End If
        Return Val(PGrid.Rows(I).Cells("Product").Tag & "") <> 0
    End Function

    ''' <summary>The batches of a product picked in MASTER_BATCH, the first's quantity in Qty; none when it is cancelled.</summary>
    Private Function Batch_Pick(ByVal ProductID As Integer, ByRef Qty As Decimal) As String()
        Using MB As New MASTER_BATCH
            MB.Tag = ProductID
            MB.AccessibleName = Get_List("Select Name From Master_Product Where ID=@id", "@id", ProductID).FirstOrDefault
            MB.GridFrom = "SALES"
            MB.VNo = TInvoice.Text
            MB.UserID = Val(BTN_Local_UserID.Tag)
            If MB.ShowDialog <> Windows.Forms.DialogResult.OK Then Return New String() {}
            Qty = Val(MB.DGV.Rows(0).Cells("BQty").Value & "")
            Return MB.BATCHTXT.AccessibleName.Split(","c)
        End Using
    End Function

    ''' <summary>
    ''' Puts a lookup row into the current line's column: a unit with its pack size (and, for a
    ''' product without batches, that unit's rates), a tax with its rate, a free product, benefit or
    ''' salesman.
    ''' </summary>
    Private Sub Item_Pick(ByVal Column As String, ByVal Choice As DataGridViewRow)
        Dim R As DataGridViewRow = PGrid.CurrentRow
        R.Cells(Column).Tag = Choice.Cells("ID").Value
        R.Cells(Column).Value = Choice.Cells("Name").Value
        If Column = "Unit" Then
            R.Cells("UnitQty").Tag = Val(Choice.Cells("Qty").Value & "")
            If Val(R.Tag & "") = 0 Then
                For Each Rate As String In {"SalesRate", "MRPRate", "DiscountRate"}
                    R.Cells(Rate).Value = Val(Choice.Cells(Rate).Value & "")
                Next
                R.Cells("inclrate").ToolTipText = R.Cells("SalesRate").Value & ""
            End If
        ElseIf Column = "TAX" Then
            R.Cells("TAXAmount").Tag = Val(Choice.Cells("TaxRate").Value & "")
        End If
    End Sub

    ''' <summary>Enter in the lookup grid puts its row into the line, or into the header box in use.</summary>
    Private Sub CGrid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CGrid.KeyDown
        If e.KeyCode <> Keys.Enter Or CGrid.CurrentRow Is Nothing Then Exit Sub
        e.Handled = True
        CellEditEnded = 0
        If Grid_Search_By = "Header" Then
            If HeaderBox IsNot Nothing Then Header_Pick(HeaderBox)
            Exit Sub
        End If
        If PGrid.CurrentCell Is Nothing OrElse PGrid.CurrentRow.IsNewRow Then Exit Sub
        Dim Column As String = PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name
        If Column = "Product" Then
            If Not Product_Pick(CInt(Val(CGrid.CurrentRow.Cells("ID").Value & ""))) Then Exit Sub
        ElseIf Array.IndexOf(Lookup_Columns, Column) >= 0 Then
            Item_Pick(Column, CGrid.CurrentRow)
        Else
            Exit Sub
        End If
        Line_Totals(PGrid.CurrentRow.Index, Column)
        PGrid.Focus()
    End Sub

#End Region

#Region "Header"

    ''' <summary>
    ''' In the header the form's Enter is no Tab (HeaderIn). The party, salesman, doctor, patient and
    ''' batch boxes list what they look up in CGrid.
    ''' </summary>
    Private Sub Header_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDate.Enter, TInvoice.Enter, TAccount.Enter, TPricelist.Enter, TSalesman.Enter, TDoctor.Enter, TPatient.Enter, TTowardsvno.Enter, TBatchNo.Enter, TQuantity.Enter, TRate.Enter, TMRP.Enter, TDiscount.Enter
        HeaderIn = True
        Grid_Search_By = "Header"
        HeaderBox = Nothing
        If Array.IndexOf(New Object() {TAccount, TSalesman, TDoctor, TPatient, TBatchNo}, sender) >= 0 Then
            HeaderBox = sender
            Lookup(HeaderBox)
        End If
    End Sub

    ''' <summary>Typing in a lookup box lists what it holds; an account is picked again.</summary>
    Private Sub Lookup_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAccount.TextChanged, TSalesman.TextChanged, TDoctor.TextChanged, TPatient.TextChanged, TBatchNo.TextChanged
        If sender IsNot HeaderBox Or Not BatchAvail Then Exit Sub
        If sender IsNot TBatchNo Then sender.Tag = "0"
        Lookup(sender)
    End Sub

    ''' <summary>
    ''' Fills the lookup grid: for the batch box the products whose name, short name or barcode
    ''' holds its text, else the accounts of the types in the box's AccessibleName whose name does.
    ''' </summary>
    Private Sub Lookup(ByVal Box As TextBox)
        Dim Top As String = "Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") "
        If Box Is TBatchNo Then
            CGrid.DataSource = Get_Datatable(Top & "ID,Name,ShortName,Barcode,SalesRate,Quantity As Balance From Master_Product Where IsNull(IsGroup,'False')='False' And (Name Like @typed Or ShortName Like @typed Or Barcode Like @typed) Order By Name", "@typed", "%" & Box.Text.Trim & "%")
        Else
            CGrid.DataSource = Get_Datatable(Top & "ID,Name,FullName,City From Master_Account Where AccountType In (" & Box.AccessibleName & ") And IsNull(IsGroup,'False')='False' And Name Like @typed Order By Name", "@typed", "%" & Box.Text.Trim & "%")
        End If
        If CGrid.Columns.Contains("ID") Then CGrid.Columns("ID").Visible = False
    End Sub

    ''' <summary>
    ''' Up and Down move in the lookup list. Enter picks from it, adds the batch box's item or puts
    ''' a quick-entry box's value into the current line, then goes on to the next field.
    ''' </summary>
    Private Sub Header_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TDate.KeyDown, TInvoice.KeyDown, TAccount.KeyDown, TPricelist.KeyDown, TSalesman.KeyDown, TDoctor.KeyDown, TPatient.KeyDown, TTowardsvno.KeyDown, TBatchNo.KeyDown, TQuantity.KeyDown, TRate.KeyDown, TMRP.KeyDown, TDiscount.KeyDown
        If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) And sender Is HeaderBox Then
            If CGrid.CurrentRow IsNot Nothing Then
                Dim Row As Integer = CGrid.CurrentRow.Index + If(e.KeyCode = Keys.Down, 1, -1)
                If Row >= 0 And Row < CGrid.RowCount Then CGrid.CurrentCell = CGrid.Rows(Row).Cells(CGrid.CurrentCell.ColumnIndex)
            End If
            e.Handled = True
        ElseIf e.KeyCode = Keys.Enter Then
            If sender Is TBatchNo Then
                Quick_Add()
            ElseIf sender Is TQuantity Or sender Is TRate Or sender Is TMRP Or sender Is TDiscount Then
                Quick_Set(sender)
            ElseIf sender Is HeaderBox Then
                Header_Pick(sender) : Exit Sub
            End If
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The lookup row in front becomes the box's name (Text) and ID (Tag), unless the box is left
    ''' empty; the party's balance and details show. Then the next field.
    ''' </summary>
    Private Sub Header_Pick(ByVal Box As TextBox)
        Dim Choice As DataGridViewRow = If(CGrid.CurrentRow, If(CGrid.RowCount > 0, CGrid.Rows(0), Nothing))
        HeaderBox = Nothing
        If Box.Text.Trim = "" Then
            Box.Tag = "0"
        ElseIf Choice IsNot Nothing Then
            Box.Text = Choice.Cells("Name").Value & ""
            Box.Tag = Choice.Cells("ID").Value
        End If
        If Box Is TAccount Then Summations("")
        SelectNextControl(Box, True, True, True, True)
    End Sub

    ''' <summary>
    ''' The code in the batch box adds a line or adds to one: a batch by its number, else the
    ''' product its barcode, short name or name names (or the one in front in the lookup list), a
    ''' product with batches as the batches picked for it.
    ''' </summary>
    Private Sub Quick_Add()
        Dim Code As String = TBatchNo.Text.Trim
        If Code = "" Then Exit Sub
        Dim BatchID As Integer = Found_ID("Select ID From Master_BatchList Where BatchNo=@code", Code)
        If BatchID <> 0 Then Grid_Row_BatchAdd_Only(BatchID, "Textbox") : Exit Sub
        Dim ProductID As Integer = Found_ID("Select ID From Master_Product Where IsNull(IsGroup,'False')='False' And (Barcode=@code Or ShortName=@code Or Name=@code)", Code)
        If ProductID = 0 And CGrid.CurrentRow IsNot Nothing Then ProductID = CInt(Val(CGrid.CurrentRow.Cells("ID").Value & ""))
        If ProductID = 0 Then Exit Sub
        If Val(Get_List("Select Batch From Master_Product Where ID=@id", "@id", ProductID).FirstOrDefault & "") <> 1 Then
            Grid_Row_Product_Only(0, "Textbox", ProductID)
        Else
            For Each Batch As String In Batch_Pick(ProductID, 0)
                Grid_Row_BatchAdd_Only(Batch, "Textbox")
            Next
        End If
    End Sub

    ''' <summary>The quantity, rate, MRP or discount typed is the current line's.</summary>
    Private Sub Quick_Set(ByVal Box As TextBox)
        If Box.Text.Trim = "" Or PGrid.CurrentRow Is Nothing OrElse PGrid.CurrentRow.IsNewRow Then Exit Sub
        Dim Column As String = If(Box Is TQuantity, "Quantity", If(Box Is TRate, "SalesRate", If(Box Is TMRP, "MRPRate", "DiscountRate")))
        PGrid.CurrentRow.Cells(Column).Value = Val(Box.Text)
        If Column = "SalesRate" Then PGrid.CurrentRow.Cells("inclrate").ToolTipText = Val(Box.Text)
        Line_Totals(PGrid.CurrentRow.Index)
        Box.Clear()
    End Sub

#End Region

End Class

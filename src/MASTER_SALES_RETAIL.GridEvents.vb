' Handles the retail sales form's grids, where PGrid holds the sale lines and CGrid is a lookup
' grid that is refilled as the user types. When a PGrid cell finishes editing, the handler copies
' the chosen lookup row into that cell, showing the name in Value and storing the ID in Tag. It
' then loads product, batch, unit or tax details and recalculates the row and the form totals.
' Several fields are shared across handlers: CellEditEnded is set after an edit and consumed by
' the Enter key handler, and the row's Tag carries the product's Batch flag for later edits. Row
' numbers are kept in the header cells, and the form cannot close until the grid is emptied.
Imports System.Data.SqlClient
Partial Public Class MASTER_SALES_RETAIL
    Inherits System.Windows.Forms.Form

#Region "SaleGrid"
    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        ' This flag is read by PGrid_KeyDown. On the next Enter it sends a single Left keystroke
        ' and resets the flag to 0, so the correction happens once per finished edit.
        CellEditEnded = 1
        Dim barcoderesult As Boolean
        Dim EditedHeader, RowBatchFlag As String
        Dim Column_Name As String
        ' PGrid_KeyDown and PGrid_RowsRemoved reset these two shared fields to the same values
        ' before doing their own work.
        HeaderIn = False
        Grid_Search_By = "Body"
        ''+------------------------------------------------------------------------------------------------------------------------------
        Clear_Un_Releted_GridValue(e.RowIndex, e.ColumnIndex, "E")
        ' The lookup grid is filled again for the text just typed, which CellEnter did not see.
        PGrid_CellENTER(sender, e)
        ''------------------------------------------------------------------------------------------------------------------------------
        Column_Name = PGrid.Columns.Item(e.ColumnIndex).Name
        ' BENEFIT takes the lookup row the user has highlighted (CurrentRow), while the other
        ' columns below take Rows(0), the first match.
        If Column_Name = "BENEFIT" Then
            If CGrid.CurrentRow IsNot Nothing Then
                PGrid.CurrentRow.Cells("BENEFIT").Tag = CGrid.CurrentRow.Cells("ID").Value
                PGrid.CurrentRow.Cells("BENEFIT").Value = CGrid.CurrentRow.Cells("Name").Value
            End If
            ''+------------------------------------------------------------------------------------------------------------------------------
        ElseIf Column_Name = "Barcode" Then
            ' SendKeys queues keystrokes to the focused control. After a successful barcode, the
            ' SALESBARCODEDOWN option moves the caret down a row and back one cell; after a
            ' failure it only steps back one cell.
            barcoderesult = BARCODESEARCH(PGrid.CurrentRow.Cells("Barcode").Value, "Grid")
            If barcoderesult = True Then
                If MAINFORM.GENERAL_OPTIONS_1.Item("SALESBARCODEDOWN") = 1 Then
                    SendKeys.Send("{Down}")
                    SendKeys.Send("{Left}")
                End If
            Else
                SendKeys.Send("{Left}")
            End If
            ''+----------------------------------------------------------------------------------------------------------------------
        ElseIf Column_Name = "Product" Then
            ' An empty lookup means the typed product matched nothing. The row is cleared and
            ' Product is blanked with an empty Tag, and Exit Sub also skips the totals and error
            ' check at the end.
            If CGrid.RowCount = 0 Then
                Grid_Row_Clear(PGrid.CurrentRow.Index)
                PGrid.CurrentRow.Cells("Product").Value = ""
                PGrid.CurrentRow.Cells("Product").Tag = ""
                SendKeys.Send("{Left}")
                Exit Sub
            Else
                ' The first lookup match wins, so typing partial text silently picks Rows(0).
                PGrid.CurrentRow.Cells("Product").Tag = CGrid.Rows(0).Cells("ID").Value
                PGrid.CurrentRow.Cells("Product").Value = CGrid.Rows(0).Cells("Name").Value
                ''+---------------------------------------------------------------------------------------------------------
                PGrid.CurrentRow.Cells("Location").Value = General_Class.SingleString("Select Name From Master_Location Where ID=(Select Location From Master_Product Where ID='" & PGrid.CurrentRow.Cells("Product").Tag & "')")
                ' The row Tag now holds the product's Batch flag, where 1 means batch-tracked and
                ' 0 means not. The Unit branch and the TEXTILES block read it on later edits of
                ' this row.
                PGrid.CurrentRow.Tag = General_Class.SingleInteger("Select Batch From Master_Product Where ID='" & PGrid.CurrentRow.Cells("Product").Tag & "'", False)
                If PGrid.CurrentRow.Tag = 1 Then
                    If My.Settings.Purchase_KeyDN = False Then
                        ' A batch selection is only required when the Purchase_KeyDN setting is
                        ' False. If BATCHSEARCH returns False, the batch cells are emptied, the
                        ' row is checked and cleared, and the handler exits before any totals are
                        ' computed.
                        If Not BATCHSEARCH("SELECT", Val(PGrid.CurrentRow.Cells("Product").Tag), "Grid") Then
                            PGrid.CurrentRow.Cells("BatchNO").Value = ""
                            PGrid.CurrentRow.Cells("BatchNO").Tag = ""
                            Check_Error_Grid(PGrid.CurrentRow.Index)
                            Grid_Row_Clear(PGrid.CurrentRow.Index)
                            SendKeys.Send("{Left}")
                            Exit Sub
                        End If
                    End If
                End If
                ' Non-batch products get the fixed batch "BASE" with Tag 0. The row is cleared
                ' first so that Grid_Row_Product_Only fills it from the product alone.
                If PGrid.CurrentRow.Tag = 0 Then
                    PGrid.CurrentRow.Cells("BatchNO").Value = "BASE"
                    PGrid.CurrentRow.Cells("BatchNO").Tag = 0
                    Grid_Row_Clear(PGrid.CurrentRow.Index)
                    Grid_Row_Product_Only(PGrid.CurrentRow.Index, "Grid", PGrid.CurrentRow.Cells("Product").Tag)
                End If
            End If
        ElseIf Column_Name = Groupname.Name Then
            If CGrid.RowCount = 0 Then
                PGrid.CurrentRow.Cells(Groupname.Name).Value = ""
                PGrid.CurrentRow.Cells(Groupname.Name).Tag = ""
                Exit Sub
            Else
                ' Group and FreeProduct exit right after storing the ID and name, so they never
                ' reach the totals. Salesman, further down, falls through to the totals.
                PGrid.CurrentRow.Cells(Groupname.Name).Tag = CGrid.Rows(0).Cells("ID").Value
                PGrid.CurrentRow.Cells(Groupname.Name).Value = CGrid.Rows(0).Cells("Name").Value
                Exit Sub
            End If
        ElseIf Column_Name = "FreeProduct" Then
            If CGrid.RowCount = 0 Then
                PGrid.CurrentRow.Cells("FreeProduct").Value = ""
                PGrid.CurrentRow.Cells("FreeProduct").Tag = ""
                Exit Sub
            Else
                PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.Rows(0).Cells("ID").Value
                PGrid.CurrentRow.Cells("FreeProduct").Value = CGrid.Rows(0).Cells("Name").Value
                Exit Sub
            End If
            '+------------------------------------------------------------------------------------------------------------
        ElseIf Column_Name = "Salesman" Then
            If CGrid.RowCount = 0 Then
                PGrid.CurrentRow.Cells("Salesman").Value = ""
                PGrid.CurrentRow.Cells("Salesman").Tag = ""
                Exit Sub
            Else
                PGrid.CurrentRow.Cells("Salesman").Tag = CGrid.Rows(0).Cells("ID").Value
                PGrid.CurrentRow.Cells("Salesman").Value = CGrid.Rows(0).Cells("Name").Value
            End If
            '+--------------------------------------------------------------------------------------------------
        ElseIf Column_Name = "Unit" Then
            If CGrid.RowCount = 0 Then
                Exit Sub
            Else
                ' The Unit lookup is read by position. Cells 0 to 2 hold the ID, name and unit
                ' quantity; 3 to 8 hold the discount rate, standard price, MRP, free product ID,
                ' free quantity and purchase rate; 9 and 10 hold the PRICE1 and PRICE2 prices.
                PGrid.CurrentRow.Cells("Unit").Tag = CGrid.Rows(0).Cells(0).Value
                PGrid.CurrentRow.Cells("Unit").Value = CGrid.Rows(0).Cells(1).Value
                PGrid.CurrentRow.Cells("UnitQty").Tag = CGrid.Rows(0).Cells(2).Value
                '-------------------------------------
                If PGrid.CurrentRow.Tag = 0 Then
                    PGrid.CurrentRow.Cells("DiscountRate").Value = CGrid.Rows(0).Cells(3).Value
                    If TPricelist.Text = "STANDARD" Then
                        PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.Rows(0).Cells(4).Value
                    ElseIf TPricelist.Text = "PRICE1" Then
                        PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.Rows(0).Cells(9).Value
                    ElseIf TPricelist.Text = "PRICE2" Then
                        PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.Rows(0).Cells(10).Value
                    End If
                    PGrid.CurrentRow.Cells("MRPRate").Value = CGrid.Rows(0).Cells(5).Value
                    PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.Rows(0).Cells(6).Value
                    PGrid.CurrentRow.Cells("FreeProduct").Value = General_Class.SingleString("Select Name From Master_Product Where ID='" & CGrid.Rows(0).Cells(6).Value & "'")
                    ' The Tag holds the free quantity per unit sold, which the Quantity branch
                    ' multiplies out.
                    PGrid.CurrentRow.Cells("FreeProductQty").Tag = Val(CGrid.Rows(0).Cells(7).Value)
                    PGrid.CurrentRow.Cells("PurchaseRate").Value = CGrid.Rows(0).Cells(8).Value
                    ' The inclusive rate starts equal to SalesRate and can then be edited on its
                    ' own.
                    PGrid.CurrentRow.Cells("Inclrate").Value = PGrid.CurrentRow.Cells("SalesRate").Value
                    PGrid.CurrentRow.Cells("Inclrate").ToolTipText = PGrid.CurrentRow.Cells("SalesRate").Value
                Else
                    Try
                        ' For batch rows the batch's rates are scaled by the unit quantity taken
                        ' from the lookup. For example, a batch sales rate of 10 with a unit
                        ' quantity of 12 gives 120. If the query fails, the previous value stays.
                        PGrid.CurrentRow.Cells(PurchaseRate.Name).Value = Val(Convert.ToDouble(General_Class.SingleDecimal("SELECT Purchaserate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'")) * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                    Catch ex As Exception
                    End Try
                    Try
                        PGrid.CurrentRow.Cells(SalesRate.Name).Value = Val(Convert.ToDouble(General_Class.SingleDecimal("SELECT Salesrate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'")) * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                    Catch ex As Exception
                    End Try
                    Dim UnitCheck As Integer
                    UnitCheck = PGrid.CurrentRow.Cells("Unit").Tag
                    ' UnitQty.Tag is reloaded from Master_Pricelist only after both rates have
                    ' been scaled, so the scaling uses the lookup's quantity, not this value.
                    PGrid.CurrentRow.Cells("UnitQty").Tag = General_Class.SingleDecimal("SELECT Qty  FROM Master_Pricelist WHERE ID='" & Val(PGrid.CurrentRow.Cells("Unit").Tag) & "'")
                End If
            End If
            '+---------------------------------------------------------------------------------------------------------
        ElseIf Column_Name = "Weightscale" Then
            If Val(MAINFORM.GENERAL_OPTIONS_1.Item("WEIGHTSCALE")) = 1 Then
                ' Only when the WEIGHTSCALE option is 1 is the typed text evaluated as an
                ' expression into Weight.
                PGrid.CurrentRow.Cells("Weight").Value = General_Class.Get_Expression(PGrid.CurrentRow.Cells("Weightscale").Value)
            End If
        ElseIf Column_Name = "TAX" Then
            If CGrid.RowCount = 0 Then
                Exit Sub
            Else
                ' The TAX lookup follows the same positional pattern: cell 0 is the ID, 1 the
                ' name, and 2 is kept in TAXAmount.Tag.
                PGrid.CurrentRow.Cells("TAX").Tag = CGrid.Rows(0).Cells(0).Value
                PGrid.CurrentRow.Cells("TAX").Value = CGrid.Rows(0).Cells(1).Value
                PGrid.CurrentRow.Cells("TAXAmount").Tag = CGrid.Rows(0).Cells(2).Value
            End If
            '+-----------------------------------------------------------------------------------
        ElseIf Column_Name = "Inclrate" Then
            PGrid.CurrentRow.Cells("Inclrate").ToolTipText = Val(PGrid.CurrentRow.Cells("Inclrate").Value)
        ElseIf Column_Name = "Quantity" Then
            Try
                ' For example, a per-unit free Tag of 1 and a Quantity of 6 gives a FreeProductQty
                ' of 6. Any conversion error leaves the old value.
                PGrid.CurrentRow.Cells("FreeProductQty").Value = Val(PGrid.CurrentRow.Cells("FreeProductQty").Tag) * Val(PGrid.CurrentRow.Cells("Quantity").Value)
            Catch ex As Exception

            End Try

        End If


        ''-------------------------------------
        Grid_Row_Batch_Less(Column_Name)
        ' Every branch that did not exit reaches this point. Row figures are recalculated before
        ' the form totals, and the error check runs last, on the final values.
        RowSummations(PGrid.CurrentRow.Index, Column_Name)
        Summations("")
        Check_Error_Grid(PGrid.CurrentCell.RowIndex)
        ''+-----------------------------------------------------------------------------------------------------------------------------
        Try
            ' In TEXTILES mode this applies only when the Barcode column is headed "itemcode".
            ' Finishing that column tabs onward. Finishing the "#ss" column on a row whose Tag is
            ' not 0 goes to the start of the next row. Column_Name is reused here to hold a header
            ' text.
            If MAINFORM.GENERAL_OPTIONS_1.Item("TEXTILES") = 1 Then
                EditedHeader = PGrid.Columns.Item(e.ColumnIndex).HeaderText
                Column_Name = PGrid.Columns.Item("Barcode").HeaderText
                ' Val turns a missing Tag into 0, so a row with no product compares as "0" and
                ' does not jump.
                RowBatchFlag = Val(PGrid.Rows.Item(e.RowIndex).Tag)
                If Column_Name.ToLower = "itemcode" Then
                    If EditedHeader.ToLower = "itemcode" Then
                        Try
                            SendKeys.Send("{Tab}")
                            PGrid.Focus()
                        Catch ex As Exception

                        End Try
                    ElseIf EditedHeader.ToLower = "#ss" Then
                        Try
                            If RowBatchFlag <> "0" Then
                                SendKeys.Send("{Down}")
                                SendKeys.Send("{Home}")
                                PGrid.Focus()
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        ''+-----------------------------------------------------------------------------------------------------------------------------
    End Sub
    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PGrid.KeyDown
        HeaderIn = False
        Grid_Search_By = "Body"
        TAB_Enter_By = True
        ' Delete recalculates the totals, and any error from the recalculation is ignored.
        If e.KeyCode = Keys.Delete Then
            Try
                Summations("")
            Catch ex As Exception
            End Try
        End If
        If e.KeyCode = Keys.Enter Then
            ' This uses the flag set by CellEndEdit. If Enter ends an edit of an empty Barcode or
            ' Product cell, this block and the next both fire, so two Left keystrokes are sent.
            If CellEditEnded = 1 Then
                SendKeys.Send("{Left}")
                CellEditEnded = 0
            End If
        End If
        If e.KeyCode = Keys.Enter Then
            Try
                If PGrid.Columns.Item(PGrid.CurrentCell.ColumnIndex).Name.ToLower = ("barcode") Or PGrid.Columns.Item(PGrid.CurrentCell.ColumnIndex).Name.ToLower = ("product") Then
                    ' An empty Barcode or Product cell sends the caret back one cell instead of
                    ' letting Enter move on.
                    If PGrid.CurrentCell.Value = "" Then
                        SendKeys.Send("{Left}")
                    End If
                End If
            Catch ex As Exception
            End Try

        End If

    End Sub
    Private Sub PGrid_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles PGrid.RowsRemoved
        HeaderIn = False
        Grid_Search_By = "Body"
        ' Totals are recalculated, then every row is renumbered 1 to n. This includes the new-row
        ' placeholder, so no gap is left where a row was removed.
        Summations("")
        Dim i As Integer
        For i = 0 To PGrid.Rows.Count - 1
            PGrid.Rows(i).HeaderCell.Value = (i + 1).ToString()
        Next
    End Sub
    Private Sub PGrid_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles PGrid.RowsAdded
        HeaderIn = False
        ''---------------creating serial no -----------------------
        If AddingLastLoadedRow = True Then
            Dim i As Integer
            For i = 0 To PGrid.Rows.Count - 1
                PGrid.Rows(i).HeaderCell.Value = (i + 1).ToString()
            Next
        Else
            PGrid.Rows(e.RowIndex).HeaderCell.Value = (e.RowIndex + 1).ToString()
            If PGrid.Rows.Count > 1 Then
                PGrid.Rows(PGrid.NewRowIndex).HeaderCell.Value = (PGrid.NewRowIndex + 1).ToString()
            End If
        End If
    End Sub
    Private Sub CGrid_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles CGrid.RowsAdded
        Dim i As Integer
        ' The lookup grid is renumbered in full on every add, so refilled results always count
        ' from 1.
        For i = 0 To CGrid.Rows.Count - 1
            CGrid.Rows(i).HeaderCell.Value = (i + 1).ToString()
        Next
    End Sub
    Private Sub MASTER_SALES_RETAIL_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is allowed only when a single row is left, which is what Clear leaves behind.
        ' FRMCLOSED is set on that path alone; otherwise the close is cancelled and focus returns
        ' to the grid.
        If PGrid.RowCount = 1 Then
            FRMCLOSED = True
        Else
            e.Cancel = True
            MsgBox("Please data not cleared in " & Me.Text)
            PGrid.Focus()
        End If

    End Sub
    Sub Setfont()
        Dim GridFont As Font
        Try
            ' GRIDBODYFONT must have exactly three comma-separated parts: name, size and numeric
            ' style. For example, "Arial,10,1" gives Arial 10 bold. Any other shape or a parse
            ' error leaves both grids' fonts untouched.
            Dim FontDetails As String() = MAINFORM.GENERAL_OPTIONS_1.Item("GRIDBODYFONT").ToString.Split(New Char() {","c})
            If FontDetails.Length = 3 Then
                Dim FontName As String = FontDetails(0)
                Dim FontSize As Single = Val(FontDetails(1))
                Dim FontStyle As FontStyle = Val(FontDetails(2))
                GridFont = New Font(FontName, FontSize, FontStyle)
            Else
                GridFont = Nothing
            End If
        Catch ex As Exception
            GridFont = Nothing
        End Try
        If GridFont IsNot Nothing Then
            PGrid.DefaultCellStyle.Font = GridFont
            PGrid.RowsDefaultCellStyle.Font = GridFont
            ' The lookup grid gets the same face one point smaller, and this two-argument
            ' constructor drops the style, so its font is regular.
            GridFont = New Font(GridFont.Name, GridFont.Size - 1)
            Try
                CGrid.RowsDefaultCellStyle.Font = GridFont
            Catch ex As Exception
            End Try

            CGrid.DefaultCellStyle.Font = GridFont

        End If
    End Sub
#End Region
#Region "Methods:"
    Public Sub Account_Default_Values()
        ' An account whose AccountType is not 1 falls back to ID 0, its details are reloaded and
        ' its name is looked up again. AccountType 1 is also the type Clear picks as the default
        ' account.
        If General_Class.SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False) <> 1 Then
            TAccount.Tag = 0
            Accountinfor("")
            TAccount.Text = General_Class.SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")
        End If
    End Sub
    Public Sub SetCurrentCell()
        Dim productlocation, batchlocation As Integer
        productlocation = PGrid.Columns.Item("Product").DisplayIndex
        batchlocation = PGrid.Columns.Item("BatchNO").DisplayIndex
        ' The first row's Product or BatchNO cell gets the caret, whichever is displayed further
        ' left. On a tie Product wins. The goldenrod colour marks the starting cell.
        If productlocation <= batchlocation Then
            PGrid.CurrentCell = PGrid.Rows.Item(0).Cells("Product")
        Else
            PGrid.CurrentCell = PGrid.Rows.Item(0).Cells("BatchNO")
        End If
        PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
    End Sub
    Public Sub Clear()
        ' A new invoice number is requested before anything is cleared. It uses the sale type, the
        ' header table name, the user ID, the current account, the date as dd/MM/yy and
        ' TInvoice.Tag.
        TInvoice.Text = General_Class.InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
        PricelistS = "STANDARD"
        PGrid.Rows.Clear()
        PGrid.Focus()
        ' The caret goes to Barcode when that column is visible, otherwise to Product. Errors are
        ' ignored, for example when neither column is visible and CurrentCell is Nothing.
        Try
            If Barcode.Visible = True Then
                PGrid.CurrentCell = PGrid.Rows.Item(0).Cells(Barcode.Name)
            ElseIf Product.Visible = True Then
                PGrid.CurrentCell = PGrid.Rows.Item(0).Cells(Product.Name)
            End If
            PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
        Catch ex As Exception
        End Try

        ' The totals labels are reset directly rather than recalculated from the now empty grid.
        LGross.Text = "0"
        LTax.Text = "0"
        LQty.Text = "0"
        FreeQuantityLBL.Text = "0"
        LDiscount.Text = "0"
        LNetAmount.Text = "0"
        NetchargeLBL.Text = "0"
        LBalance.Text = "0.00"
        Pointscustomer.Tag = 0
        Pointscustomer.Text = "Points customer"
        TMessage.Text = ""
        BTNDELETE.Visible = False
        BTNReprint.Visible = False
        NetchargeLBL.AccessibleDescription = ""
        ' The default account is the Master_Account row with AccountType '1', and its name is
        ' looked up from that ID before Accountinfo runs.
        TAccount.Tag = General_Class.SingleInteger("Select Id from Master_Account Where AccountType='1'", False)
        TAccount.Text = General_Class.SingleString("Select Name from Master_Account Where id='" & TAccount.Tag & "'")
        Accountinfo()

    End Sub
#End Region
End Class

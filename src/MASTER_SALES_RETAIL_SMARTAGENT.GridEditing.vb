' Handles editing in the sales line grid PGrid, where each entry is resolved against the lookup
' grid CGrid, which holds the search results for the cell being edited. When an edit ends, the
' chosen lookup row's ID goes into the cell Tag and its name into the cell Value, and product,
' unit, batch or tax details are loaded from the database. The row and the bill are then
' recalculated through RowSummations and Summations, and the row is checked by Check_Error_Grid.
' Every grid event resets the form flags HeaderIn and Grid_Search_By to mark the body grid as
' active. Row headers are renumbered when rows are added or removed, and arrowing through CGrid
' previews the highlighted product in the current row.
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on the edited column's name. Lookup branches take an ID and a name from CGrid.
    ''' Most of them Exit Sub when CGrid is empty, so unmatched text is not kept. Branches that do
    ''' not exit early fall through to the recalculation and navigation steps at the end.
    ''' </summary>
    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        CellEditEnded = 1
        Dim ItemAdded As Boolean = False
        HeaderIn = False
        Grid_Search_By = "Body"
        Clear_Un_Releted_GridValue(e.RowIndex, e.ColumnIndex, "E")
        Dim EditedColumn As String = PGrid.Columns(e.ColumnIndex).Name
        If EditedColumn = "BENEFIT" Then
            If CGrid.CurrentRow IsNot Nothing Then
                ' BENEFIT reads the highlighted CGrid row, while the Groupname, FreeProduct,
                ' Salesman, Unit and TAX branches always take CGrid's first row.
                PGrid.CurrentRow.Cells("BENEFIT").Tag = CGrid.CurrentRow.Cells("ID").Value
                PGrid.CurrentRow.Cells("BENEFIT").Value = CGrid.CurrentRow.Cells("Name").Value
            End If
        ElseIf EditedColumn = "Barcode" Then
            ' BARCODESEARCH returns True when the barcode produced an item. When the
            ' SALESBARCODEDOWN option is 1, the queued Down and Left keystrokes move the cursor to
            ' the next row. On failure, a single Left keystroke steps back one column.
            ItemAdded = BARCODESEARCH(PGrid.CurrentRow.Cells("Barcode").Value, "Grid")
            If ItemAdded = True Then
                If MAINFORM.GENERAL_OPTIONS_1("SALESBARCODEDOWN") = 1 Then
                    SendKeys.Send("{Down}")
                    SendKeys.Send("{Left}")
                End If

            Else
                SendKeys.Send("{Left}")
            End If
        ElseIf EditedColumn = "Product" Then
            ' No lookup match: the row is cleared, the product is emptied, and Left plus F2 reopen
            ' the product cell for editing so the user can retype.
            If CGrid.RowCount = 0 Then
                Grid_Row_Clear(PGrid.CurrentRow.Index)
                PGrid.CurrentRow.Cells("Product").Value = ""
                PGrid.CurrentRow.Cells("Product").Tag = ""
                SendKeys.Send("{Left}")
                SendKeys.Send("{F2}")

                Exit Sub
            End If
            ' The highlighted CGrid row is preferred. If reading it throws, for example when there
            ' is no current row, the first result is used instead.
            Try
                PGrid.CurrentRow.Cells("Product").Tag = CGrid.CurrentRow.Cells("ID").Value
                PGrid.CurrentRow.Cells("Product").Value = CGrid.CurrentRow.Cells("Name").Value
            Catch ex As Exception
                PGrid.CurrentRow.Cells("Product").Tag = CGrid.Rows(0).Cells("ID").Value
                PGrid.CurrentRow.Cells("Product").Value = CGrid.Rows(0).Cells("Name").Value
            End Try
            If PGrid.CurrentRow.Cells("Product").Value = "" Then
                SendKeys.Send("{Left}")
                SendKeys.Send("{F2}")
                Exit Sub
            End If
            ' Replace doubles any single quote so the product ID stays inside the SQL string
            ' literal. The location name is found through the product's Location column.
            PGrid.CurrentRow.Cells("Location").Value = General_Class.SingleString("Select Name From Master_Location Where ID=(Select Location From Master_Product Where ID='" & Replace(PGrid.CurrentRow.Cells("Product").Tag & "", "'", "''") & "')")
            ' The row Tag holds the product's Batch flag. The code treats 1 as batch-tracked and 0
            ' as a plain product, and the Unit branch and the textiles navigation later read it.
            PGrid.CurrentRow.Tag = General_Class.SingleInteger("Select Batch From Master_Product Where ID='" & Replace(PGrid.CurrentRow.Cells("Product").Tag & "", "'", "''") & "'", False)
            If PGrid.CurrentRow.Tag = 1 Then
                ' When Purchase_KeyDN is False, the batch picker runs. If no batch is chosen, the
                ' batch cells are blanked, the row is checked and cleared, and the handler stops
                ' before any totals are recalculated.
                If My.Settings.Purchase_KeyDN = False Then
                    ItemAdded = BATCHSEARCH("SELECT", Val(PGrid.CurrentRow.Cells("Product").Tag), "Grid")
                    If ItemAdded = False Then
                        PGrid.CurrentRow.Cells("BatchNO").Value = ""
                        PGrid.CurrentRow.Cells("BatchNO").Tag = ""
                        Check_Error_Grid(PGrid.CurrentRow.Index, 0)

                        Grid_Row_Clear(PGrid.CurrentRow.Index)
                        SendKeys.Send("{Left}")
                        Exit Sub
                    End If
                End If
            End If
            ' Products without batches use the fixed batch "BASE" with Tag 0. The row is cleared
            ' before Grid_Row_Product_Only fills it, so no values from a previous product remain.
            If PGrid.CurrentRow.Tag = 0 Then
                PGrid.CurrentRow.Cells("BatchNO").Value = "BASE"
                PGrid.CurrentRow.Cells("BatchNO").Tag = 0
                Grid_Row_Clear(PGrid.CurrentRow.Index)
                Grid_Row_Product_Only(PGrid.CurrentRow.Index, "Grid", PGrid.CurrentRow.Cells("Product").Tag)
            End If

            ' A single match named "zzz", in any letter case, stands for a manual product whose
            ' description is typed into Remarks2. InputBox returns an empty string on Cancel, and
            ' that empty string replaces the existing remark.
            If CGrid.RowCount = 1 Then
                If PGrid.CurrentRow.Cells(Product.Name).Value.ToString.ToLower = "zzz" Then
                    Dim Str As String = ""
                    Str = InputBox("Enter Manual Product", "Productname", PGrid.CurrentRow.Cells(Remarks2.Name).Value)
                    PGrid.CurrentRow.Cells(Remarks2.Name).Value = Str
                End If
            End If
        ElseIf EditedColumn = Groupname.Name Then
            ' Groupname and FreeProduct exit right after taking CGrid's first row, so no row or
            ' bill recalculation follows. Salesman takes the first row the same way but falls
            ' through to the summations.
            If CGrid.RowCount = 0 Then
                PGrid.CurrentRow.Cells(Groupname.Name).Value = ""
                PGrid.CurrentRow.Cells(Groupname.Name).Tag = ""

                Exit Sub
            End If
            PGrid.CurrentRow.Cells(Groupname.Name).Tag = CGrid.Rows(0).Cells("ID").Value
            PGrid.CurrentRow.Cells(Groupname.Name).Value = CGrid.Rows(0).Cells("Name").Value
            Exit Sub
        ElseIf EditedColumn = "FreeProduct" Then

            If CGrid.RowCount = 0 Then
                PGrid.CurrentRow.Cells("FreeProduct").Value = ""
                PGrid.CurrentRow.Cells("FreeProduct").Tag = ""

                Exit Sub
            End If
            PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.Rows(0).Cells("ID").Value
            PGrid.CurrentRow.Cells("FreeProduct").Value = CGrid.Rows(0).Cells("Name").Value
            Exit Sub
        ElseIf EditedColumn = "Salesman" Then

            If CGrid.RowCount = 0 Then
                PGrid.CurrentRow.Cells("Salesman").Value = ""
                PGrid.CurrentRow.Cells("Salesman").Tag = ""

                Exit Sub
            End If
            PGrid.CurrentRow.Cells("Salesman").Tag = CGrid.Rows(0).Cells("ID").Value
            PGrid.CurrentRow.Cells("Salesman").Value = CGrid.Rows(0).Cells("Name").Value
        ElseIf EditedColumn = "Unit" Then
            ' In the unit lookup, columns are read by position: 0 unit ID, 1 unit name, 2 pieces
            ' per unit, 3 discount, 4 standard rate, 5 MRP, 6 free product ID, 7 free quantity, 8
            ' purchase rate, 9 PRICE1 rate, 10 PRICE2 rate.
            If CGrid.RowCount = 0 Then
                Exit Sub
            End If
            PGrid.CurrentRow.Cells("Unit").Tag = CGrid.Rows(0).Cells(0).Value
            PGrid.CurrentRow.Cells("Unit").Value = CGrid.Rows(0).Cells(1).Value 'Unit
            PGrid.CurrentRow.Cells("UnitQty").Tag = CGrid.Rows(0).Cells(2).Value
            ' The batch flag is read again here because the Unit branch can run without the
            ' Product branch in the same edit.
            PGrid.CurrentRow.Tag = General_Class.SingleInteger("Select Batch from Master_Product Where ID='" & Replace(PGrid.CurrentRow.Cells(Product.Name).Tag & "", "'", "''") & "'", False)
            Dim pcs As Decimal = CGrid.Rows(0).Cells(2).Value
            If PGrid.CurrentRow.Tag = 0 Then
                PGrid.CurrentRow.Cells("DiscountRate").Value = CGrid.Rows(0).Cells(3).Value

                ' The price list text selects the rate column. Any value other than STANDARD,
                ' PRICE1 or PRICE2 leaves SalesRate unchanged.
                If TPricelist.Text = "STANDARD" Then
                    Dim SR As Decimal = CGrid.Rows(0).Cells(4).Value
                    PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.Rows(0).Cells(4).Value
                ElseIf TPricelist.Text = "PRICE1" Then
                    PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.Rows(0).Cells(9).Value
                ElseIf TPricelist.Text = "PRICE2" Then
                    PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.Rows(0).Cells(10).Value
                End If
                PGrid.CurrentRow.Cells("MRPRate").Value = CGrid.Rows(0).Cells(5).Value
                PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.Rows(0).Cells(6).Value
                PGrid.CurrentRow.Cells("FreeProduct").Value = General_Class.SingleString("Select Name From Master_Product Where ID='" & Replace(CGrid.Rows(0).Cells(6).Value & "", "'", "''") & "'")
                PGrid.CurrentRow.Cells("FreeProductQty").Tag = Val(CGrid.Rows(0).Cells(7).Value)
                PGrid.CurrentRow.Cells(PurchaseRate.Name).Value = CGrid.Rows(0).Cells(8).Value
                PGrid.CurrentRow.Cells(Inclrate.Name).Value = PGrid.CurrentRow.Cells("SalesRate").Value
                PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText = PGrid.CurrentRow.Cells("SalesRate").Value
            Else
                ' For batch products, the batch's purchase and sales rates are scaled by the
                ' UnitQty Tag taken from CGrid column 2. For example, a batch sales rate of 10
                ' with 12 pieces per unit gives 120. A failed lookup leaves the old value in
                ' place.
                Try

                    PGrid.CurrentRow.Cells(PurchaseRate.Name).Value = Val(CDbl(General_Class.SingleDecimal("SELECT Purchaserate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'")) * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                Catch ex As Exception
                End Try
                Try
                    PGrid.CurrentRow.Cells(SalesRate.Name).Value = Val(CDbl(General_Class.SingleDecimal("SELECT Salesrate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'")) * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                Catch ex As Exception
                End Try
                PGrid.CurrentRow.Cells(Inclrate.Name).Value = PGrid.CurrentRow.Cells(SalesRate.Name).Value
                PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText = PGrid.CurrentRow.Cells(SalesRate.Name).Value
                Dim PROD As Integer = PGrid.CurrentRow.Cells("Unit").Tag
                ' After the rates are computed, the UnitQty Tag is replaced by the quantity stored
                ' in Master_Pricelist for the chosen unit ID.
                PGrid.CurrentRow.Cells(UnitQty.Name).Tag = General_Class.SingleDecimal("SELECT Qty  FROM Master_Pricelist WHERE ID='" & Val(PGrid.CurrentRow.Cells("Unit").Tag) & "'")
            End If
        ElseIf EditedColumn = "Weightscale" Then
            ' When the WEIGHTSCALE option is 1, the text typed in Weightscale is evaluated as an
            ' expression, and the result becomes the Weight.
            If Val(MAINFORM.GENERAL_OPTIONS_1("WEIGHTSCALE")) = 1 Then
                PGrid.CurrentRow.Cells("Weight").Value = General_Class.Get_Expression(PGrid.CurrentRow.Cells("Weightscale").Value)
            End If
        ElseIf EditedColumn = "TAX" Then

            If CGrid.RowCount = 0 Then
                Exit Sub
            End If
            ' In the tax lookup, column 0 holds the tax code, column 1 the display text, and
            ' column 2 the amount, which is kept in the TAXAmount Tag.
            PGrid.CurrentRow.Cells("TAX").Tag = CGrid.Rows(0).Cells(0).Value 'TaxCode 
            PGrid.CurrentRow.Cells("TAX").Value = CGrid.Rows(0).Cells(1).Value
            PGrid.CurrentRow.Cells("TAXAmount").Tag = CGrid.Rows(0).Cells(2).Value 'TAX Amount 
        ElseIf EditedColumn = "Inclrate" Then
            PGrid.CurrentRow.Cells("Inclrate").ToolTipText = Val(PGrid.CurrentRow.Cells("Inclrate").Value)
        ElseIf EditedColumn = "Quantity" Then
            Try
            Catch ex As Exception
            End Try
        End If
        ' An edited Inclrate is copied into SalesRate so that RowSummations prices the row from
        ' it. Val keeps only the leading number, so "12.5x" becomes 12.5.
        If Inclrate.Name = EditedColumn Then
            PGrid.Rows(e.RowIndex).Cells(Inclrate.Name).ToolTipText = Val(PGrid.Rows(e.RowIndex).Cells(Inclrate.Name).Value)
            PGrid.Rows(e.RowIndex).Cells(SalesRate.Name).Value = Val(PGrid.Rows(e.RowIndex).Cells(Inclrate.Name).Value)
        End If
        ' These steps run in a fixed order: batch-less handling, the row total, the bill totals,
        ' and then the error check on the now-current row.
        Grid_Row_Batch_Less(EditedColumn)
        RowSummations(PGrid.CurrentRow.Index, EditedColumn)
        Summations("")
        Check_Error_Grid(PGrid.CurrentCell.RowIndex, 0)
        Try
            ' In textiles mode, when the Barcode column is headed "itemcode", finishing that cell
            ' tabs onward. Finishing the "#ss" cell moves to the first column of the next row.
            If MAINFORM.GENERAL_OPTIONS_1("TEXTILES") = 1 Then
                Dim EditedHeader As String = PGrid.Columns(e.ColumnIndex).HeaderText
                Dim BarcodeHeader As String
                BarcodeHeader = PGrid.Columns("Barcode").HeaderText
                Dim BatchFlag As String
                ' BatchFlag is the row's batch flag as text. Leaving the "#ss" column jumps to the
                ' next row only when the flag is not 0.
                BatchFlag = Val(PGrid.Rows(e.RowIndex).Tag)
                If BarcodeHeader.ToLower = "itemcode" Then
                    If EditedHeader.ToLower = "itemcode" Then
                        Try
                            SendKeys.Send("{Tab}")
                            PGrid.Focus()
                        Catch ex As Exception
                        End Try
                    ElseIf EditedHeader.ToLower = "#ss" Then
                        Try
                            If BatchFlag <> "0" Then
                                SendKeys.Send("{Down}")
                                SendKeys.Send("{Home}")
                                PGrid.Focus()
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                End If
            End If
            ' Once a nonzero sales or inclusive rate is entered, Down and Home start the next line
            ' at its first column.
            If EditedColumn = SalesRate.Name Or Inclrate.Name = EditedColumn Then
                If Val(PGrid.CurrentCell.Value) <> "0" Then
                    SendKeys.Send("{Down}")
                    SendKeys.Send("{Home}")
                    PGrid.Focus()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' KeyDown sets the navigation flags on every key and raises P_Enter only when Enter is
    ''' pressed.
    ''' </summary>
    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PGrid.KeyDown
        P_Enter = False
        HeaderIn = False
        Grid_Search_By = "Body"
        TAB_Enter_By = True
        ' Delete triggers a recalculation of the bill totals.
        If e.KeyCode = Keys.Delete Then
            Try
                Summations("")
            Catch ex As Exception
            End Try
        End If
        If e.KeyCode = Keys.Enter Then
            Try
                P_Enter = True
                If PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name = Groupname.Name Or PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name.ToLower = "barcode" Or PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name.ToLower = "product" Then
                    ' Enter on an empty Groupname, Barcode or Product cell sends Left, which steps
                    ' the cursor back one column.
                    If PGrid.CurrentCell.Value = "" Then SendKeys.Send("{Left}")
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter on either rate column moves to the start of the next row, as finishing an
                ' edit there does.
                If PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name = SalesRate.Name Or PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name = Inclrate.Name Then
                    SendKeys.Send("{Down}")
                    SendKeys.Send("{Home}")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After a removal, every header is renumbered from 1. For example, deleting the second of four
    ''' rows leaves the headers 1, 2, 3.
    ''' </summary>
    Private Sub PGrid_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles PGrid.RowsRemoved
        HeaderIn = False
        Grid_Search_By = "Body"
        Summations("")
        For i As Integer = 0 To PGrid.Rows.Count - 1
            PGrid.Rows(i).HeaderCell.Value = (i + 1).ToString
        Next
    End Sub

    Private Sub PGrid_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles PGrid.RowsAdded
        HeaderIn = False
        ' During a bulk load flagged by AddingLastLoadedRow, all rows are renumbered in one pass
        ' instead of one row at a time.
        If AddingLastLoadedRow = True Then
            For i As Integer = 0 To (PGrid.Rows.Count - 1)
                PGrid.Rows(i).HeaderCell.Value = (i + 1).ToString
            Next
            Exit Sub
        End If
        ' Otherwise only the added row and the new-row placeholder are numbered. For example, if
        ' the new row sits at index 3, its header becomes "4".
        PGrid.Rows(e.RowIndex).HeaderCell.Value = (e.RowIndex + 1).ToString
        If PGrid.Rows.Count > 1 Then
            PGrid.Rows(PGrid.NewRowIndex).HeaderCell.Value = (PGrid.NewRowIndex + 1).ToString
        End If
    End Sub

    ''' <summary>
    ''' As the user arrows through CGrid, a highlighted product is written into the current line
    ''' with batch "BASE", filled from the product master, and recalculated. A highlighted group
    ''' only sets the group cell. Any error, such as there being no current row, is ignored.
    ''' </summary>
    Private Sub CGrid_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CGrid.KeyUp
        Try
            If PGridSearch = "Product" Then
                PGrid.CurrentRow.Cells("Product").Tag = CGrid.CurrentRow.Cells("ID").Value
                PGrid.CurrentRow.Cells("Product").Value = CGrid.CurrentRow.Cells("Name").Value
                PGrid.CurrentRow.Cells("Location").Value = General_Class.SingleString("Select Name From Master_Location Where ID=(Select Location From Master_Product Where ID='" & Replace(PGrid.CurrentRow.Cells("Product").Tag & "", "'", "''") & "')")
                PGrid.CurrentRow.Cells("BatchNO").Value = "BASE"
                PGrid.CurrentRow.Tag = General_Class.SingleInteger("Select Batch From Master_Product Where ID='" & Val(PGrid.CurrentRow.Cells("Product").Tag) & "'", False)
                Grid_Row_Clear(PGrid.CurrentRow.Index)
                Grid_Row_Product_Only(PGrid.CurrentRow.Index, "Grid", PGrid.CurrentRow.Cells("Product").Tag)
                RowSummations(PGrid.CurrentRow.Index, "")
                Summations("")
            ElseIf PGridSearch = Groupname.Name Then
                PGrid.CurrentRow.Cells(Groupname.Name).Tag = CGrid.CurrentRow.Cells("ID").Value
                PGrid.CurrentRow.Cells(Groupname.Name).Value = CGrid.CurrentRow.Cells("Name").Value
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class

' Handles editing on the sales entry grid PGrid. When a cell edit ends, the typed text is matched
' through the lookup grid CGrid. The match's ID goes into the cell's Tag and its display name into
' the cell's Value. Dependent columns such as location, batch, rates and tax are filled in, and
' then the row totals and form totals are recomputed. Row add and remove events renumber the row
' headers, closing is refused while lines remain, Setfont applies a configured font, and Clear
' resets the form for a new invoice. CellEndEdit sets CellEditEnded, and KeyDown reads it and
' resets it on the next Enter.
Imports System.Data.SqlClient
Imports General_Class
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps run in a fixed order: the lookup is refreshed, then the edited column is resolved.
    ''' After that Grid_Row_Batch_Less, RowSummations, Summations and Check_Error_Grid run. Cases
    ''' that Exit Sub early skip every later step, including the totals.
    ''' </summary>
    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        ' PGrid_KeyDown reads this flag on Enter, sends one Left key and resets it to 0, so the
        ' cursor shift happens once per completed edit.
        CellEditEnded = 1
        Dim CheckFlag As Boolean = False
        HeaderIn = False
        Grid_Search_By = "Body"
        Clear_Un_Releted_GridValue(e.RowIndex, e.ColumnIndex, "E")
        ' The lookup grid is filled again for the text just typed, which CellEnter did not see.
        PGrid_CellENTER(sender, e)
        Select Case PGrid.Columns(e.ColumnIndex).Name
            Case "BENEFIT"
                ' BENEFIT takes the highlighted CGrid row. Groupname, FreeProduct and Salesman
                ' take row 0 instead. With no match, both Value and Tag are emptied and the method
                ' exits.
                If CGrid.RowCount = 0 OrElse CGrid.CurrentRow Is Nothing Then
                    PGrid.CurrentRow.Cells("BENEFIT").Value = "" : PGrid.CurrentRow.Cells("BENEFIT").Tag = ""
                    Exit Sub
                End If
                ' Throughout this handler, a cell's Tag holds the record ID and its Value holds
                ' the display name.
                PGrid.CurrentRow.Cells("BENEFIT").Tag = CGrid.CurrentRow.Cells("ID").Value
                PGrid.CurrentRow.Cells("BENEFIT").Value = CGrid.CurrentRow.Cells("Name").Value
            Case "Barcode"
                ' On a barcode match with option SALESBARCODEDOWN set to 1, the cursor moves Down
                ' then Left. If there is no match, it only moves Left.
                If BARCODESEARCH(PGrid.CurrentRow.Cells("Barcode").Value, "Grid") = True Then
                    If MAINFORM.GENERAL_OPTIONS_1.Item("SALESBARCODEDOWN") = 1 Then
                        SendKeys.Send("{Down}") : SendKeys.Send("{Left}")
                    End If
                Else
                    SendKeys.Send("{Left}")
                End If
            Case "Product"
                ' With no product match, the row is cleared and exits, so no stale totals are
                ' computed for it.
                If CGrid.RowCount = 0 Then
                    Grid_Row_Clear(PGrid.CurrentRow.Index)
                    PGrid.CurrentRow.Cells("Product").Value = "" : PGrid.CurrentRow.Cells("Product").Tag = ""
                    SendKeys.Send("{Left}")
                    Exit Sub
                End If
                PGrid.CurrentRow.Cells("Product").Tag = CGrid.CurrentRow.Cells("ID").Value
                PGrid.CurrentRow.Cells("Product").Value = CGrid.CurrentRow.Cells("Name").Value
                ' Single quotes are doubled to keep the ID inside the SQL literal; an ID of O'1
                ' becomes 'O''1'. The location name is found through the product's Location ID.
                PGrid.CurrentRow.Cells("Location").Value = SingleString("Select Name From Master_Location Where ID=(Select Location From Master_Product Where ID='" & Replace(CStr(PGrid.CurrentRow.Cells("Product").Tag), "'", "''") & "')")
                ' The row Tag stores the product's Batch flag. A value of 1 leads to batch
                ' selection and 0 leads to the BASE batch. The Unit case and the textiles block
                ' read this flag later.
                PGrid.CurrentRow.Tag = SingleInteger("Select Batch From Master_Product Where ID='" & Replace(CStr(PGrid.CurrentRow.Cells("Product").Tag), "'", "''") & "'", False)
                If PGrid.CurrentRow.Tag = 1 Then
                    ' The batch picker opens only when the Purchase_KeyDN setting is False. If no
                    ' batch is chosen, the batch cells are emptied, the row is checked and
                    ' cleared, and the method exits.
                    If Not My.Settings.Purchase_KeyDN Then
                        If BATCHSEARCH("SELECT", Val(PGrid.CurrentRow.Cells("Product").Tag), "Grid") = False Then
                            PGrid.CurrentRow.Cells("BatchNO").Value = "" : PGrid.CurrentRow.Cells("BatchNO").Tag = ""
                            Check_Error_Grid(PGrid.CurrentRow.Index)
                            Grid_Row_Clear(PGrid.CurrentRow.Index)
                            SendKeys.Send("{Left}")
                            Exit Sub
                        End If
                    End If
                End If
                ' A non-batch product gets batch "BASE" with Tag 0. The row is then cleared and
                ' refilled from the product alone.
                If PGrid.CurrentRow.Tag = 0 Then
                    PGrid.CurrentRow.Cells("BatchNO").Value = "BASE"
                    PGrid.CurrentRow.Cells("BatchNO").Tag = 0
                    Grid_Row_Clear(PGrid.CurrentRow.Index)
                    Grid_Row_Product_Only(PGrid.CurrentRow.Index, "Grid", PGrid.CurrentRow.Cells("Product").Tag)
                End If
            ' These three columns use CGrid row 0, the first match, whatever row is highlighted.
            ' Groupname and FreeProduct exit without recomputing totals; Salesman falls through to
            ' them.
            Case Groupname.Name
                If CGrid.RowCount = 0 Then
                    PGrid.CurrentRow.Cells(Groupname.Name).Value = "" : PGrid.CurrentRow.Cells(Groupname.Name).Tag = ""
                    Exit Sub
                End If
                PGrid.CurrentRow.Cells(Groupname.Name).Tag = CGrid.Rows(0).Cells("ID").Value
                PGrid.CurrentRow.Cells(Groupname.Name).Value = CGrid.Rows(0).Cells("Name").Value
                Exit Sub
            Case "FreeProduct"
                If CGrid.RowCount = 0 Then
                    PGrid.CurrentRow.Cells("FreeProduct").Value = "" : PGrid.CurrentRow.Cells("FreeProduct").Tag = ""
                    Exit Sub
                End If
                PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.Rows(0).Cells("ID").Value
                PGrid.CurrentRow.Cells("FreeProduct").Value = CGrid.Rows(0).Cells("Name").Value
                Exit Sub
            Case "Salesman"
                If CGrid.RowCount = 0 Then
                    PGrid.CurrentRow.Cells("Salesman").Value = "" : PGrid.CurrentRow.Cells("Salesman").Tag = ""
                    Exit Sub
                End If
                PGrid.CurrentRow.Cells("Salesman").Tag = CGrid.Rows(0).Cells("ID").Value
                PGrid.CurrentRow.Cells("Salesman").Value = CGrid.Rows(0).Cells("Name").Value
            Case "Unit"
                ' CGrid columns are read by position: 0 unit ID, 1 name, 2 unit quantity, 3
                ' discount, 4 standard rate, 5 MRP, 6 free product ID, 7 free quantity, 8 purchase
                ' rate, 9 PRICE1, 10 PRICE2. With no match, the unit is left unchanged.
                If CGrid.RowCount = 0 Then Exit Sub
                PGrid.CurrentRow.Cells("Unit").Tag = CGrid.Rows(0).Cells(0).Value
                PGrid.CurrentRow.Cells("Unit").Value = CGrid.Rows(0).Cells(1).Value
                PGrid.CurrentRow.Cells("UnitQty").Tag = CGrid.Rows(0).Cells(2).Value
                ' The Batch flag is read again from the product, which decides whether rates come
                ' from the unit row or from the batch.
                PGrid.CurrentRow.Tag = SingleInteger("Select Batch from Master_Product Where ID='" & Replace(CStr(PGrid.CurrentRow.Cells(Product.Name).Tag), "'", "''") & "'", False)
                Dim qty As Decimal = CGrid.Rows(0).Cells(2).Value
                If PGrid.CurrentRow.Tag = 0 Then
                    PGrid.CurrentRow.Cells("DiscountRate").Value = CGrid.Rows(0).Cells(3).Value
                    Dim base As Decimal
                    ' The price list picks which rate column becomes SalesRate. With any other
                    ' price list text, SalesRate keeps its old value. Inclrate and its tooltip
                    ' copy whatever SalesRate holds.
                    If TPricelist.Text = "STANDARD" Then
                        base = CGrid.Rows(0).Cells(4).Value
                        PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.Rows(0).Cells(4).Value
                    ElseIf TPricelist.Text = "PRICE1" Then
                        PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.Rows(0).Cells(9).Value
                    ElseIf TPricelist.Text = "PRICE2" Then
                        PGrid.CurrentRow.Cells("SalesRate").Value = CGrid.Rows(0).Cells(10).Value
                    End If
                    PGrid.CurrentRow.Cells("MRPRate").Value = CGrid.Rows(0).Cells(5).Value
                    PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.Rows(0).Cells(6).Value
                    PGrid.CurrentRow.Cells("FreeProduct").Value = SingleString("Select Name From Master_Product Where ID='" & Replace(CStr(CGrid.Rows(0).Cells(6).Value), "'", "''") & "'")
                    PGrid.CurrentRow.Cells("FreeProductQty").Tag = Val(CGrid.Rows(0).Cells(7).Value)
                    PGrid.CurrentRow.Cells(PurchaseRate.Name).Value = CGrid.Rows(0).Cells(8).Value
                    PGrid.CurrentRow.Cells(Inclrate.Name).Value = PGrid.CurrentRow.Cells("SalesRate").Value
                    PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText = PGrid.CurrentRow.Cells("SalesRate").Value
                Else
                    ' For batch products, the per-unit batch rate is multiplied by the UnitQty
                    ' Tag. A sales rate of 12.50 with a Tag of 6 gives 75. A failed lookup leaves
                    ' the previous rate in the cell.
                    Try
                        PGrid.CurrentRow.Cells(PurchaseRate.Name).Value = Val(CDbl(SingleDecimal("SELECT Purchaserate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'")) * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                    Catch ex As Exception

                    End Try
                    Try
                        PGrid.CurrentRow.Cells(SalesRate.Name).Value = Val(CDbl(SingleDecimal("SELECT Salesrate FROM Master_Batchlist Where ID='" & Val(PGrid.CurrentRow.Cells("BatchNo").Tag) & "'")) * Val(PGrid.CurrentRow.Cells("UnitQty").Tag))
                    Catch ex As Exception

                    End Try
                    PGrid.CurrentRow.Cells(Inclrate.Name).Value = PGrid.CurrentRow.Cells(SalesRate.Name).Value
                    PGrid.CurrentRow.Cells(Inclrate.Name).ToolTipText = PGrid.CurrentRow.Cells(SalesRate.Name).Value
                    Dim unitID As Integer = PGrid.CurrentRow.Cells("Unit").Tag
                    ' After the rates are computed, the UnitQty Tag is reloaded from
                    ' Master_Pricelist for the chosen unit ID.
                    PGrid.CurrentRow.Cells(UnitQty.Name).Tag = SingleDecimal("SELECT Qty  FROM Master_Pricelist WHERE ID='" & Val(PGrid.CurrentRow.Cells("Unit").Tag) & "'")
                End If
            Case "Weightscale"
                ' Weight is filled from Get_Expression of the typed text only when the WEIGHTSCALE
                ' option is 1.
                If Val(MAINFORM.GENERAL_OPTIONS_1.Item("WEIGHTSCALE")) = 1 Then
                    PGrid.CurrentRow.Cells("Weight").Value = Get_Expression(PGrid.CurrentRow.Cells("Weightscale").Value)
                End If
            ' For TAX, column 0 is the ID, column 1 is the name, and column 2 goes into the
            ' TAXAmount Tag.
            Case "TAX"
                If CGrid.RowCount = 0 Then Exit Sub
                PGrid.CurrentRow.Cells("TAX").Tag = CGrid.Rows(0).Cells(0).Value
                PGrid.CurrentRow.Cells("TAX").Value = CGrid.Rows(0).Cells(1).Value
                PGrid.CurrentRow.Cells("TAXAmount").Tag = CGrid.Rows(0).Cells(2).Value
            Case "Inclrate"
                ' The tooltip keeps the numeric value, and non-numeric text becomes 0 through Val.
                PGrid.CurrentRow.Cells("Inclrate").ToolTipText = Val(PGrid.CurrentRow.Cells("Inclrate").Value)
            Case "Quantity"
                Try
                Catch ex As Exception

                End Try
        End Select
        ' Row totals are computed before the form totals, because Summations works from the row
        ' results.
        Grid_Row_Batch_Less(PGrid.Columns(e.ColumnIndex).Name)
        RowSummations(PGrid.CurrentRow.Index, PGrid.Columns(e.ColumnIndex).Name)
        Summations("")
        Check_Error_Grid(PGrid.CurrentCell.RowIndex)
        Try
            ' This applies in textiles mode when the Barcode header reads "itemcode", compared
            ' case-insensitively. After an itemcode edit, Tab moves to the next cell. After a
            ' "#ss" edit, the cursor moves Down and Home unless the row's batch flag is 0.
            If MAINFORM.GENERAL_OPTIONS_1.Item("TEXTILES") = 1 Then
                Dim edithdr As String = PGrid.Columns(e.ColumnIndex).HeaderText
                Dim barcodehdr As String = PGrid.Columns("Barcode").HeaderText
                ' Val of the row Tag means an unset Tag yields "0", so such rows are treated as
                ' non-batch.
                Dim BatchFlag As String = Val(PGrid.Rows(e.RowIndex).Tag)
                If barcodehdr.ToLower = "itemcode" Then
                    If edithdr.ToLower = "itemcode" Then
                        Try
                            SendKeys.Send("{Tab}")
                            PGrid.Focus()
                        Catch ex As Exception

                        End Try
                    ElseIf edithdr.ToLower = "#ss" Then
                        Try
                            If Not BatchFlag = "0" Then
                                SendKeys.Send("{Down}") : SendKeys.Send("{Home}")
                                PGrid.Focus()
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each key press marks the grid body as the search target and records that navigation came
    ''' from the keyboard.
    ''' </summary>
    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PGrid.KeyDown
        HeaderIn = False
        Grid_Search_By = "Body"
        TAB_Enter_By = True
        ' Delete only recomputes totals here; the row removal itself raises PGrid_RowsRemoved.
        If e.KeyCode = Keys.Delete Then
            Try
                Summations("")
            Catch ex As Exception

            End Try
        End If
        If e.KeyCode = Keys.Enter Then
            If CellEditEnded = 1 Then SendKeys.Send("{Left}") : CellEditEnded = 0
        End If
        ' Keys.Return and Keys.Enter have the same value, so both blocks run for one Enter. An
        ' empty Groupname, Barcode or Product cell also gets a Left key.
        If e.KeyCode = Keys.Return Then
            Try
                If PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name = Groupname.Name Or PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name.ToLower = "barcode" Or PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name.ToLower = "product" Then
                    If PGrid.CurrentCell.Value = "" Then SendKeys.Send("{Left}")
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' After a removal, totals are recomputed and every header is renumbered from 1, so numbering
    ''' stays continuous with no gaps.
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
        ' When AddingLastLoadedRow is set, every row is renumbered. Otherwise only the added row and the
        ' placeholder row get numbers.
        If AddingLastLoadedRow = True Then
            For i As Integer = 0 To PGrid.Rows.Count - 1
                PGrid.Rows(i).HeaderCell.Value = (i + 1).ToString
            Next
        Else
            ' If a row is added at index 2, it is labelled "3" and the placeholder at NewRowIndex
            ' 3 becomes "4". Earlier rows keep their existing numbers.
            PGrid.Rows(e.RowIndex).HeaderCell.Value = (e.RowIndex + 1).ToString
            If PGrid.Rows.Count > 1 Then
                PGrid.Rows(PGrid.NewRowIndex).HeaderCell.Value = (PGrid.NewRowIndex + 1).ToString
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every CGrid header is renumbered on each add, so a refilled lookup list always starts at 1.
    ''' </summary>
    Private Sub CGrid_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles CGrid.RowsAdded
        For i As Integer = 0 To CGrid.Rows.Count - 1
            CGrid.Rows(i).HeaderCell.Value = (i + 1).ToString
        Next
    End Sub
    ''' <summary>
    ''' The form may close only when PGrid has a single row left, meaning no entered lines. Closing
    ''' then sets FRMCLOSED. Otherwise closing is cancelled and focus returns to the grid.
    ''' </summary>
    Private Sub Master_Sales_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If PGrid.RowCount = 1 Then
            FRMCLOSED = True
        Else
            e.Cancel = True
            MsgBox("Please data not cleared in " & Text)
            PGrid.Focus()
        End If
    End Sub
    ''' <summary>
    ''' GRIDBODYFONT holds "name,size,style", with the style as a numeric FontStyle value.
    ''' "Arial,10,1" gives Arial 10pt Bold for PGrid. Any other number of parts, or an exception,
    ''' leaves the fonts unchanged.
    ''' </summary>
    Sub Setfont()
        Dim gridFont As Font
        Try
            Dim theValues As String = MAINFORM.GENERAL_OPTIONS_1.Item("GRIDBODYFONT").ToString
            Dim delimiter As Char() = {","c}
            Dim split As String() = Nothing
            ' Split string based on comma
            split = theValues.Split(delimiter)
            If split.Length = 3 Then
                Dim fnt1 As String = split(0)
                Dim fnt2 As Single = Val(split(1))
                Dim fnt3 As FontStyle = CType(Val(split(2)), FontStyle)
                gridFont = New Font(fnt1, fnt2, fnt3)
            Else
                gridFont = Nothing
            End If
        Catch ex As Exception
            gridFont = Nothing
        End Try
        If gridFont Is Nothing = False Then
            PGrid.DefaultCellStyle.Font = gridFont
            PGrid.RowsDefaultCellStyle.Font = gridFont
            ' CGrid uses the same family one point smaller in the regular style, so 10 becomes 9.
            gridFont = New Font(gridFont.Name, CSng(gridFont.Size - 1))
            Try
                CGrid.RowsDefaultCellStyle.Font = gridFont
            Catch ex As Exception
            End Try
            CGrid.DefaultCellStyle.Font = gridFont
        End If
    End Sub
    Sub Account_Default_Values()
        ' If the selected account is not type 1, TAccount falls back to ID 0 and its name is
        ' reloaded. Clear uses the same type-1 rule to pick the default account.
        If SingleInteger("Select AccountType From Master_Account Where ID='" & Replace(CStr(TAccount.Tag), "'", "''") & "'", False) <> 1 Then
            TAccount.Tag = 0
            Accountinfor("")
            TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & Replace(CStr(TAccount.Tag), "'", "''") & "'")
        End If
    End Sub
    ''' <summary>
    ''' Clear puts the form in NEW mode, takes the next invoice number and empties the grid. It then
    ''' moves the cursor to the entry column and zeroes the totals, customer points, message and
    ''' salesman, and restores the default account.
    ''' </summary>
    Sub Clear()
        Mode = "NEW"
        TInvoice.AccessibleDescription = ""
        ' The invoice number depends on the sales type, user, account, invoice Tag and the date in
        ' dd/MM/yy format, so those values should be set before this call.
        TInvoice.Text = InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
        PricelistS = "STANDARD"
        LAdditional.Text = "0.00"
        PGrid.Rows.Clear()
        PGrid.Focus()
        Try
            If Groupname.Visible = True Then
                ' The cursor goes to Barcode when Groupname or Barcode is visible, and otherwise
                ' to Product. The cell is highlighted Goldenrod. An exception here, such as
                ' setting a hidden column as the current cell, is ignored.
                PGrid.CurrentCell = PGrid.Rows(0).Cells(Barcode.Name)
            ElseIf Barcode.Visible = True Then
                PGrid.CurrentCell = PGrid.Rows(0).Cells(Barcode.Name)
            ElseIf Product.Visible = True Then

                PGrid.CurrentCell = PGrid.Rows(0).Cells(Product.Name)
            End If
            PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
        Catch ex As Exception

        End Try
        LGross.Text = 0 : LTax.Text = 0 : LQty.Text = 0 : FreeQuantityLBL.Text = 0
        LDiscount_II.Text = 0 : LDiscount.Text = 0 : LNetAmount.Text = 0 : NetchargeLBL.Text = 0
        LBalance.Text = "0.00"
        Pointscustomer.Tag = 0
        Pointscustomer.Text = "Points customer"
        TMessage.Text = ""
        BTNDELETE.Visible = False : BTNReprint.Visible = False
        NetchargeLBL.AccessibleDescription = ""
        ' The default account is the one whose AccountType is 1. Its name is then loaded, and
        ' Accountinfo is refreshed last.
        TAccount.Tag = SingleInteger("Select Id from Master_Account Where AccountType='1'", False)
        TAccount.Text = SingleString("Select Name from Master_Account Where id='" & Replace(CStr(TAccount.Tag), "'", "''") & "'")
        LInvoicevalue.Text = 0 : LInvoiceamount.Text = 0
        LSalesman.Text = ""
        LSalesman.Tag = 0
        Accountinfo()
    End Sub
End Class

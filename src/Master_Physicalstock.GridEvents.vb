Partial Public Class Master_Physicalstock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the chosen account's details as separate lines of text, built from several
    ''' single-value queries.
    ''' </summary>
    Private WithEvents LAcccountinformation As System.Windows.Forms.Label
    ''' <summary>
    ''' Text holds the account name and Tag holds its Master_Account Id; the Tag may also hold 0 or
    ''' the string "Null".
    ''' </summary>
    Private WithEvents TAccount As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows the date in long form only; the date value itself is kept in DateValue.
    ''' </summary>
    Private WithEvents TDate As System.Windows.Forms.Label
    ''' <summary>
    ''' Its text names the document type, passed to InvoiceID in Clear and shown as the barcode
    ''' dialog title.
    ''' </summary>
    Public WithEvents Salestype As System.Windows.Forms.Label

    ''' <summary>
    ''' CellEditEnded is set here and read by PGrid_KeyDown, so the next Enter press sends one
    ''' {Left}. Every path that reaches the end recalculates the row, the totals and the row's error
    ''' state; each Exit Sub in the Select skips that recalculation.
    ''' </summary>
    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        CellEditEnded = 1
        Dim ENTERTF As Boolean = False
        HeaderIn = False
        Grid_Search_By = "Body"
        Clear_Un_Releted_GridValue(e.RowIndex, e.ColumnIndex, "E")
        ' The lookup grid is filled again for the text just typed, which CellEnter did not see.
        PGrid_CellENTER(sender, e)
        Select Case PGrid.Columns(e.ColumnIndex).Name
            Case "BENEFIT"
                ' BENEFIT takes the lookup grid's current row, while Product, FreeProduct, Unit
                ' and TAX take its first row. With no current row, the cell is left unchanged.
                If CGrid.CurrentRow Is Nothing Then Exit Sub
                PGrid.CurrentRow.Cells("BENEFIT").Tag = CGrid.CurrentRow.Cells("ID").Value
                PGrid.CurrentRow.Cells("BENEFIT").Value = CGrid.CurrentRow.Cells("Name").Value
            Case "Barcode"
                ENTERTF = BARCODESEARCH(PGrid.CurrentRow.Cells("Barcode").Value, "Grid")
                If ENTERTF = True Then SendKeys.Send("{Left}") Else SendKeys.Send("{Left}")
            Case "Product"
                ' No match for the typed product: the row and the product cell are emptied and the
                ' caret moves left, so the user retypes.
                If CGrid.RowCount = 0 Then
                    Grid_Row_Clear(PGrid.CurrentRow.Index)
                    PGrid.CurrentRow.Cells("Product").Value = "" : PGrid.CurrentRow.Cells("Product").Tag = ""
                    Call SendKeys.Send("{Left}") : Exit Sub
                Else
                    ' The first lookup row wins: its ID goes to the cell Tag and its Name to the
                    ' cell Value, and the later queries are keyed on that Tag.
                    PGrid.CurrentRow.Cells("Product").Tag = CGrid.Rows(0).Cells("ID").Value
                    PGrid.CurrentRow.Cells("Product").Value = CGrid.Rows(0).Cells("Name").Value
                    PGrid.CurrentRow.Cells("Location").Value = SingleString("Select Name From Master_Location Where ID=(Select Location From Master_Product Where ID='" & PGrid.CurrentRow.Cells("Product").Tag & "')")
                    ' The row Tag holds the product's Batch value: 1 starts a batch search, 0
                    ' gives the fixed batch BASE, and any other value takes neither branch.
                    PGrid.CurrentRow.Tag = SingleInteger("Select Batch From Master_Product Where ID='" & PGrid.CurrentRow.Cells("Product").Tag & "'", False)
                    PGrid.CurrentRow.Cells("Weightscale").Tag = SingleInteger("Select Weightscale From Master_Product Where ID='" & PGrid.CurrentRow.Cells("Product").Tag & "'", False)
                    If (PGrid.CurrentRow.Tag = 1) Then
                        ' When Purchase_KeyDN is True, no batch is chosen here. When BATCHSEARCH
                        ' returns False, the batch and the row are cleared and the handler exits.
                        If My.Settings.Purchase_KeyDN = False Then
                            If BATCHSEARCH("SELECT", Val(PGrid.CurrentRow.Cells("Product").Tag), "Grid") = False Then
                                PGrid.CurrentRow.Cells("BatchNO").Value = "" : PGrid.CurrentRow.Cells("BatchNO").Tag = ""
                                Check_Error_Grid(PGrid.CurrentRow.Index)
                                Grid_Row_Clear(PGrid.CurrentRow.Index) : SendKeys.Send("{Left}") : Exit Sub
                            End If
                        End If
                    End If
                    ' Non-batch products use batch BASE with Tag 0. The row is cleared before
                    ' Grid_Row_Product_Only fills it for the product Id.
                    If PGrid.CurrentRow.Tag = 0 Then
                        PGrid.CurrentRow.Cells("BatchNO").Value = "BASE"
                        PGrid.CurrentRow.Cells("BatchNO").Tag = 0
                        Grid_Row_Clear(PGrid.CurrentRow.Index)
                        Grid_Row_Product_Only(PGrid.CurrentRow.Index, "Grid", PGrid.CurrentRow.Cells("Product").Tag)
                    End If
                End If
            ' Both branches exit, so editing the free product never recalculates the row or the
            ' totals.
            Case "FreeProduct"
                If CGrid.RowCount = 0 Then
                    PGrid.CurrentRow.Cells("FreeProduct").Value = "" : PGrid.CurrentRow.Cells("FreeProduct").Tag = ""
                    Exit Sub
                Else
                    PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.Rows(0).Cells("ID").Value
                    PGrid.CurrentRow.Cells("FreeProduct").Value = CGrid.Rows(0).Cells("Name").Value
                    Exit Sub
                End If
            Case "Unit"
                ' In a one-line If, every statement after Else belongs to the Else clause. Lookup
                ' columns are read by position: 0 is the unit Id, 1 the name, 2 the unit quantity,
                ' kept in UnitQty's Tag.
                If CGrid.RowCount = 0 Then Exit Sub Else PGrid.CurrentRow.Cells("Unit").Tag = CGrid.Rows(0).Cells(0).Value : PGrid.CurrentRow.Cells("Unit").Value = CGrid.Rows(0).Cells(1).Value : PGrid.CurrentRow.Cells("UnitQty").Tag = CGrid.Rows(0).Cells(2).Value
                ' Only non-batch rows (Tag 0) take their rates and free-product defaults from the
                ' unit lookup row: column 3 gives the discount rate and column 5 the MRP. The free
                ' product's name is fetched by the Id in column fp.
                If PGrid.CurrentRow.Tag = 0 Then PGrid.CurrentRow.Cells("DiscountRate").Value = CGrid.Rows(0).Cells(3).Value : PGrid.CurrentRow.Cells("Purchaserate").Value = CGrid.Rows(0).Cells("PurchaseRate").Value : PGrid.CurrentRow.Cells("Salesrate").Value = CGrid.Rows(0).Cells("Salesrate").Value : PGrid.CurrentRow.Cells("MRPRate").Value = CGrid.Rows(0).Cells(5).Value : PGrid.CurrentRow.Cells("FreeProduct").Tag = CGrid.Rows(0).Cells("FP").Value : PGrid.CurrentRow.Cells("FreeProduct").Value = SingleString("Select Name From Master_Product Where ID='" & CGrid.Rows(0).Cells("fp").Value & "'") : PGrid.CurrentRow.Cells("FreeProductQty").Tag = Val(CGrid.Rows(0).Cells("FPQty").Value)
            Case "Weightscale"
                ' The typed weightscale value is turned into a weight only when the WEIGHTSCALE
                ' option is 1.
                If Val(MAINFORM.GENERAL_OPTIONS_1("WEIGHTSCALE")) = 1 Then
                    PGrid.CurrentRow.Cells("Weight").Value = Get_Expression(PGrid.CurrentRow.Cells("Weightscale").Value)
                End If
            Case "TAX"
                ' Column 0 gives the tax Id, 1 its name, and 2 a value kept in TAXAmount's Tag.
                If CGrid.RowCount = 0 Then Exit Sub Else PGrid.CurrentRow.Cells("TAX").Tag = CGrid.Rows(0).Cells(0).Value : PGrid.CurrentRow.Cells("TAX").Value = CGrid.Rows(0).Cells(1).Value : PGrid.CurrentRow.Cells("TAXAmount").Tag = CGrid.Rows(0).Cells(2).Value
            Case "Inclrate"
                ' Val keeps the leading number, so "12.5x" shows 12.5 and text with no leading
                ' number shows 0.
                PGrid.CurrentRow.Cells("Inclrate").ToolTipText = Val(PGrid.CurrentRow.Cells("Inclrate").Value)
        End Select
        Grid_Row_Batch_Less(PGrid.Columns(e.ColumnIndex).Name)
        RowSummations(PGrid.CurrentRow.Index, PGrid.Columns(e.ColumnIndex).Name)
        Call Summations("")
        Call Check_Error_Grid(PGrid.CurrentCell.RowIndex)
    End Sub
    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PGrid.KeyDown
        HeaderIn = False
        Grid_Search_By = "Body"
        TAB_Enter_By = True
        If e.KeyCode = Keys.Delete Then
            Try
                Call Summations("")
            Catch ex As Exception
            End Try
        End If
        ' The flag is cleared at once, so only the first Enter after a finished edit sends {Left}.
        If e.KeyCode = Keys.Enter Then If CellEditEnded = 1 Then Call SendKeys.Send("{Left}") : CellEditEnded = 0
        If e.KeyCode = Keys.Enter Then
            Try
                ' A cell whose value is Nothing also equals "" in VB, so an empty Barcode or
                ' Product cell keeps the caret there. Errors, such as having no current cell, are
                ' ignored.
                If PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name.ToLower = "barcode" Or PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name.ToLower = "product" Then
                    If PGrid.CurrentCell.Value = "" Then Call SendKeys.Send("{Left}") : Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Removing rows can leave gaps in the numbering, so every row header, placeholder included, is
    ''' renumbered from 1.
    ''' </summary>
    Private Sub PGrid_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles PGrid.RowsRemoved
        HeaderIn = False
        Grid_Search_By = "Body"
        Call Summations("")
        For I As Integer = 0 To PGrid.Rows.Count - 1
            PGrid.Rows(I).HeaderCell.Value = (I + 1).ToString
        Next
    End Sub
    Private Sub PGrid_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles PGrid.RowsAdded
        HeaderIn = False
        ' During a bulk load every header is renumbered. Otherwise only the added row and the
        ' new-row placeholder are set: adding at index 2 gives "3", and a placeholder at index 3
        ' gives "4".
        If AddingLastLoadedRow = True Then
            For I As Integer = 0 To PGrid.Rows.Count - 1
                PGrid.Rows(I).HeaderCell.Value = (I + 1).ToString
            Next
        Else
            PGrid.Rows(e.RowIndex).HeaderCell.Value = (e.RowIndex + 1).ToString
            If PGrid.Rows.Count > 1 Then PGrid.Rows(PGrid.NewRowIndex).HeaderCell.Value = (PGrid.NewRowIndex + 1).ToString
        End If
    End Sub
    ''' <summary>
    ''' Lookup rows are renumbered from 1 after each addition.
    ''' </summary>
    Private Sub CGrid_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles CGrid.RowsAdded
        For I As Integer = 0 To CGrid.Rows.Count - 1
            CGrid.Rows(I).HeaderCell.Value = (I + 1).ToString
        Next
    End Sub

    Private Sub Master_Physicalstock_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' With user row adding on, a count of 1 means only the empty placeholder row is left, so
        ' the form may close. Any other count cancels the close.
        If PGrid.RowCount = 1 Then
            FRMCLOSED = True
        Else
            e.Cancel = True
            MsgBox("Please data not cleared in " & Me.Text)
            PGrid.Focus()
        End If
    End Sub

    Private Sub Master_Physicalstock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The search button is disabled for non-admin users when the option is 1. Any error
            ' while reading the option is ignored and the button stays enabled.
            If MAINFORM.Usertype.Text <> "ADMIN" Then
                If MAINFORM.GENERAL_OPTIONS_1("DISABLE_SEARCH_EXCEPT_ADMIN") = 1 Then BTNSearch.Enabled = False
            End If
        Catch ex As Exception
        End Try
        BTN_Local_UserID.Tag = Val(MAINFORM.Username.Tag) : BTN_Local_UserID.Text = MAINFORM.Username.Text : BTN_Local_CompanyID.Tag = Val(MAINFORM.CompanyName.Tag) : BTN_Local_CompanyID.Text = MAINFORM.CompanyName.Text
        PGrid.AllowUserToAddRows = True : FRMCLOSED = False
        ' Template and Clear run before the row height is set. The height goes on RowTemplate, so
        ' it applies to rows added later, such as those loaded by Goto_Edit.
        Call Template() : Clear() : PGrid.RowTemplate.Height = MAINFORM.GENERAL_OPTIONS_1("GRID_ROW_HEIGHT") : Goto_Edit(sender, e)
    End Sub
    ''' <summary>
    ''' Each font option must be "name,size,style" with exactly three parts, for example
    ''' "Arial,10,1" for Arial 10 point Bold. Any other shape, or a failure while building the font,
    ''' leaves that grid area unchanged.
    ''' </summary>
    Sub Setfont()
        Dim HeaderF, BodyF As Font
        ' Load the new header font.
        Try
            Dim SS() = MAINFORM.GENERAL_OPTIONS_1("GRIDHEADERFONT").ToString.Split(",")
            If SS.Length = 3 Then
                Dim FontName As String = SS(0)
                Dim FontSize As Single = Val(SS(1))
                Dim FontStyle As FontStyle = Val(SS(2))
                HeaderF = New Font(FontName, FontSize, FontStyle)
            Else
                HeaderF = Nothing
            End If
        Catch ex As Exception
            HeaderF = Nothing
        End Try
        Try
            Dim SS() = MAINFORM.GENERAL_OPTIONS_1("GRIDBODYFONT").ToString.Split(",")
            If SS.Length = 3 Then
                Dim BodyfontName As String = SS(0)
                Dim BodyfontSize As Single = Val(SS(1))
                Dim BodyfontStyle As FontStyle = Val(SS(2))
                BodyF = New Font(BodyfontName, BodyfontSize, BodyfontStyle)
            Else
                BodyF = Nothing
            End If
        Catch ex As Exception
            BodyF = Nothing
        End Try
        ' The lookup grid's header gets the same face one point smaller, in regular style. If that
        ' font cannot be built, it keeps the main grid's header font.
        If Not HeaderF Is Nothing Then
            PGrid.ColumnHeadersDefaultCellStyle.Font = HeaderF
            Try
                HeaderF = New Font(HeaderF.Name, HeaderF.Size - 1)
            Catch ex As Exception

            End Try
            CGrid.ColumnHeadersDefaultCellStyle.Font = HeaderF
        End If
        ' The lookup grid's body font is also one point smaller than the main grid's, in regular
        ' style.
        If Not BodyF Is Nothing Then
            PGrid.DefaultCellStyle.Font = BodyF
            PGrid.RowsDefaultCellStyle.Font = BodyF
            BodyF = New Font(BodyF.Name, BodyF.Size - 1)
            Try
                CGrid.RowsDefaultCellStyle.Font = BodyF
            Catch ex As Exception

            End Try
            CGrid.DefaultCellStyle.Font = BodyF
        End If
    End Sub
    ''' <summary>
    ''' Starts a new entry: the delete and reprint buttons are hidden, the date is set to now, the
    ''' form is cleared and a default account is applied.
    ''' </summary>
    Private Sub NewSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal End_Of_Sales As Boolean = True, Optional ByVal ManualVNo As Boolean = False) Handles BTNNew.Click
        BTNDELETE.Visible = False : BTNReprint.Visible = False
        Mode = "NEW"
        TDate.Text = Format(Now, "dddd,  dd , MMMM,  yyyy") : DateValue = Now
        Call Clear() : Call Account_Default_Values()
    End Sub
    Sub Account_Default_Values()
        ' Any account whose type is not 1 is replaced: the Tag is reset to 0, Accountinfor picks a
        ' type-1 account, and its name is then shown.
        If SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False) <> 1 Then
            TAccount.Tag = 0
            Call Accountinfor()
            TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")
        End If
    End Sub
    Sub SetCurrentCell()
        ' Focus goes to whichever of Product and BatchNO is shown first in row 0; on equal display
        ' positions Product wins.
        If PGrid.Columns("Product").DisplayIndex <= PGrid.Columns("BatchNO").DisplayIndex Then PGrid.CurrentCell = PGrid.Rows(0).Cells("Product") Else PGrid.CurrentCell = PGrid.Rows(0).Cells("BatchNO")
        PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
    End Sub
    Sub Accountinfor()
        Try
            Try
                ' A missing Tag, or one whose value is 0, gets the first type-1 account in name
                ' order. Errors here are ignored.
                If TAccount.Tag Is Nothing Then TAccount.Tag = SingleInteger("Select Top(1) Id From Master_Account Where AccountType=1  Order By Name", False)
                If Val(TAccount.Tag) = 0 Then TAccount.Tag = SingleInteger("Select Top(1) Id From Master_Account Where AccountType=1  Order By Name", False)
            Catch ex As Exception
            End Try
            LAcccountinformation.Text = ""
            ' Two lines are shown: "FullName,Address1" and "Phone1,City". In SQL Server, by
            ' default, a NULL in either column makes that pair NULL. Any error leaves whatever
            ' text was built so far.
            LAcccountinformation.Text += SingleString("Select FullName +','+Address1  from Master_Account where ID ='" & (Val(TAccount.Tag.ToString)) & "'") & vbNewLine
            LAcccountinformation.Text += SingleString("Select Phone1 +','+City  from Master_Account where ID ='" & (Val(TAccount.Tag.ToString)) & "'") & vbNewLine
        Catch ex As Exception

        End Try
    End Sub
    Sub Clear()
        ' A fresh invoice number is fetched for the document type before the price list is reset
        ' and the grid emptied.
        TInvoice.Text = InvoiceID(Salestype.Text, TABLE & "_Header", "", "", 0, "", "")

        PricelistS = "STANDARD"
        PGrid.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Returns True only when an account is set or the account label is hidden, no data row has
    ''' error text, and at least one data row exists.
    ''' </summary>
    Function Check_Relationship() As Boolean
        ' DBNull, Nothing and the string "Null" all become 0 before the account check.
        If IsDBNull(TAccount.Tag) Then TAccount.Tag = 0
        PricelistS = "STANDARD"
        If TAccount.Tag Is Nothing Then TAccount.Tag = 0
        If TAccount.Tag.ToString = "Null" Then TAccount.Tag = 0
        If TAccount.Tag = 0 Or TAccount.Text.Replace(" ", "") = "" Then
            ' A hidden account label means no account is needed, so "Null" is stored and the
            ' checks go on.
            If TAccount.Visible = False Then
                TAccount.Tag = "Null"
            Else
                ' When the Id found for the typed name equals the Tag, the supplier picker opens.
                ' The result is False either way, so saving must be tried again.
                If SingleInteger("Select ID From Master_Account Where Name='" & TAccount.Text.Replace("'", "''") & "'", False) = Val(TAccount.Tag) Then TAccount_Click(Nothing, Nothing)
                Return False
            End If
        End If
        ' The loop stops at Count - 2 to skip the new-row placeholder. Reported row numbers start
        ' at 1.
        For I As Integer = 0 To PGrid.Rows.Count - 2
            If PGrid.Rows(I).ErrorText <> "" Then
                MsgBox("Error In " & (I + 1) & " Row.") : Return False
            End If
        Next
        ' A count of 1 means only the placeholder exists, so there is nothing to save.
        If PGrid.RowCount - 1 = 0 Or PGrid.RowCount = 0 Then
            MsgBox("No Rows Found") : Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' A cell Tag that is Nothing, DBNull or has a value of 0 becomes the string "Null". For TAX,
    ''' the Id of a type-50 account with TAXRATE 0 is used instead when one exists.
    ''' </summary>
    Sub ASSINGNULLVALUE(ByVal I As Integer, ByVal COLNAME As String)
        Dim TagIsEmpty As Boolean = False
        If PGrid.Rows(I).Cells(COLNAME).Tag Is Nothing Then TagIsEmpty = True
        If TagIsEmpty = False Then If IsDBNull(PGrid.Rows(I).Cells(COLNAME).Tag) Then TagIsEmpty = True
        If TagIsEmpty = False Then If Val(PGrid.Rows(I).Cells(COLNAME).Tag) = 0 Then TagIsEmpty = True
        If TagIsEmpty = True Then
            PGrid.Rows(I).Cells(COLNAME).Tag = "Null"
            If COLNAME = "TAX" Then
                Dim TAXID As Integer = SingleInteger("SELECT ID FROM MASTER_account WHERE accounttype=50 AND TAXRATE=0", False)
                If TAXID = 0 Then
                    PGrid.Rows(I).Cells(COLNAME).Tag = "Null"
                Else
                    PGrid.Rows(I).Cells(COLNAME).Tag = SingleInteger("SELECT ID FROM MASTER_account WHERE accounttype=50 AND TAXRATE=0", False)
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Note that a BASE batch, whose Tag is 0, also becomes "Null". A DBNull free quantity becomes
    ''' 0, but a value of Nothing is left as it is.
    ''' </summary>
    Sub AssignInfo(ByVal I As Integer)
        ASSINGNULLVALUE(I, "TAX")
        ASSINGNULLVALUE(I, "FreeProduct")
        ASSINGNULLVALUE(I, "BatchNo")
        If IsDBNull(PGrid.Rows(I).Cells("FreeProductQty").Value) Then PGrid.Rows(I).Cells("FreeProductQty").Value = 0
    End Sub

End Class

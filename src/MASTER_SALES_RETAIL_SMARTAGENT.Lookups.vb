' Drives the lookup panel of a sales entry form: whenever a cell of PGrid gains focus, the cell is
' highlighted and its position is remembered, then CGrid is refilled with candidate rows from a
' database query chosen by the column's name and filtered by the text already typed in that cell.
' Cell text is passed through EscapeSqlText before it is placed inside quoted SQL literals. The
' previous cell position, HeaderIn, Grid_Search_By and PGridSearch are form-level state updated on
' every entry. A separate label click toggles the tax-type caption between state and inter-state.
Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil; Nothing or DBNull yields an empty string.
    ''' </summary>
    Private Function EscapeSqlText(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        Return Value.ToString().Replace("'", "''")
    End Function

    Private Sub PGrid_CellENTER(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        Try
            ' When leaving the product column while the row's product has no numeric Tag or no
            ' text, Home is sent. Because Or evaluates both sides, a Nothing value throws on
            ' ToString and the empty Catch absorbs it.
            If PGrid.Columns(e.ColumnIndex).Name <> Product.Name Then
                If Val(PGrid.Rows(e.RowIndex).Cells(Product.Name).Tag) = 0 Or PGrid.Rows(e.RowIndex).Cells(Product.Name).Value.ToString = "" Then
                    SendKeys.Send("{HOME}")
                End If
            End If
        Catch ex As Exception
        End Try
        PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
        ' Restores the previously highlighted cell to the row's default selection color; the
        ' row-count check skips this when that row no longer exists.
        If PGrid.Rows.Count > OLDCellRIndex Then PGrid.Rows(OLDCellRIndex).Cells(OLDCellCIndex).Style.SelectionBackColor = PGrid.CurrentRow.DefaultCellStyle.SelectionBackColor
        OLDCellCIndex = PGrid.CurrentCell.ColumnIndex : OLDCellRIndex = PGrid.CurrentCell.RowIndex
        HeaderIn = False
        Grid_Search_By = "Body"
        Dim ColName As String = PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name
        ' Entering Quantity keeps the last searched column name in PGridSearch.
        If ColName <> "Quantity" Then PGridSearch = ColName
        Select Case ColName
            Case "BENEFIT"
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID, MP.Name,MP.Description1, MP.Description2,MP.Description3  From Master_Benefit MP  Where Mp.NAME Like '%" & EscapeSqlText(PGrid.CurrentRow.Cells(ColName).Value) & "%' Order By MP.Name")
                If CGrid.DataSource IsNot Nothing Then CGrid.Columns("ID").Visible = False
            Case "Product"
                ' With an empty group the literal '' makes ('' ='' Or Parent='') true, so no group
                ' filter applies; with group Soaps it becomes ('Soaps'='' Or Parent='Soaps'),
                ' limiting products to that parent.
                Dim SqlGroup As String = "''" : If PGrid.CurrentRow.Cells("groupname").Value <> "" Then SqlGroup = "'" & EscapeSqlText(PGrid.CurrentRow.Cells("groupname").Value) & "'"
                Dim UserFilter As String = "" : Try
                    ' When the multi-user billing option is 1 and the user is not ADMIN, products
                    ' are limited to the current user's numeric Tag. Any failure reading the
                    ' options leaves the filter empty.
                    If Val(MAINFORM.GENERAL_OPTIONS_1.Item("MULTIUSER_BILLING")) = 1 And MAINFORM.Usertype.Text <> "ADMIN" Then
                        UserFilter = " And Username='" & Val(MAINFORM.Username.Tag) & "'"
                    Else : UserFilter = ""
                    End If
                Catch ex As Exception
                End Try
                ' The typed text is used as the whole LIKE pattern with no added wildcards, so
                ' only exact names or user-typed % patterns match; an empty cell becomes % and
                ' matches every product.
                Dim Searchstr As String = EscapeSqlText(PGrid.CurrentRow.Cells(Product.Name).Value) : If PGrid.CurrentRow.Cells(Product.Name).Value = "" Then Searchstr = "%"
                ' Price comes from the price-list row whose id equals the product's DefaultUnit
                ' with type BASE; Stock is the product quantity, both shown to two decimals.
                Dim ProductSql As String = "Select  MP.ID,MP.NAME, MP.SHORTNAME AS SN,MP.BARCODE AS BC,(Select Convert(Decimal(15,2),Salesrate) from Master_Pricelist  Where Mp.ID=ProductName and id=mp.DefaultUnit and type='BASE' ) as Price,cONVERT(DECIMAL(15,2),Quantity) as Stock From Master_Product MP Where Mp.name like '" & Searchstr & "'  AND MP.ISGroup='False' And  (" & SqlGroup & "='' Or Parent=" & SqlGroup & ") " & UserFilter & " "
                CGrid.DataSource = Get_Datatable(ProductSql)
                CGrid.Columns("ID").Visible = False
                CGrid.Columns("NAME").FillWeight = 60
                Try
                    ' Option value 1 shows barcode and hides short name; any other value, or an
                    ' error reading the option, shows short name and hides barcode.
                    If Val(MAINFORM.GENERAL_OPTIONS_1.Item("Sales_Barcode_Search_Visible")) = 1 Then
                        CGrid.Columns("SN").Visible = False : CGrid.Columns("BC").FillWeight = 15
                    Else : CGrid.Columns("BC").Visible = False : CGrid.Columns("SN").FillWeight = 15 : End If
                Catch ex As Exception
                    CGrid.Columns("BC").Visible = False : CGrid.Columns("SN").FillWeight = 15
                End Try
                CGrid.Columns("Price").FillWeight = 15 : CGrid.Columns("Price").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                CGrid.Columns("Stock").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight : CGrid.Columns("Stock").FillWeight = 10
            Case "FreeProduct"
                CGrid.DataSource = Nothing
                ' The text is matched anywhere in short name, parent or name.
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID,MP.Name From Master_Product MP  Where (Mp.ShortName Like '%" & EscapeSqlText(PGrid.CurrentRow.Cells(ColName).Value) & "%' Or MP.Parent   Like '%" & EscapeSqlText(PGrid.CurrentRow.Cells(ColName).Value) & "%' OR MP.Name   Like '%" & EscapeSqlText(PGrid.CurrentRow.Cells(ColName).Value) & "%' )  Order By MP.Shortname")
                If CGrid.DataSource IsNot Nothing Then CGrid.Columns("ID").Visible = False
            Case Groupname.Name
                CGrid.DataSource = Nothing
                ' Short name matches anywhere but name only as a prefix, and only group rows are
                ' returned.
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID,MP.NAME,MP.SHORTNAME as SN,MP.Barcode as BN " & " From Master_Product MP  Where (Mp.ShortName Like '%" & EscapeSqlText(PGrid.CurrentRow.Cells(ColName).Value) & "%' OR MP.Name   Like '" & EscapeSqlText(PGrid.CurrentRow.Cells(ColName).Value) & "%' ) And IsGroup=1  Order By MP.Shortname")
                If CGrid.DataSource IsNot Nothing Then
                    CGrid.Columns("ID").Visible = False : Try : CGrid.Columns("SN").FillWeight = 15 : CGrid.Columns("BN").FillWeight = 15 : CGrid.Columns("Name").FillWeight = 70 : Catch ex As Exception : End Try
                End If
                If CGrid.DataSource IsNot Nothing Then
                    Try : PGrid.CurrentCell = PGrid.CurrentRow.Cells(Groupname.Name) : PGrid.Focus() : Catch ex As Exception : End Try
                End If
            ' Quantity leaves CGrid unchanged and skips the remaining cases.
            Case "Quantity" : Exit Sub
            Case "Unit"
                ' Lists the price-list units of the product identified by the Product cell's Tag,
                ' with missing rates read as 0.
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") ID,(Select Name From Master_Unit Where ID=P.Unit) As Name,Qty,IsNull(DiscountRate,0) As DiscountRate,IsNull(Salesrate,0) As Salesrate,IsNull(MRPRate,0) As MRPRate,IsNull(Freeproduct,0) As Freeproduct,IsNull(Freeproductqty,0) As Freeproductqty,IsNull(Purchaserate,0) As Purchaserate,IsNull(Salesrate1,0) As Salesrate1,IsNull(Salesrate2,0) As Salesrate2  From  Master_Pricelist P Where ProductName ='" & EscapeSqlText(PGrid.CurrentRow.Cells("Product").Tag) & "' Order By Name ")
                If CGrid.DataSource IsNot Nothing Then
                    CGrid.Columns("ID").Visible = False
                    Try : CGrid.Columns("DiscountRate").Visible = False : CGrid.Columns("Salesrate").Visible = False
                        CGrid.Columns("MRPRate").Visible = False : CGrid.Columns("Purchaserate").Visible = False : CGrid.Columns("Name").FillWeight = 70 : CGrid.Columns("Qty").FillWeight = 30
                    Catch ex As Exception : End Try
                End If
            ' The CTE takes up to TOPSEARCH names containing the text; the first union branch
            ' returns names starting with it and the second the remaining matches, e.g. typing an
            ' returns Anil in the first branch and Ravan in the second.
            Case "Salesman" : CGrid.DataSource = Get_Datatable("With T As (Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") ROW_NUMBER () Over (Order By Name) as TID, ID,Name,Fullname,Parent as Status From Master_Account Where AccountType=6 AND ISGROUP=0 And Name Like '%" & EscapeSqlText(PGrid.CurrentRow.Cells(ColName).Value) & "%'  ) Select ID,Name,Fullname, Status  From T Where Name Like '" & EscapeSqlText(PGrid.CurrentRow.Cells(ColName).Value) & "%' Union All Select ID,Name,Fullname, Status From T Where ID Not In (Select ID From T Where Name Like '" & EscapeSqlText(PGrid.CurrentRow.Cells(ColName).Value) & "%')")
                If CGrid.DataSource IsNot Nothing Then CGrid.Columns("ID").Visible = False

            Case "TAX"
                ' Same prefix-then-contains split as the salesman lookup, carrying each tax's
                ' TaxRate.
                CGrid.DataSource = Get_Datatable("With T As (Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") ROW_NUMBER () Over (Order By Name) as TID, ID,Name,TaxRate From Master_Account Where AccountType=50 And Name Like '%" & EscapeSqlText(PGrid.CurrentRow.Cells(ColName).Value) & "%' ) Select ID,Name,TaxRate From T Where Name Like '" & EscapeSqlText(PGrid.CurrentRow.Cells(ColName).Value) & "%' Union All Select ID,Name,TaxRate From T Where ID Not In (Select ID From T Where Name Like '" & EscapeSqlText(PGrid.CurrentRow.Cells(ColName).Value) & "%')")
                If CGrid.DataSource IsNot Nothing Then CGrid.Columns("ID").Visible = False
            ' Any other column leaves CGrid with no columns.
            Case Else : CGrid.Columns.Clear()
        End Select
    End Sub
    ''' <summary>
    ''' Any caption other than STATE TAX, including an empty one, is set to STATE TAX.
    ''' </summary>
    Public Sub TaxType()

        If LTaxType.Text = "STATE TAX" Then

            LTaxType.Text = "INTER STATE TAX"
        Else
            LTaxType.Text = "STATE TAX"

        End If

    End Sub


    ''' <summary>
    ''' Each click flips the tax type once.
    ''' </summary>
    Private Sub Label30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label30.Click

        TaxType()
    End Sub
End Class

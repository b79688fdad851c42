' Handles the sales form's item grid: it clears totals and header, saves and restores column
' templates per sales type, loads general options, and fills the lookup grid CGrid as the user
' moves between PGrid cells. SaveTemplate_Click writes each PGrid column's width, caption,
' visibility, display position and read-only mark to GridAdjustment under the current Salestype
' text. Template reads those rows back in display order and applies them after hiding every
' column. PGrid_CellENTER chooses a query from the name of the entered column and binds the result
' to CGrid. Text values put into SQL go through EscapeSql first.
Imports System.Data.OleDb
Imports System.Threading
Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empties the item grid and sets every footer total to zero. It also blanks the invoice number
    ''' and the net-charge label's AccessibleDescription.
    ''' </summary>
    Sub Footerclear()
        PGrid.Rows.Clear()
        LGross.Text = 0
        LTax.Text = 0
        LQty.Text = 0
        FreeQuantityLBL.Text = 0
        LDiscount.Text = 0
        LNetAmount.Text = 0
        TInvoice.Text = ""
        NetchargeLBL.Text = 0
        NetchargeLBL.AccessibleDescription = ""
    End Sub
    ''' <summary>
    ''' Tag is reset to the string "0" rather than emptied, so code reading it as a number still
    ''' gets zero.
    ''' </summary>
    Sub HeaderClear()
        TAccount.Text = ""
        TAccount.Tag = "0"
    End Sub
    ''' <summary>
    ''' Returns "" for Nothing or DBNull. Otherwise it converts the value with CStr and doubles each
    ''' single quote so the value stays inside a quoted SQL literal; for example, it's becomes
    ''' it''s.
    ''' </summary>
    Private Shared Function EscapeSql(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("'", "''")
    End Function
    ''' <summary>
    ''' Saves PGrid's current layout as the template for the sales type named in Salestype.
    ''' </summary>
    Private Sub SaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        ' Each statement's result is combined with And, not AndAlso, so later statements still run
        ' after one fails and the flag stays False from then on.
        Dim Inserted As Boolean = True
        ' The read-only marks saved for this sales type are kept, as the rows are rewritten below.
        ' The grid's own ReadOnly is not used: while a saved bill is shown, every column reports it.
        Dim ReadOnlyFields As HashSet(Of String) = General_Class.ReadOnly_Fields(Salestype.Text)
        ' After this delete, the count check below normally finds no row, so each column takes the
        ' insert branch with its full layout. The update branch, which changes only Width, runs
        ' only when a row for that field remains.
        General_Class.Cmd_Execute("Delete From GridAdjustment Where GridName='" & EscapeSql(Salestype.Text) & "'")

        For i As Integer = 0 To PGrid.ColumnCount - 1
            If General_Class.SingleInteger("Select Count(*) From GridAdjustment Where Field='" & EscapeSql(PGrid.Columns(i).Name) & "' And GridName='" & EscapeSql(Salestype.Text) & "'", False) = 0 Then
                ' Visible and the read-only mark are written as Boolean text (True/False).
                ' Template converts Visiblity back to a Boolean and accepts "true" or "1" for the
                ' read-only mark.
                Inserted = General_Class.Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at,Readonlyfield)Values('" & EscapeSql(Salestype.Text) & "','" & EscapeSql(PGrid.Columns(i).Name) & "','" & PGrid.Columns(i).Width & "','" & EscapeSql(PGrid.Columns(i).HeaderText) & "','" & PGrid.Columns(i).Visible & "','" & PGrid.Columns(i).DisplayIndex & "','" & ReadOnlyFields.Contains(PGrid.Columns(i).Name) & "')") And Inserted
            Else
                Inserted = General_Class.Cmd_Execute("Update GridAdjustment Set Width='" & PGrid.Columns(i).Width & "' Where Field='" & EscapeSql(PGrid.Columns(i).Name) & "' And GridName='" & EscapeSql(Salestype.Text) & "'") And Inserted
            End If
        Next
        ' Success is shown only when every column's insert or update succeeded.
        If Inserted = True Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub
    ''' <summary>
    ''' Loads general options into form fields and then rebuilds PGrid's layout from the
    ''' GridAdjustment rows for the current Salestype.
    ''' </summary>
    Sub Template()
        ' Each option has its own Try, so a missing or bad option leaves only that field
        ' unchanged. Val gives 0 for non-numeric text, and Math.Abs turns "-2" into 2.
        Try
            MULTIUSER_BILLING = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_1("MULTIUSER_BILLING")))
        Catch ex As Exception
        End Try
        Try
            SALES_THREAD_SLEEP = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_1("SALES_THREAD_SLEEP")))
        Catch ex As Exception
        End Try
        Try
            ' Unlike the others, this value comes from GENERAL_OPTIONS_2 and adds Timeout, which
            ' is not made positive. For example, an option of 500 with Timeout 30 gives 530.
            SALES_THREAD_SLEEP_TIME = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_2("SALES_THREAD_SLEEP"))) + Val(MAINFORM.Timeout)
        Catch ex As Exception
        End Try

        Try
            NEWBILL_PRICELIST_CHANGE = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_1("NEWBILL_PRICELIST_CHANGE")))
        Catch ex As Exception
        End Try
        Try
            PRICELIST_COUNT = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_1("PRICELIST_COUNT")))
        Catch ex As Exception
        End Try

        ' Hiding every column first means that only columns with a saved row whose Visiblity is
        ' true appear afterwards; ISNull treats a missing Visiblity as 'True'.
        For i As Integer = 0 To PGrid.ColumnCount - 1
            PGrid.Columns(i).Visible = False
        Next
        Dim GridLayout As New DataTable

        ' In Fill mode, columns share the width in proportion to FillWeight. Because FillWeight is
        ' set from the saved width below, saved widths of 100 and 300 take about a quarter and
        ' three quarters of the space.
        PGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        CGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        GridLayout = General_Class.Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At,Readonlyfield From GridAdjustment Where GridName='" & EscapeSql(Salestype.Text) & "' Order By Display_At")

        For i As Integer = 0 To GridLayout.Rows.Count - 1
            ' A field that no longer names a PGrid column fails here and is skipped without
            ' stopping the loop. A failure partway through leaves the rest of that row's
            ' properties unset.
            Try
                PGrid.Columns(GridLayout.Rows(i)(0)).Width = Val(GridLayout.Rows(i)(1))
                PGrid.Columns(GridLayout.Rows(i)(0)).Visible = GridLayout.Rows(i)(2)
                PGrid.Columns(GridLayout.Rows(i)(0)).HeaderText = GridLayout.Rows(i)(3)
                ' Rows arrive sorted by Display_At, so columns are placed in ascending order of
                ' their saved positions.
                PGrid.Columns(GridLayout.Rows(i)(0)).DisplayIndex = Val(GridLayout.Rows(i)(4))
                PGrid.Columns(GridLayout.Rows(i)(0)).SortMode = DataGridViewColumnSortMode.NotSortable
                PGrid.Columns(GridLayout.Rows(i)(0)).FillWeight = (Val(GridLayout.Rows(i)(1)))
            Catch ex As Exception
            End Try
            Try
                ' This only ever sets ReadOnly to True; a column already read-only stays so even
                ' if its saved mark is false.
                If GridLayout.Rows(i)("Readonlyfield").ToString.ToLower = "true" Or GridLayout.Rows(i)("Readonlyfield").ToString.ToLower = "1" Then
                    PGrid.Columns(GridLayout.Rows(i)(0)).ReadOnly = True
                End If
            Catch ex As Exception
            End Try
        Next
        Setfont()
        Try
            ' When the POINTS option is 0, the points customer control and its label are hidden
            ' and two panels shrink to Panel35's height. A missing option leaves the layout as
            ' designed.
            If MAINFORM.GENERAL_OPTIONS_1("POINTS") = 0 Then
                Pointscustomer.Visible = False
                Panel22.Height = Panel35.Height
                Panel14.Height = Panel35.Height
                Label15.Visible = False
            End If
        Catch ex As Exception
        End Try
        Try
            ' Only widths from 301 to 500 are applied. Any other value, including non-numeric text
            ' that Val turns into 0, keeps the designer width.
            Dim SummaryWidth As Integer = Val(MAINFORM.GENERAL_OPTIONS_1("SALESSUMMARYWIDTH"))
            If SummaryWidth > 300 And SummaryWidth <= 500 Then PNL_SUMMARY.Width = SummaryWidth
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the ViewData flag before passing TABLE and the current invoice number to VIEWRowAdd,
    ''' with an empty third argument.
    ''' </summary>
    Public Sub ViewDataInfo()
        ViewData = False
        VIEWRowAdd(TABLE, TInvoice.Text, "")
    End Sub

    Private Sub PGrid_CellENTER(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
        ' Restores the previously entered cell's highlight to the row's default colour. The
        ' row-count check skips this when that row no longer exists.
        If PGrid.Rows.Count > OLDCellRIndex Then PGrid.Rows(OLDCellRIndex).Cells(OLDCellCIndex).Style.SelectionBackColor = PGrid.CurrentRow.DefaultCellStyle.SelectionBackColor
        OLDCellCIndex = PGrid.CurrentCell.ColumnIndex
        OLDCellRIndex = PGrid.CurrentCell.RowIndex
        HeaderIn = False
        Grid_Search_By = "Body"
        ' Quantity is left out, so while in Quantity, PGridSearch still names the last column that
        ' was searched.
        If PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name <> "Quantity" Then PGridSearch = PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name
        Select Case PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name
            Case "BENEFIT"
                ' Each lookup returns at most TOPSEARCH rows. ID is hidden but stays in the bound
                ' data for code that reads the chosen row.
                CGrid.DataSource = General_Class.Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") MP.ID, MP.Name,MP.Description1, MP.Description2,MP.Description3  From Master_Benefit MP  Where Mp.NAME Like '%" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' Order By MP.Name")
                If Not CGrid.DataSource Is Nothing Then
                    CGrid.Columns("ID").Visible = False
                End If
            Case "Product"
                CGrid.DataSource = Nothing
                ' With no group, GroupFilter is the literal '' and the filter (''='' Or Parent='') matches
                ' every product. With a group, only its children match.
                Dim GroupFilter As String = "''"
                If PGrid.CurrentRow.Cells("groupname").Value <> "" Then GroupFilter = "'" & EscapeSql(PGrid.CurrentRow.Cells("groupname").Value) & "'"
                Dim UserFilter As String = ""
                Try
                    ' Under multi-user billing, non-admin users see only products tagged with
                    ' their own user id. Val followed by CStr turns a non-numeric Tag into "0".
                    If Val(MAINFORM.GENERAL_OPTIONS_1("MULTIUSER_BILLING")) = 1 And MAINFORM.Usertype.Text <> "ADMIN" Then
                        UserFilter = " And Username='" & CStr(Val(MAINFORM.Username.Tag)) & "'"
                    Else
                        UserFilter = ""
                    End If
                Catch ex As Exception
                End Try
                CGrid.DataSource = General_Class.Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") MP.ID,MP.NAME From Master_Product MP  Where (Mp.Name Like '%" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' )  And  (" & GroupFilter & "='' Or Parent=" & GroupFilter & ") And IsGroup=0 " & UserFilter & " Order By MP.Shortname")
                If Not CGrid.DataSource Is Nothing Then
                    CGrid.Columns("ID").Visible = False
                    Try
                        PGrid.CurrentCell = PGrid.CurrentRow.Cells(Product.Name)
                    Catch ex As Exception
                    End Try
                End If
            Case "FreeProduct"
                CGrid.DataSource = Nothing
                ' Matches the typed text anywhere in the short name, the parent or the name.
                ' Unlike the Product case, this search is not limited to non-group items or
                ' filtered by user.
                CGrid.DataSource = General_Class.Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") MP.ID,MP.Name From Master_Product MP  Where (Mp.ShortName Like '%" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' Or MP.Parent   Like '%" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' OR MP.Name   Like '%" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' )  Order By MP.Shortname")
                If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
            Case Groupname.Name
                CGrid.DataSource = Nothing
                ' Returns only group rows (IsGroup=1). The short name may contain the text
                ' anywhere, but the name must start with it, since that pattern has no leading %.
                CGrid.DataSource = General_Class.Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") MP.ID,MP.NAME,MP.SHORTNAME as SN,MP.Barcode as BN  From Master_Product MP  Where (Mp.ShortName Like '%" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' OR MP.Name   Like '" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' ) And IsGroup=1  Order By MP.Shortname")
                If Not CGrid.DataSource Is Nothing Then
                    CGrid.Columns("ID").Visible = False
                    Try
                        CGrid.Columns("SN").FillWeight = 15
                        CGrid.Columns("BN").FillWeight = 15
                        CGrid.Columns("Name").FillWeight = 70
                    Catch ex As Exception
                    End Try
                End If
                If Not CGrid.DataSource Is Nothing Then
                    Try
                        PGrid.CurrentCell = PGrid.CurrentRow.Cells(Groupname.Name)
                        PGrid.Focus()
                    Catch ex As Exception
                    End Try

                End If
            Case "Quantity"
                ' Leaves CGrid untouched, so the previous lookup stays on screen while a quantity
                ' is typed.
                Exit Sub
            Case "Unit"
                ' Lists the price-list rows for the product held in the Product cell's Tag,
                ' whatever text is typed. IsNull turns missing rates into 0, and the hidden rate
                ' columns stay available in the data.
                CGrid.DataSource = General_Class.Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") ID,(Select Name From Master_Unit Where ID=P.Unit) As Name,Qty,IsNull(DiscountRate,0) As DiscountRate,IsNull(Salesrate,0) As Salesrate,IsNull(MRPRate,0) As MRPRate,IsNull(Freeproduct,0) As Freeproduct,IsNull(Freeproductqty,0) As Freeproductqty,IsNull(Purchaserate,0) As Purchaserate,IsNull(Salesrate1,0) As Salesrate1,IsNull(Salesrate2,0) As Salesrate2  From  Master_Pricelist P Where ProductName ='" & EscapeSql(PGrid.CurrentRow.Cells("Product").Tag) & "' Order By Name ")
                If Not CGrid.DataSource Is Nothing Then
                    CGrid.Columns("ID").Visible = False
                    Try
                        CGrid.Columns("DiscountRate").Visible = False
                        CGrid.Columns("Salesrate").Visible = False
                        CGrid.Columns("MRPRate").Visible = False
                        CGrid.Columns("Purchaserate").Visible = False
                        CGrid.Columns("Name").FillWeight = 70
                        CGrid.Columns("Qty").FillWeight = 30
                    Catch ex As Exception
                    End Try
                End If
            Case "Salesman"
                ' The CTE takes up to TOPSEARCH salesmen whose names contain the text. The first
                ' branch returns those whose names start with it, and the second returns the rest,
                ' so each row appears once.
                CGrid.DataSource = General_Class.Get_Datatable("With T As (Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") ROW_NUMBER () Over (Order By Name) as TID, ID,Name,Fullname,Parent as Status From Master_Account Where AccountType=6 AND ISGROUP=0 And Name Like '%" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%'  ) Select ID,Name,Fullname, Status  From T Where Name Like '" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' Union All Select ID,Name,Fullname, Status From T Where ID Not In (Select ID From T Where Name Like '" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%')")
                If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
            Case "TAX"
                ' Uses the same split as the Salesman case: prefix matches from the first branch,
                ' then the remaining contains-matches, taken from accounts of type 50.
                CGrid.DataSource = General_Class.Get_Datatable("With T As (Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") ROW_NUMBER () Over (Order By Name) as TID, ID,Name,TaxRate From Master_Account Where AccountType=50 And Name Like '%" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' ) Select ID,Name,TaxRate From T Where Name Like '" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' Union All Select ID,Name,TaxRate From T Where ID Not In (Select ID From T Where Name Like '" & EscapeSql(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%')")
                If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
            Case Else
                ' Clears CGrid's columns so that no lookup from another column is left on screen.
                CGrid.Columns.Clear()
        End Select
    End Sub

End Class

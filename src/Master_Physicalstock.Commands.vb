Partial Public Class Master_Physicalstock
    Inherits System.Windows.Forms.Form

#Region "SAVE"

    ''' <summary>
    ''' Handles both Save and Print. The clicked control's name decides whether a print follows the
    ''' save. In NEW mode a voucher number is put in TInvoice before Check_Relationship runs.
    ''' Printing, SMS, footer clearing and starting a new entry all happen only when SaveHeader
    ''' returns True.
    ''' </summary>
    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSave.Click, BTNPrint.Click
        If Mode = "NEW" Then
            TInvoice.Text = InvoiceID(Salestype.Text, TABLE & "_Header", "", "", 0, "", "")
        End If
        If Check_Relationship() = False Then
            Exit Sub
        End If
        Dim sa As Boolean
        sa = SaveHeader()
        ' Drops the first three characters of the sender's name, so "BTNPrint" gives "PRINT" and
        ' "BTNSave" gives "SAVE". The key handler below renames the sender so that Ctrl+S and
        ' Ctrl+P take this same path.
        Dim S As String = sender.Name.ToString.substring(3).ToUpper
        If sa = True Then
            ' Set_PrintInfo and Send_sms read TInvoice.Text, so they must run before
            ' NewSales_Click starts the next entry.
            If S = "PRINT" Then
                Set_PrintInfo(Salestype.Text, TInvoice.Text, False)
            End If
            Send_sms(Salestype.Text, Action, TInvoice.Text)
            Footerclear()
            Call NewSales_Click(sender, e, True, False)
        End If
    End Sub

#End Region

#Region "Template"

    ''' <summary>
    ''' Stores the current PGrid layout under GridName = Salestype.Text, with one GridAdjustment row
    ''' per column. A column without a row gets a full insert. An existing row has only its Width
    ''' updated. B is combined with each result using And, which does not short-circuit, so every
    ''' column is still written after a failure, and one failure is enough to show the failure
    ''' message.
    ''' </summary>
    Private Sub SaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        Dim B As Boolean = True
        Dim Width As Integer = 0
        For n As Integer = 0 To PGrid.Columns.Count - 1
            If SingleInteger("Select Count(*) From GridAdjustment Where Field='" & SqlText(PGrid.Columns(n).Name) & "' And GridName='" & SqlText(Salestype.Text) & "'", False) = 0 Then
                Try
                    ' The stored width is the column's FillWeight, not its pixel Width. Template
                    ' later writes this one value into both Width and FillWeight. If the read
                    ' fails, 0 is stored.
                    Width = PGrid.Columns(n).FillWeight
                Catch ex As Exception
                    Width = 0
                End Try
                B = Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at)" _
                                                                       & "Values('" & SqlText(Salestype.Text) & "','" & SqlText(PGrid.Columns(n).Name) & "','" & Width & "','" & SqlText(PGrid.Columns(n).HeaderText) & "','" & PGrid.Columns(n).Visible & "','" & PGrid.Columns(n).DisplayIndex & "')") And B
            Else
                Try
                    Width = PGrid.Columns(n).FillWeight
                Catch ex As Exception
                    Width = 0
                End Try
                ' Only Width changes here, so the visibility, header text and display order saved
                ' at first insert are kept.
                B = Cmd_Execute("Update GridAdjustment Set Width='" & Width & "' Where Field='" & SqlText(PGrid.Columns(n).Name) & "' And GridName='" & SqlText(Salestype.Text) & "'") And B
            End If
        Next
        If B = True Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub


    ''' <summary>
    ''' Every column is hidden first, so only columns with a GridAdjustment row for this Salestype
    ''' can become visible again. Rows come back ordered by Display_At, so DisplayIndex values are
    ''' assigned in ascending order. A null Visiblity is read as 'True'.
    ''' </summary>
    Public Sub Template()
        For n As Integer = 0 To PGrid.ColumnCount - 1
            PGrid.Columns(n).Visible = False
        Next
        Dim gv As New DataTable
        PGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        CGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        gv = Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At,Readonlyfield From GridAdjustment Where GridName='" & SqlText(Salestype.Text) & "' Order By Display_At")
        For m As Integer = 0 To gv.Rows.Count - 1
            ' Each row has its own Try. A Field that names no PGrid column throws at Columns.Item
            ' and that row is skipped. A failed conversion also skips the remaining settings for
            ' that row only.
            Try
                PGrid.Columns.Item(gv.Rows(m).Item(0)).Width = Val(gv.Rows(m).Item(1))
                PGrid.Columns.Item(gv.Rows(m).Item(0)).Visible = gv.Rows(m).Item(2)
                PGrid.Columns.Item(gv.Rows(m).Item(0)).HeaderText = gv.Rows(m).Item(3)
                PGrid.Columns.Item(gv.Rows(m).Item(0)).DisplayIndex = Val(gv.Rows(m).Item(4))
                PGrid.Columns.Item(gv.Rows(m).Item(0)).SortMode = DataGridViewColumnSortMode.NotSortable
                PGrid.Columns.Item(gv.Rows(m).Item(0)).FillWeight = Val(gv.Rows(m).Item(1))
            Catch ex As Exception

            End Try
            Try
                ' ReadOnly is set only for the text "true" or "1", compared case-insensitively.
                ' This method never sets ReadOnly back to False.
                If gv.Rows(m).Item("Readonlyfield").ToString.ToLower = "true" Or gv.Rows(m).Item("Readonlyfield").ToString.ToLower = "1" Then
                    PGrid.Columns.Item(gv.Rows(m).Item(0)).ReadOnly = True
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

#End Region

    Public Sub ViewDataInfo()
        ViewData = False
        VIEWRowAdd(TABLE, TInvoice.Text, "")
    End Sub

#Region "Delete"

    ''' <summary>
    ''' The entered password must match any user of type ADMIN or MANAGER. Cancelling the password
    ''' dialog or answering No leaves the form unchanged. A wrong password also resets the form to a
    ''' new entry.
    ''' </summary>
    Private Sub DELETEStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        ' Ctrl+D calls this directly, so the visibility check also blocks the shortcut when the
        ' button is hidden.
        If BTNDELETE.Visible = False Then Exit Sub
        Dim bln As Boolean = False
        If PASSWORDFORM.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If 0 <> SingleInteger("select Count(*) from Master_User Where UserType IN ('ADMIN','MANAGER') And Password='" & PASSWORDFORM.TextBox1.Text.Replace("'", "''") & "'", False) Then


                If MsgBox("Confirm To Delete This " & TInvoice.Text & " Voucher?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' Body rows are deleted first. The header is deleted only if the body delete
                    ' succeeded, so a failure never leaves body rows without their header.
                    bln = Cmd_Execute("Delete From " & TABLE & "_Body Where VNo='" & SqlText(TInvoice.Text) & "'")
                    If bln = True Then bln = Cmd_Execute("Delete From " & TABLE & "_Header Where VNo='" & SqlText(TInvoice.Text) & "'")
                    If bln = False Then MsgBox("Try Again! Failed") : Exit Sub
                    MsgBox("Deleted Successfully", MsgBoxStyle.OkOnly)
                    Call NewSales_Click(sender, e, True, False)
                    Exit Sub
                End If
            Else
                MsgBox("Wrong Password! Can't Delete It")
                Call NewSales_Click(sender, e, True, False)
            End If
        End If
    End Sub

#End Region

#Region "Keydowns and exit"

    Private Sub CancelStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNCancel.Click
        Call NewSales_Click(sender, e, True, False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Ctrl+R calls this directly, so a hidden Reprint button also disables the shortcut.
    ''' </summary>
    Private Sub RePrintToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNReprint.Click
        If BTNReprint.Visible = False Then Exit Sub
        Set_PrintInfo(Salestype.Text, TInvoice.Text, False)
    End Sub

#End Region

#Region "CONTEXT MENU"

    Private Sub CMSDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMSDelete.Click
        Try
            ' Any exception, for example when there is no current row, is ignored and the grid is
            ' left as it was.
            PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Grid Enter-Leave and Keydowns"

    ''' <summary>
    ''' Highlights the entered cell and returns the previous cell to the row's selection colour. It
    ''' records the column name in PGridSearch, which CGrid_KeyDown uses to decide where a picked
    ''' lookup row is copied. It then fills CGrid with the lookup for that column, filtered by the
    ''' text now in the cell.
    ''' </summary>
    Private Sub PGrid_CellENTER(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        PGrid.CurrentCell.Style.SelectionBackColor = Drawing.Color.Goldenrod
        ' The row-count check skips restoring the colour when the remembered row no longer exists,
        ' for example after a row was removed.
        If PGrid.Rows.Count > OLDCellRIndex Then
            PGrid.Rows(OLDCellRIndex).Cells(OLDCellCIndex).Style.SelectionBackColor = PGrid.CurrentRow.DefaultCellStyle.SelectionBackColor
        End If
        OLDCellCIndex = PGrid.CurrentCell.ColumnIndex
        OLDCellRIndex = PGrid.CurrentCell.RowIndex
        HeaderIn = False
        Grid_Search_By = "Body"
        Dim colN As String = PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name
        PGridSearch = colN
        If colN = "BENEFIT" Then
            ' The TOPSEARCH option caps how many rows each lookup returns. Benefits match the
            ' typed text anywhere in the name.
            CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID, MP.Name,MP.Description1, MP.Description2,MP.Description3  From Master_Benefit MP  Where Mp.NAME Like '%" & SqlText(PGrid.CurrentRow.Cells(colN).Value) & "%' Order By MP.Name")
            If Not CGrid.DataSource Is Nothing Then
                CGrid.Columns("ID").Visible = False
            End If
        ElseIf colN = "Product" Then
            Dim addSearch As String = ""
            ' The benefit filter applies only when both the General_Settings row BENEFIT_SEARCH
            ' has VALUE1 = 1 and the BENEFIT_SEARCH field is 1. The filter narrows products to
            ' benefits whose name contains the row's BENEFIT text.
            If SingleInteger("SELECT COUNT(*)  FROM General_Settings  WHERE Description ='BENEFIT_SEARCH' AND VALUE1=1", False) = 1 And BENEFIT_SEARCH = 1 Then
                addSearch = " AND BENEFITNAME In(Select ID From Master_Benefit Where Name Like '%" & SqlText(PGrid.CurrentRow.Cells("BENEFIT").Value) & "%')"
            End If

            ' Products match on an exact ShortName, not a partial match. ID is hidden but kept,
            ' because CGrid_KeyDown copies Cells("ID") into the row's Tag.
            CGrid.DataSource = Nothing : CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID,MP.NAME From Master_Product MP  Where (Mp.ShortName='" & SqlText(PGrid.CurrentRow.Cells(colN).Value) & "' )" & addSearch & "  Order By MP.Shortname")
            If Not CGrid.DataSource Is Nothing Then
                CGrid.Columns("ID").Visible = False
            End If

        ElseIf colN = "FreeProduct" Then
            ' Free products match the text anywhere in ShortName, Parent or Name. Product quantity
            ' is shown as BALANCE.
            CGrid.DataSource = Nothing : CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID,MP.NAME,MP.SHORTNAME,MP.PARENT,MP.DESCRIPTION,MP.QUANTITY AS BALANCE  From Master_Product MP " _
            & " Where (Mp.ShortName Like '%" & SqlText(PGrid.CurrentRow.Cells(colN).Value) & "%' Or MP.Parent   Like '%" & SqlText(PGrid.CurrentRow.Cells(colN).Value) & "%' OR MP.Name   Like '%" & SqlText(PGrid.CurrentRow.Cells(colN).Value) & "%' ) " _
           & " Order By MP.Shortname")
            If Not CGrid.DataSource Is Nothing Then
                CGrid.Columns("ID").Visible = False
            End If
        ElseIf colN = "Quantity" Then
            ' Shows this product's last ten entries in the form's own body table, newest header
            ' date first, with dates in style 103 (dd/mm/yyyy). CGrid_KeyDown has no Quantity
            ' branch, so Enter on this list copies nothing.
            CGrid.DataSource = Get_Datatable("SELECT Top(10) VNo,(Select convert(nvarchar(20),Date,103) as Date From " & TABLE & "_Header Where VNo=SB.VNo ) As Date,convert(decimal(15,2),Quantity) as Qty,CONVERT(DECIMAL(15,2),PurchaseRate) as Rate FROM " _
                                            & "" & TABLE & "_Body SB " _
                                            & "WHERE SB.Product ='" & Val(PGrid.CurrentRow.Cells("Product").Tag) & "' " _
                                            & "Order By (Select Date From " & TABLE & "_Header Where VNo=SB.VNo ) Desc")
        ElseIf colN = "Unit" Then
            ' CGrid_KeyDown reads this result by position: 0 ID, 1 Name, 2 Qty, 3 DiscountRate, 5
            ' MRPRate. The select order must stay as it is. FP and FPQty turn null into 0.
            CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") ID,(Select Name From Master_Unit Where ID=P.Unit) As Name,Qty,DiscountRate,Purchaserate ,MRPRate,Salesrate,IsNull(Freeproduct,0) As FP,IsNull(Freeproductqty,0) As FPQty " _
            & " From  Master_Pricelist P Where ProductName ='" & SqlText(PGrid.CurrentRow.Cells("Product").Tag) & "' And (Select Name From Master_Unit Where ID=P.Unit) LIKE '%" & SqlText(PGrid.CurrentRow.Cells(colN).Value) & "%' Order By Name ")
            If Not CGrid.DataSource Is Nothing Then
                CGrid.Columns("ID").Visible = False
            End If

        ElseIf colN = "TAX" Then
            ' Takes up to TOPSEARCH tax accounts (AccountType 50) whose name contains the text.
            ' The union lists names that start with the text followed by the rest. For example,
            ' typing "VA" puts "VAT 5" in the first part and "Service VAT" in the second.
            CGrid.DataSource = Get_Datatable("With T As (Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") ROW_NUMBER () Over (Order By Name) as TID, ID,Name,TaxRate From Master_Account Where AccountType=50 And Name Like '%" & SqlText(PGrid.CurrentRow.Cells(colN).Value) & "%' ) Select ID,Name,TaxRate From T Where Name Like '" & SqlText(PGrid.CurrentRow.Cells(colN).Value) & "%' Union All Select ID,Name,TaxRate From T Where ID Not In (Select ID From T Where Name Like '" & SqlText(PGrid.CurrentRow.Cells(colN).Value) & "%')")
            If Not CGrid.DataSource Is Nothing Then
                CGrid.Columns("ID").Visible = False
            End If
        Else
            ' Columns without a lookup clear CGrid. PGridSearch still holds the column name, but
            ' CGrid then has no rows for Enter to pick.
            CGrid.Columns.Clear()
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Enter becomes a Tab unless TAB_Enter_By or HeaderIn is set. TAB_Enter_By is reset at the end
    ''' of every key, so it suppresses the Tab for one key press only.
    ''' </summary>
    Private Sub Master_Physicalstock_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            If TAB_Enter_By = False Then
                If HeaderIn = False Then
                    SendKeys.Send("{TAB }")
                End If
            End If
        End If
        Dim ctrl As Boolean = False
        ctrl = My.Computer.Keyboard.CtrlKeyDown
        If e.KeyCode = Keys.U And ctrl Then
            Dim f As New Logon_Search
            f.Tag = "Username"
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                BTN_Local_UserID.Text = f.SEARCHTXT.Text
                BTN_Local_UserID.Tag = SingleInteger("select id from Master_User where name='" & f.SEARCHTXT.Text.Replace("'", "''") & "'", False)
            End If
            f.Dispose()
        End If
        If e.KeyCode = Keys.K And ctrl Then
            Dim F2 = New Logon_Search
            F2.Tag = "Companyname"
            If F2.ShowDialog = Windows.Forms.DialogResult.OK Then
                BTN_Local_CompanyID.Text = F2.SEARCHTXT.Text
                BTN_Local_CompanyID.Tag = SingleInteger("select id from Master_Company where name='" & F2.SEARCHTXT.Text.Replace("'", "''") & "'", False)
            End If
            F2.Dispose()
        End If


        If e.KeyCode = Keys.S And ctrl Then
            ' Here sender is the form itself, so this sets the form's own Name. BTNSave_Click then
            ' reads "SAVE" from that name.
            sender.Name = "BTNSave"
            BTNSave_Click(sender, e)
        End If
        ' And binds tighter than Or, so this fires on Ctrl+P or on any key whose name equals the
        ' PRINTKEY option. For example, "F12" matches Keys.F12.
        If e.KeyCode = Keys.P And ctrl Or MAINFORM.GENERAL_OPTIONS_1.Item("PRINTKEY").ToString.ToUpper = e.KeyCode.ToString.ToUpper Then
            sender.Name = "BTNPrint"
            BTNSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.R And ctrl Then
            RePrintToolStripButton1_Click(sender, e)
        End If
        ' Ctrl+U and Ctrl+K also reach this line, so changing the user or company always ends by
        ' starting a new entry.
        If (e.KeyCode = Keys.N Or e.KeyCode = Keys.U Or e.KeyCode = Keys.K) And ctrl Then
            NewSales_Click(sender, e, True, False)
        End If
        If e.KeyCode = Keys.D And ctrl Then
            DELETEStripButton1_Click(sender, e)
        End If
        If e.KeyCode = Keys.H And ctrl And BTNSearch.Enabled Then
            BTNSearch_Click(sender, e, "")
        End If
        If e.KeyCode = Keys.T And ctrl Then
            SaveTemplate_Click(sender, e)
        End If
        If e.KeyCode = Keys.F1 Then
            TAccount_Click(sender, e)
        End If
        If e.KeyCode = Keys.F9 Then
            TDate_Click(sender, e)
        End If
        ' Every key press, whatever it is, records this form as the current inventory form in
        ' MAINFORM.
        MAINFORM.Current_Grid_Form = "INVENTORY"
        MAINFORM.InventoryFNO = Me.Tag
        TAB_Enter_By = False
    End Sub

#End Region

    ''' <summary>
    ''' Flattens this voucher's Netcharges_Body rows into one string. Each of the nine fields is
    ''' followed by a backtick, and each row ends with "~". For example, two rows give two runs of
    ''' nine backtick-terminated fields, each closed by "~". The result is empty when there are no
    ''' rows or the query fails.
    ''' </summary>
    Public Function Load_Netcharges() As String
        Dim NetCharges As String = ""
        Try
            Dim DT As DataTable
            Try
                DT = New DataTable : DT = Get_Datatable("Select Type,Account,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6 From Netcharges_Body Where Vno='" & SqlText(TInvoice.Text) & "'")
                For k1 As Integer = 0 To DT.Rows.Count - 1
                    For H1 As Integer = 0 To DT.Columns.Count - 1
                        NetCharges &= DT.Rows(k1).Item(H1) & "`"
                    Next
                    NetCharges += "~"
                Next
            Catch ex As Exception
            End Try
        Finally
        End Try
        Return NetCharges
    End Function

    ''' <summary>
    ''' Refresh reruns the form's Load handler.
    ''' </summary>
    Private Sub BTN_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Refresh.Click
        Master_Physicalstock_Load(sender, e)
    End Sub
End Class

Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class Master_Purchase_SUPERMART
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empties the item grid and resets the footer totals, the invoice number and the net charge,
    ''' including its AccessibleDescription, so the form is ready for a new entry after a save.
    ''' </summary>
    Public Sub Footerclear()
        PGrid.Rows.Clear()
        GrossLBL.Text = 0
        TaxLBL.Text = 0
        QuantityLBL.Text = 0
        FreeQuantityLBL.Text = 0
        DiscountLBL.Text = 0
        NetAmountLBL.Text = 0
        TInvoice.Text = ""
        NetchargeLBL.Text = 0
        NetchargeLBL.AccessibleDescription = ""
    End Sub
    Public Sub HeaderClear()
        TAccount.Text = ""
        ' The account tag is reset to "0" alongside the cleared text, so code that reads the tag
        ' sees no account selected.
        TAccount.Tag = "0"

    End Sub
    ''' <summary>
    ''' Handles both Save and Print. It assigns a new invoice number in NEW mode, runs
    ''' Check_Relationship, and for purchases makes sure there is a GRN voucher and an estimate
    ''' before saving. Printing, SMS and clearing run only after SaveHeader succeeds.
    ''' </summary>
    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSave.Click, BTNPrint.Click
        If Mode = "NEW" Then TInvoice.Text = InvoiceID(Salestype.Text, TABLE + "_Header", "", "", 0, "", TInvoice.Tag)
        If Check_Relationship() = False Then Exit Sub
        If TransactionType = "purchase" Then
            If RefVNO.Text = "" Then
                BTNGrnvoucher_Click(Nothing, Nothing)
            End If
            If Val(EstNetamountLBL.Text) = 0 Then
                BTN_Estimate_Netamount_Click(sender, e)
            End If
            ' The estimate passes if its whole-number rounding equals the net's rounding, ceiling
            ' or floor. For example, estimate 100.4 rounds to 100 and net 100.6 has floor 100, so
            ' it passes; estimate 102 against the same net asks the user whether to continue.
            If Not (Round(Val(EstNetamountLBL.Text), 0) = Round(Val(NetAmountLBL.Text), 0) Or Round(Val(EstNetamountLBL.Text), 0) = (Ceiling(Val(NetAmountLBL.Text))) Or Round(Val(EstNetamountLBL.Text), 0) = (Floor(Val(NetAmountLBL.Text)))) Then
                If MsgBox("Estimate Amount Mis-Matched!Continue...", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
        Else
            ' For any other transaction type, the GRN reference and the estimate are cleared
            ' before the header is saved.
            RefVNO.Text = ""
            EstNetamountLBL.Text = 0
        End If

        Dim Btn As String

        Dim SaveFlag As Boolean = SaveHeader()

        ' Strips the first three characters of the clicked button's name and upper-cases the rest,
        ' so BTNPrint gives "PRINT" and BTNSave gives "SAVE"; only "PRINT" triggers printing
        ' below.
        Btn = sender.Name.ToString.Substring(3).ToUpper

        ' A failed save leaves the entry on screen untouched, with no print, SMS or reset.
        If SaveFlag = True Then
            If Btn = "PRINT" Then Set_PrintInfo(Salestype.Text, TInvoice.Text, False)
            Send_sms(Salestype.Text, Action, TInvoice.Text)
            Footerclear()
            NewSales_Click(sender, e, True, False)

        End If

    End Sub
    ''' <summary>
    ''' Stores the grid layout under the name "SM_" plus the sales type. A column with no stored row
    ''' gets its FillWeight, header text, visibility and display position inserted. A column that
    ''' already has one only gets its width updated, so its stored label, visibility and order stay
    ''' as first saved.
    ''' </summary>
    Private Sub SaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        Dim Flag As Boolean = False
        Dim Tempw As Integer = 0
        For I As Integer = 0 To PGrid.Columns.Count - 1
            If SingleInteger("Select Count(*) From GridAdjustment Where Field='" & Replace(PGrid.Columns.Item(I).Name & "", "'", "''") & "' And GridName='SM_" & Replace(Salestype.Text & "", "'", "''") & "'", False) = 0 Then

                Try
                    Tempw = PGrid.Columns.Item(I).FillWeight
                Catch ex As Exception
                    Tempw = 0
                End Try
                ' Because of "Flag Or I = 0", the first column sets Flag to its own result, and
                ' after that Flag stays True only while every command so far has succeeded. A grid
                ' with no columns leaves Flag False and reports failure.
                Flag = Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at)Values('SM_" & Replace(Salestype.Text & "", "'", "''") & "','" & Replace(PGrid.Columns.Item(I).Name & "", "'", "''") & "','" & Tempw & "','" & Replace(PGrid.Columns.Item(I).HeaderText & "", "'", "''") & "','" & PGrid.Columns.Item(I).Visible & "','" & PGrid.Columns.Item(I).DisplayIndex & "')") And (Flag Or I = 0)
            Else
                Try
                    Tempw = PGrid.Columns.Item(I).FillWeight
                Catch ex As Exception
                    Tempw = 0
                End Try
                Flag = Cmd_Execute("Update GridAdjustment Set Width='" & Tempw & "' Where Field='" & Replace(PGrid.Columns.Item(I).Name & "", "'", "''") & "' And GridName='SM_" & Replace(Salestype.Text & "", "'", "''") & "'") And (Flag Or I = 0)
            End If
        Next
        If Flag = True Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If

    End Sub
    ''' <summary>
    ''' Hides every column first, so only columns stored for this sales type with visibility True
    ''' appear. A null visibility counts as True.
    ''' </summary>
    Sub Template()
        For I As Integer = 0 To PGrid.ColumnCount - 1
            PGrid.Columns(I).Visible = False
        Next
        Dim tbl As New DataTable
        PGrid.AutoSizeColumnsMode() = DataGridViewAutoSizeColumnsMode.Fill
        CGrid.AutoSizeColumnsMode() = DataGridViewAutoSizeColumnsMode.Fill
        ' Rows come in Display_At order, so each DisplayIndex is assigned in ascending order.
        tbl = Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At From GridAdjustment Where GridName='SM_" & Replace(Salestype.Text & "", "'", "''") & "' Order By Display_At")
        For I As Integer = 0 To tbl.Rows.Count - 1
            Try
                ' The stored width is applied both as Width and as FillWeight. Under Fill mode the
                ' FillWeight decides the share of the grid's width.
                PGrid.Columns(tbl.Rows(I).Item(0)).Width = Val(tbl.Rows(I).Item(1))
                PGrid.Columns(tbl.Rows(I).Item(0)).Visible = tbl.Rows(I).Item(2)
                PGrid.Columns(tbl.Rows(I).Item(0)).HeaderText = tbl.Rows(I).Item(3)
                PGrid.Columns(tbl.Rows(I).Item(0)).DisplayIndex = Val(tbl.Rows(I).Item(4))
                PGrid.Columns(tbl.Rows(I).Item(0)).SortMode = DataGridViewColumnSortMode.NotSortable
                PGrid.Columns(tbl.Rows(I).Item(0)).FillWeight = Val(tbl.Rows(I).Item(1))

            Catch ex As Exception

            End Try
        Next

    End Sub
    Public Sub ViewDataInfo()
        ViewData = False
        VIEWRowAdd(TABLE, TInvoice.Text, "")
    End Sub
    ''' <summary>
    ''' Returns early when the button is hidden. Otherwise a password entered in PASSWORDFORM must
    ''' match an ADMIN or MANAGER user. Closing the dialog without OK does nothing.
    ''' </summary>
    Private Sub DELETEStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        If BTNDELETE.Visible = False Then Exit Sub
        Dim Flag As Boolean = False
        If PASSWORDFORM.ShowDialog = Windows.Forms.DialogResult.OK Then
            If SingleInteger("select Count(*) from Master_User Where UserType IN ('ADMIN','MANAGER') And Password='" & Replace(PASSWORDFORM.TextBox1.Text, "'", "''") & "'", False) <> 0 Then
                If MsgBox("Confirm To Delete This " & TInvoice.Text & " Voucher?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' Body rows are deleted first. The header is deleted only if that succeeded,
                    ' so a failed body delete leaves the voucher's header in place.
                    Flag = Cmd_Execute("Delete From " & TABLE & "_Body Where VNo='" & Replace(TInvoice.Text & "", "'", "''") & "'")
                    If Flag = True Then Flag = Cmd_Execute("Delete From " & TABLE & "_Header Where VNo='" & Replace(TInvoice.Text & "", "'", "''") & "'")
                    If Flag = True Then
                        MsgBox("Deleted Successfully")
                    Else
                        MsgBox("Try Again! Failed")
                    End If
                    ' After a confirmed delete the form resets whether or not the delete worked. A
                    ' wrong password also resets it.
                    NewSales_Click(sender, e, True, False)
                End If
            Else
                MsgBox("Wrong Password! Can't Delete It")
                NewSales_Click(sender, e, True, False)
            End If
        End If
    End Sub
    Private Sub CancelStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNCancel.Click
        NewSales_Click(sender, e, True, False)
    End Sub
    Private Sub RePrintToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNReprint.Click
        ' Returns when the button is hidden, so reprinting is refused whenever the button is not
        ' shown.
        If BTNReprint.Visible = False Then Exit Sub
        Set_PrintInfo(Salestype.Text, TInvoice.Text, False)
    End Sub
    Private Sub CMSDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMSDelete.Click
        ' Errors are ignored, such as when there is no current row.
        Try
            PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Marks the entered cell in goldenrod and restores the previously entered cell to the row's
    ''' default selection colour. The row-count check covers the case where that earlier row has
    ''' since been removed.
    ''' </summary>
    Private Sub PGrid_CellENTER(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
        If PGrid.Rows.Count > OLDCellRIndex Then
            PGrid.Rows(OLDCellRIndex).Cells(OLDCellCIndex).Style.SelectionBackColor = PGrid.CurrentRow.DefaultCellStyle.SelectionBackColor
        End If

        OLDCellCIndex = PGrid.CurrentCell.ColumnIndex
        OLDCellRIndex = PGrid.CurrentCell.RowIndex

        ' Records that the search now targets the body grid and which column is being searched.
        ' The Select below then fills the lookup grid CGrid for that column.
        HeaderIn = False
        Grid_Search_By = "Body"
        PGridSearch = PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name
        Select Case PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name
            Case "BENEFIT"
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID, MP.Name,MP.Description1, MP.Description2,MP.Description3  From Master_Benefit MP " & " Where Mp.NAME Like '%" & Replace(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value & "", "'", "''") & "%' Order By MP.Name")
                If CGrid.DataSource Is Nothing = False Then CGrid.Columns.Item("ID").Visible = False
            Case "Product"
                ' When the row has no group name, groupquery stays '' and the condition ''='' is
                ' true, so all products are listed. With group X it becomes 'X'='' Or Parent='X',
                ' which lists only that group's products. The typed text is not used as a filter.
                Dim groupquery As String = "''"
                If PGrid.CurrentRow.Cells("groupname").Value <> "" Then
                    groupquery = "'" & Replace(PGrid.CurrentRow.Cells("groupname").Value & "", "'", "''") & "'"
                End If
                CGrid.DataSource = Nothing
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID,ShortName as SN,MP.NAME From Master_Product MP " & " Where (" & groupquery & "='' Or Parent=" & groupquery & ") Order By MP.Shortname")
                If CGrid.DataSource Is Nothing = False Then
                    CGrid.Columns.Item("ID").Visible = False
                    CGrid.Columns.Item("SN").FillWeight = 20
                    CGrid.Columns.Item("NAME").FillWeight = 80
                End If
            Case "FreeProduct"
                CGrid.DataSource = Nothing
                ' The typed text can match the short name, the parent or the name anywhere in the
                ' value.
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID,MP.NAME,MP.SHORTNAME,MP.PARENT,MP.DESCRIPTION,MP.QUANTITY AS BALANCE " & " From Master_Product MP " & " Where (Mp.ShortName Like '%" & Replace(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value & "", "'", "''") & "%' Or MP.Parent   Like '%" & Replace(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value & "", "'", "''") & "%' OR MP.Name   Like '%" & Replace(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value & "", "'", "''") & "%' ) " & " Order By MP.Shortname")
                If CGrid.DataSource Is Nothing = False Then CGrid.Columns.Item("ID").Visible = False
            Case Groupname.Name
                CGrid.DataSource = Nothing
                ' Only group records are listed. The short name may contain the typed text
                ' anywhere, but the name must start with it.
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID,MP.NAME From Master_Product MP " & " Where (Mp.ShortName Like '%" & Replace(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value & "", "'", "''") & "%' OR MP.Name   Like '" & Replace(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value & "", "'", "''") & "%' ) And IsGroup=1 " & " Order By MP.Shortname")
                If CGrid.DataSource Is Nothing = False Then
                    CGrid.Columns.Item("ID").Visible = False
                    Try
                        CGrid.Columns.Item("Name").FillWeight = 100
                    Catch ex As Exception

                    End Try
                End If

            Case "Quantity"
                ' Shows the product's last 10 purchases, newest first, found by the product ID
                ' held in the Product cell's tag. The date is formatted with SQL Server style 103
                ' (dd/mm/yyyy). These queries use the fixed PURCHASE tables rather than TABLE.
                CGrid.DataSource = Get_Datatable("SELECT Top(10) VNo,(Select convert(nvarchar(20),Date,103) as Date From PURCHASE_Header Where VNo=SB.VNo ) As Date,convert(decimal(15,2),Quantity) as Qty,CONVERT(DECIMAL(15,2),PurchaseRate) as Rate FROM PURCHASE_Body SB WHERE SB.Product ='" & Val(PGrid.CurrentRow.Cells("Product").Tag) & "' Order By (Select Date From PURCHASE_Header Where VNo=SB.VNo ) Desc")

            Case "Unit"
                ' Lists the product's price-list units. The price columns are then hidden, leaving
                ' Name and Qty in a 70/30 split.
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") ID,(Select Name From Master_Unit Where ID=P.Unit) As Name,Qty,DiscountRate,Purchaserate ,MRPRate,Salesrate,Freeproductqty as FPQty,Freeproduct as FP " & " From  Master_Pricelist P" & " Where ProductName ='" & Replace(PGrid.CurrentRow.Cells("Product").Tag & "", "'", "''") & "' " & " Order By Name ")
                If CGrid.DataSource Is Nothing = False Then CGrid.Columns.Item("ID").Visible = False
                Try
                    CGrid.Columns.Item("DiscountRate").Visible = False
                    CGrid.Columns.Item("PurchaseRate").Visible = False
                    CGrid.Columns.Item("MRPRate").Visible = False
                    CGrid.Columns.Item("SalesRate").Visible = False
                    CGrid.Columns.Item("FP").Visible = False
                    CGrid.Columns.Item("FPQty").Visible = False
                    CGrid.Columns.Item("Name").FillWeight = 70
                    CGrid.Columns.Item("Qty").FillWeight = 30
                Catch ex As Exception

                End Try
            Case "TAX"
                ' The CTE takes up to TOPSEARCH tax accounts (AccountType 50) whose names contain
                ' the typed text. The outer query returns the names that start with the text
                ' first, then the rest. Typing "VAT", for example, lists "VAT 5" before "Input
                ' VAT".
                CGrid.DataSource = Get_Datatable("With T As (Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") ROW_NUMBER () Over (Order By Name) as TID, ID,Name,TaxRate From Master_Account Where AccountType=50 And Name Like '%" & Replace(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value & "", "'", "''") & "%' ) Select ID,Name,TaxRate From T Where Name Like '" & Replace(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value & "", "'", "''") & "%' Union All Select ID,Name,TaxRate From T Where ID Not In (Select ID From T Where Name Like '" & Replace(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value & "", "'", "''") & "%')")
                If CGrid.DataSource Is Nothing = False Then CGrid.Columns.Item("ID").Visible = False
            Case Else
                ' Any other column clears the lookup grid's columns, so no stale suggestions
                ' remain.
                CGrid.Columns.Clear()

        End Select

    End Sub

End Class

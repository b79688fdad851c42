' Records a cash entry in which each grid row pays an amount against a referenced voucher number,
' and keeps the grid layout per entry type. Saving runs between General_Class.Begin_Save and
' End_Save. It first deletes any stored Cash_Header and Cash_Body rows for the voucher number,
' then inserts the header and one body row per nonzero amount. GridAdjustment rows keyed by
' SalesType and column name store the layout: BTNSaveTemplate_Click writes them and Template reads
' them back. DateValue is set by the date picker and read by the save.
Partial Public Class MASTER_BILLCLEAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PRINT is "PRINT" only when called from BTNPrint_Click. In NEW mode the voucher number is
    ''' fetched before the zero-amount check, so TVNo is set even when the save then stops.
    ''' </summary>
    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal PRINT As String = "") Handles BTNSave.Click
        Dim FLAG As Boolean = False, Taccountid As String, Tcontraid As String
        Taccountid = "Null" : Tcontraid = "Null"
        ' The date is stored as MM/dd/yyyy text, while TDate shows dd/MM/yyyy.
        Dim TDATEINFO As String = Format(DateValue, "MM/dd/yyyy")
        If EditMode = "NEW" Then TVNo.Text = General_Class.InvoiceID("BILLAMOUNT_31", "CASH_HEADER", "", "", 0, "", "")
        ' A zero net amount ends the save silently, before anything is written.
        If Val(LNetAmount.Text) = 0 Then
            Exit Sub
        End If
        ' Any row error text stops the save before Begin_Save and is reported with a 1-based row
        ' number.
        For RowIndex As Integer = 0 To PGrid.Rows.Count - 1
            If PGrid.Rows(RowIndex).ErrorText <> "" Then MsgBox("Check " + PGrid.Rows(RowIndex).ErrorText + " In Row Number " + CStr(RowIndex + 1)) : Exit Sub
        Next
        General_Class.Begin_Save()
        ' Deleting before inserting lets a save replace a stored voucher with the same number. The
        ' delete results are overwritten by the header insert, so only that insert decides whether
        ' the body loop runs.
        FLAG = General_Class.Cmd_Execute("Delete  From Cash_Body Where VNO='" + Replace(TVNo.Text, "'", "''") + "'")
        FLAG = General_Class.Cmd_Execute("Delete  From Cash_Header Where VNO='" + Replace(TVNo.Text, "'", "''") + "'")
        ' AccountType is always 1 and Remarks is always empty here.
        FLAG = General_Class.Cmd_Execute("INSERT INTO Cash_Header(Date,Type,VNo,Account,Contra,AccountType,NetAmount,Remarks,Username,Company)VALUES ('" + TDATEINFO + "','" + Replace(SalesType.Text, "'", "''") + "','" + Replace(TVNo.Text, "'", "''") + "','" & Replace(TAccount.Tag & "", "'", "''") & "','" & Replace(Accountxt.Tag & "", "'", "''") & "',1,'" & Val(LNetAmount.Text) & "','','" & Val(MAINFORM.Username.Tag) & "','" & Val(MAINFORM.CompanyName.Tag) & "')")
        If FLAG = True Then
            For RowIndex As Integer = 0 To PGrid.Rows.Count - 1
                ' Rows with a zero amount are skipped, so the body holds only rows that carry a
                ' payment.
                If Val(PGrid.Rows(RowIndex).Cells("Netamount").Value) = 0 Then Continue For
                ' Val of the cell Tag is inserted unquoted, so an untagged cell stores 0.
                Taccountid = Val(PGrid.Rows(RowIndex).Cells("Account").Tag)
                Tcontraid = Val(PGrid.Rows(RowIndex).Cells("Contra").Tag)
                ' Amount and NetAmount both get the row amount and Comment3 gets the Mode cell.
                ' Billingtime is the voucher date with the current clock time appended.
                FLAG = General_Class.Cmd_Execute("INSERT INTO Cash_Body(VNo,Date,Type,TowardsVNo,Account,Contra,Amount,NetAmount,Comment1 ,Comment2,Comment3,Billingtime,Username )VALUES ('" + Replace(TVNo.Text, "'", "''") + "','" + TDATEINFO + "','" + Replace(SalesType.Text, "'", "''") + "','" & Replace(PGrid.Rows(RowIndex).Cells("VNO").Value & "", "'", "''") & "'," & Taccountid & "," & Tcontraid & ",'" & Val(PGrid.Rows(RowIndex).Cells("Netamount").Value) & "','" & Val(PGrid.Rows(RowIndex).Cells("Netamount").Value) & "','" & Replace(PGrid.Rows(RowIndex).Cells("Comment1").Value & "", "'", "''") & "','" & Replace(PGrid.Rows(RowIndex).Cells("Comment2").Value & "", "'", "''") & "','" & Replace(PGrid.Rows(RowIndex).Cells("Mode").Value & "", "'", "''") & "','" & TDATEINFO & Format(Now, " hh:mm:ss ttt") & "','" & Val(MAINFORM.Username.Tag) & "')")
                ' The first failed insert stops the loop and leaves FLAG False for the cleanup
                ' branch.
                If FLAG = False Then Exit For
            Next
        End If
        ' Both tables are cleared for this number and the save is undone, so a failed save leaves
        ' no half-stored voucher and brings back a stored one.
        If FLAG = False Then
            FLAG = General_Class.Cmd_Execute("Delete  From Cash_Body Where VNO='" + Replace(TVNo.Text, "'", "''") + "'")
            FLAG = General_Class.Cmd_Execute("Delete  From Cash_Header Where VNO='" + Replace(TVNo.Text, "'", "''") + "'")
            General_Class.End_Save(False)
            MsgBox(TVNo.Text + " storing failed, please check the error")
        ElseIf General_Class.End_Save(FLAG) Then
            If PRINT = "PRINT" Then General_Class.Set_PrintInfo(SalesType.Text, TVNo.Text, False)
            MsgBox("Stored successfully")
            Clear("CC")
        End If
    End Sub
    ''' <summary>
    ''' For each column, a missing GridAdjustment row is inserted with width, header, visibility and
    ''' order, and an existing row has only its width updated. Each result is And-ed into FLAG, so
    ''' one failure reports failure while the remaining columns are still written.
    ''' </summary>
    Private Sub BTNSaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        Dim FLAG As Boolean = True
        For ColumnIndex As Integer = 0 To PGrid.ColumnCount - 1
            If General_Class.SingleInteger("Select Count(*) From GridAdjustment Where Field='" + Replace(PGrid.Columns(ColumnIndex).Name, "'", "''") + "' And GridName='" + Replace(SalesType.Text, "'", "''") + "'", False) = 0 Then
                FLAG = General_Class.Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at)Values('" + Replace(SalesType.Text, "'", "''") + "','" + Replace(PGrid.Columns(ColumnIndex).Name, "'", "''") + "','" & PGrid.Columns(ColumnIndex).Width & "','" + Replace(PGrid.Columns(ColumnIndex).HeaderText, "'", "''") + "','" & PGrid.Columns(ColumnIndex).Visible & "','" & PGrid.Columns(ColumnIndex).DisplayIndex & "')") And FLAG
            Else
                FLAG = General_Class.Cmd_Execute("Update GridAdjustment Set Width='" & PGrid.Columns(ColumnIndex).Width & "' Where Field='" + Replace(PGrid.Columns(ColumnIndex).Name, "'", "''") + "' And GridName='" + Replace(SalesType.Text, "'", "''") + "'") And FLAG
            End If
        Next
        If FLAG = True Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub
    ''' <summary>
    ''' Every column is hidden first, so only columns listed in GridAdjustment for this SalesType
    ''' become visible. With Fill sizing, the stored Width acts as a relative FillWeight rather than
    ''' pixels.
    ''' </summary>
    Public Sub Template()
        For ColumnIndex As Integer = 0 To PGrid.ColumnCount - 1
            PGrid.Columns(ColumnIndex).Visible = False
        Next
        Dim Mtable As New DataTable, dtable As New DataTable
        PGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        ' ISNull makes a row with no stored visibility show its column.
        Mtable = General_Class.Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At From GridAdjustment Where GridName='" + Replace(SalesType.Text, "'", "''") + "' Order By Display_At")
        For RowIndex As Integer = 0 To Mtable.Rows.Count - 1
            ' Each row has its own Try, so an unknown column name or bad value skips only that
            ' row.
            Try
                PGrid.Columns.Item(Mtable.Rows(RowIndex).Item(0)).FillWeight = Val(Mtable.Rows(RowIndex).Item(1))
                PGrid.Columns.Item(Mtable.Rows(RowIndex).Item(0)).Visible = Mtable.Rows(RowIndex).Item(2)
                PGrid.Columns.Item(Mtable.Rows(RowIndex).Item(0)).HeaderText = Mtable.Rows(RowIndex).Item(3)
                PGrid.Columns.Item(Mtable.Rows(RowIndex).Item(0)).DisplayIndex = Val(Mtable.Rows(RowIndex).Item(4))
                PGrid.Columns.Item(Mtable.Rows(RowIndex).Item(0)).SortMode = DataGridViewColumnSortMode.NotSortable
            Catch ex As Exception
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Any cell entered moves focus to the netamount cell of the current row. The Try covers the
    ''' case of no current row.
    ''' </summary>
    Private Sub PGrid_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        Try
            PGrid.CurrentCell = PGrid.CurrentRow.Cells("netamount")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A key press also returns focus to netamount, so other cells are not edited from the
    ''' keyboard.
    ''' </summary>
    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PGrid.KeyDown
        Try
            PGrid.CurrentCell = PGrid.CurrentRow.Cells("netamount")
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAccount.Click
        Accountinfo()
    End Sub
    ''' <summary>
    ''' One shared handler serves all listed controls and sets BackColor late-bound. The Try covers
    ''' a sender without that property.
    ''' </summary>
    Private Sub BTNSaveTemplate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNNew.MouseHover, BTNSave.MouseHover, BTNDELETE.MouseHover, BTNPrint.MouseHover, BTNReprint.MouseHover, BTNSaveTemplate.MouseHover, TAccount.MouseHover, BTNSearch.MouseHover
        Try
            sender.Backcolor = Color.Goldenrod
        Catch ex As Exception
        End Try
    End Sub
    Private Sub BTNSaveTemplate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNNew.MouseLeave, BTNSave.MouseLeave, BTNDELETE.MouseLeave, BTNPrint.MouseLeave, BTNReprint.MouseLeave, BTNSaveTemplate.MouseLeave, TAccount.MouseLeave, BTNSearch.MouseLeave
        Try
            sender.Backcolor = Color.Transparent
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' TDate only displays the picked date; DateValue is what the save writes.
    ''' </summary>
    Private Sub TDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDate.Click, Label12.Click
        Dim PopCall As New DATESEARCH
        If PopCall.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TDate.Text = Format(PopCall.MCalender.SelectionStart.Date, "dd/MM/yyyy")
            DateValue = PopCall.MCalender.SelectionStart.Date
        End If
        PopCall.Dispose()
    End Sub
    Private Sub MASTER_BILLCLEAR_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        PGrid.Focus()
    End Sub
    ''' <summary>
    ''' One entered value is spread over rows in grid order, up to each row's balance from the
    ''' BALANCE cell Tag. For example, 500 over balances 200, 0 and 400 gives 200, skips the 0 row
    ''' and gives 300, leaving 0. Later rows with a positive balance then get 0 plus the narration.
    ''' Each changed row is re-summed, then the totals once at the end.
    ''' </summary>
    Private Sub BTN_Bulkamount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Bulkamount.Click
        If PGrid.RowCount <> 0 Then
            Dim VALUE As String = InputBox("Enter Value", "Bulk Value")
            Dim Narrations As String = InputBox("Enter Narrations", "Bulk Narrations")
            Dim Tvalue As New Decimal(Val(VALUE))
            Dim BALANCE As String = "", ROWBALANCE As New Decimal
            For VARI As Integer = 0 To PGrid.RowCount - 1
                ROWBALANCE = Val(PGrid.Rows(VARI).Cells("BALANCE").Tag)
                If ROWBALANCE <> 0 Then
                    If Val(ROWBALANCE) >= Tvalue Then
                        PGrid.Rows(VARI).Cells("NETAMOUNT").Value = Tvalue
                        PGrid.Rows(VARI).Cells("COMMENT1").Value = Narrations
                        Tvalue = 0
                    ElseIf Val(ROWBALANCE) < Tvalue Then
                        PGrid.Rows(VARI).Cells("NETAMOUNT").Value = ROWBALANCE
                        PGrid.Rows(VARI).Cells("COMMENT1").Value = Narrations
                        Tvalue = Tvalue - ROWBALANCE
                    End If
                    Rowsummary(VARI, "")
                End If
            Next
            Summary()
        End If
    End Sub
    ''' <summary>
    ''' Printing is a save with the print flag, so print info is set only after the save commits.
    ''' </summary>
    Private Sub BTNPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNPrint.Click
        BTNSave_Click(sender, e, "PRINT")
    End Sub
    Private Sub BTNReprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNReprint.Click
        ' Reprint uses the current voucher number without saving.
        General_Class.Set_PrintInfo(SalesType.Text, TVNo.Text, False)
    End Sub
    ''' <summary>
    ''' The search runs only when the current voucher already has body rows.
    ''' </summary>
    Private Sub BTNData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNData.Click
        If General_Class.SingleInteger("Select Count(*) from Cash_Body bv where vno='" + Replace(TVNo.Text, "'", "''") + "'", False) <> 0 Then
            Try
                Using popup As New SEARCHDIALOG
                    popup.Tag = "ACCOUNT" : Dim Searchtype As String = MAINFORM.GENERAL_OPTIONS_1("Usercashsearch" + MAINFORM.Username.Tag.ToString)
                    Dim searchtext As String = "  (accounttype in(3,4,6) OR LOWER(ROOT) IN ('customer','supplier'))"
                    ' The per-user option narrows the account filter to type 3 for Customer or
                    ' type 4 for Supplier. Any other value keeps types 3, 4 and 6 or a
                    ' customer/supplier root.
                    If Searchtype = "Customer" Then searchtext = " accounttype in(3)" Else If Searchtype = "Supplier" Then searchtext = " accounttype in(4)"
                    ' The filter reaches the dialog through AccessibleDescription, prefixed with "
                    ' And " to extend its query.
                    popup.AccessibleDescription = " And " + searchtext
                    If popup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Set_addBalance_Info(popup.SEARCHTXT.Text)
                    End If
                End Using
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub Accountxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accountxt.Click

    End Sub
End Class

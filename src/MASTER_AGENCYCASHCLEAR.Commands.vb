Partial Public Class MASTER_AGENCYCASHCLEAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves a cash clearing voucher by deleting any stored lines under the same number and then
    ''' writing one Cash_Header row and one Cash_Body row for each grid line with an amount, all
    ''' between Begin_Save and End_Save. Other handlers support that flow. One stores and reapplies
    ''' the grid's column layout for each SalesType. Others keep focus on the net amount column, or
    ''' spread a bulk amount over open balances. The rest print, add another account's bills, or
    ''' pick the bank counter account.
    ''' </summary>
    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal PRINT As String = "") Handles BTNSave.Click
        Dim SAVERECORD As Boolean = False, Vdate As String, Acc As String = "Null", CrId As String = "Null"
        ' The stored date comes from DateValue, which TDate_Click sets together with the
        ' dd/MM/yyyy text shown in TDate.
        Vdate = Format(DateValue, "MM/dd/yyyy")
        ' Nothing is stored while the summed net amount that Summary writes into LNetAmount is
        ' zero.
        If Val(LNetAmount.Text) = 0 Then Exit Sub
        For RowIndex = 0 To PGrid.Rows.Count - 1
            ' A row still carrying error text, such as the exceeded-balance text set when an
            ' amount is entered, blocks saving. The row number shown is one-based.
            If PGrid.Rows(RowIndex).ErrorText <> "" Then MsgBox("Check " & PGrid.Rows(RowIndex).ErrorText & " In Row Number " & RowIndex + 1) : Exit Sub
        Next

        Begin_Save()
        ' Rows already stored under this number are removed first, so saving a reopened voucher
        ' replaces its lines instead of adding a second copy. The results of these deletes are
        ' overwritten by the header insert.
        SAVERECORD = Cmd_Execute("Delete  From Cash_Body Where VNO='" & QuoteText(TVNo.Text) & "'")
        SAVERECORD = Cmd_Execute("Delete  From Cash_Header Where VNO='" & QuoteText(TVNo.Text) & "'")

        ' AccountType is always 1. Account is the party from TAccount, and Contra is the counter
        ' account from Accountxt.
        SAVERECORD = Cmd_Execute("INSERT INTO Cash_Header(Date,Type,VNo,Account,Contra,AccountType,NetAmount,Remarks,Username,Company)" & _
                                        "VALUES ('" & Vdate & "','" & SalesType.Text & "','" & QuoteText(TVNo.Text) & "','" & TAccount.Tag & "','" & Accountxt.Tag & "',1,'" & Val(LNetAmount.Text) & "','','" & Val(MAINFORM.Username.Tag) & "','" & Val(MAINFORM.CompanyName.Tag) & "')")

        If SAVERECORD = True Then
            For i = 0 To PGrid.Rows.Count - 1
                ' Rows whose VNO cell Tag is "h" are skipped, and so are rows with a zero net
                ' amount on the next line.
                If PGrid.Rows(i).Cells(VNO.Name).Tag = "h" Then Continue For
                If Val(PGrid.Rows(i).Cells("Netamount").Value) = 0 Then Continue For
                ' Val turns an empty or missing Tag into 0, and Acc and CrId are placed in the SQL
                ' unquoted as numbers.
                Acc = Val(PGrid.Rows(i).Cells("Account").Tag)
                CrId = Val(PGrid.Rows(i).Cells("Contra").Tag)
                ' Amount and NetAmount both take the row's net amount. Comment3 stores the Mode
                ' cell, which Setgetinfo reads back to decide which column holds the party.
                ' Billingtime is the voucher date followed by the current clock time.
                SAVERECORD = Cmd_Execute("INSERT INTO Cash_Body(VNo,Date,Type,TowardsVNo,Account,Contra,Amount,NetAmount,Comment1 ,Comment2,Comment3,Billingtime,Username )" & _
                                      "VALUES ('" & QuoteText(TVNo.Text) & "','" & Vdate & "','" & SalesType.Text & "','" & QuoteText(PGrid.Rows(i).Cells("VNO").Value) & "'," & Acc & "," & CrId & ",'" & Val(PGrid.Rows(i).Cells("Netamount").Value) & "','" & Val(PGrid.Rows(i).Cells("Netamount").Value) & "','" & QuoteText(PGrid.Rows(i).Cells("Comment1").Value) & "','" & QuoteText(PGrid.Rows(i).Cells("Comment2").Value) & "','" & QuoteText(PGrid.Rows(i).Cells("Mode").Value) & "','" & Vdate & Format(Now, " hh:mm:ss ttt") & "','" & Val(MAINFORM.Username.Tag) & "')")
                ' The first failed line insert stops the loop, and the cleanup below runs.
                If SAVERECORD = False Then Exit For
            Next
        End If

        If SAVERECORD = False Then
            ' A failed header insert also lands here, because the line loop is skipped and
            ' SAVERECORD stays False.
            SAVERECORD = Cmd_Execute("Delete  From Cash_Body Where VNO='" & QuoteText(TVNo.Text) & "'")
            SAVERECORD = Cmd_Execute("Delete  From Cash_Header Where VNO='" & QuoteText(TVNo.Text) & "'")
            End_Save(False)
            MsgBox(TVNo.Text & " storing failed, please check the error")
            Exit Sub
        End If

        ' Printing and clearing the screen happen only when End_Save reports success.
        If End_Save(SAVERECORD) Then
            If PRINT = "PRINT" Then Set_PrintInfo(SalesType.Text, TVNo.Text, False)
            Clear("CC")
        End If
    End Sub
    Private Function QuoteText(ByVal value As Object) As String
        ' Single quotes are doubled so the text can sit inside a quoted SQL literal. A null value
        ' becomes an empty string.
        Return Convert.ToString(value).Replace("'", "''")
    End Function
    Private Sub BTNSaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        Dim SAVERECORD As Boolean = False, ALLSAVED As Boolean = True
        For Each Column As DataGridViewColumn In PGrid.Columns
            ' Each column gets one GridAdjustment row per SalesType. A new column stores its
            ' width, caption, visibility and display position, while a column already stored only
            ' has its width updated.
            If SingleInteger("Select Count(*) From GridAdjustment Where Field='" & PGrid.Columns(Column.Index).Name & "' And GridName='" & SalesType.Text & "'", False) = 0 Then
                SAVERECORD = Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at)Values('" & SalesType.Text & "','" & PGrid.Columns(Column.Index).Name & "','" & PGrid.Columns(Column.Index).Width & "','" & PGrid.Columns(Column.Index).HeaderText & "','" & PGrid.Columns(Column.Index).Visible & "','" & PGrid.Columns(Column.Index).DisplayIndex & "')")
            Else
                SAVERECORD = Cmd_Execute("Update GridAdjustment Set Width='" & PGrid.Columns(Column.Index).Width & "' Where Field='" & PGrid.Columns(Column.Index).Name & "' And GridName='" & SalesType.Text & "'")
            End If
            ' ALLSAVED stays True only if every insert or update succeeded.
            ALLSAVED = ALLSAVED And SAVERECORD
        Next
        If SAVERECORD And ALLSAVED Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub
    Sub Template()
        ' Every column is hidden first, so only columns that have a stored layout row become
        ' visible.
        For I = 0 To PGrid.ColumnCount - 1
            PGrid.Columns(I).Visible = False
        Next
        Dim DR As New DataTable, DR_Grid As New DataTable
        PGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DR = Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At From GridAdjustment Where GridName='" & SalesType.Text & "' Order By Display_At")
        For J = 0 To DR.Rows.Count - 1
            Try
                ' The stored width is used as a FillWeight because the grid fills its width. A
                ' stored field that names no grid column throws, and the empty Catch skips that
                ' row.
                PGrid.Columns.Item(DR.Rows(J).Item(0)).FillWeight = Val(DR.Rows(J).Item(1))
                PGrid.Columns.Item(DR.Rows(J).Item(0)).Visible = DR.Rows(J).Item(2)
                PGrid.Columns.Item(DR.Rows(J).Item(0)).HeaderText = DR.Rows(J).Item(3)
                PGrid.Columns.Item(DR.Rows(J).Item(0)).DisplayIndex = Val(DR.Rows(J).Item(4))
                PGrid.Columns.Item(DR.Rows(J).Item(0)).SortMode = DataGridViewColumnSortMode.NotSortable
            Catch ex As Exception

            End Try
        Next
        Try
            ' A missing or unreadable option leaves Cash_Split_VNO_Based unchanged.
            Cash_Split_VNO_Based = Val(MAINFORM.GENERAL_OPTIONS_1.Item("Cash_Split_VNO_Based"))
        Catch ex As Exception

        End Try
    End Sub
    Private Sub PGrid_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        Try
            ' Entering any cell moves the current cell back to the net amount column of that row.
            ' Errors, such as having no current row, are ignored.
            PGrid.CurrentCell = PGrid.CurrentRow.Cells("netamount")
        Catch ex As Exception

        End Try
    End Sub
    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PGrid.KeyDown
        Try
            PGrid.CurrentCell = PGrid.CurrentRow.Cells("netamount")
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAccount.Click
        Accountinfo()
    End Sub
    Private Sub BTNSaveTemplate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAccount.MouseHover, BTNSearch.MouseHover, BTNSaveTemplate.MouseHover, BTNReprint.MouseHover, BTNPrint.MouseHover, BTNDELETE.MouseHover, BTNSave.MouseHover, BTNNew.MouseHover
        Try
            ' sender is late bound, so the colour change applies to whichever hooked control
            ' raised the event.
            sender.Backcolor = Color.Goldenrod
        Catch ex As Exception

        End Try
    End Sub
    Private Sub BTNSaveTemplate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAccount.MouseLeave, BTNSearch.MouseLeave, BTNSaveTemplate.MouseLeave, BTNReprint.MouseLeave, BTNPrint.MouseLeave, BTNDELETE.MouseLeave, BTNSave.MouseLeave, BTNNew.MouseLeave
        Try
            sender.Backcolor = Color.Transparent
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDate.Click, Label12.Click
        Dim DateDialog As New DATESEARCH
        ' Both the shown text and DateValue change only on OK. The save writes DateValue, not the
        ' text.
        If DateDialog.ShowDialog = Windows.Forms.DialogResult.OK Then TDate.Text = Format(DateDialog.MCalender.SelectionStart.Date, "dd/MM/yyyy") : DateValue = DateDialog.MCalender.SelectionStart.Date
        DateDialog.Dispose()
    End Sub
    Private Sub MASTER_AGENCYCASHCLEAR_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        PGrid.Focus()
    End Sub
    Private Sub BTN_Bulkamount_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Bulkamount.Click
        Dim COMMENT1 As String, Remaining As Decimal, AmountText As String, Narration As String
        ' The bulk amount is handed out in grid order to rows whose BALANCE Tag is nonzero. For
        ' example, 500 over open amounts of 300 and 400 gives 300 and 200, and later open rows get
        ' 0. Each open row also receives the narration, even when its share is 0.
        If PGrid.RowCount = 0 Then Exit Sub
        AmountText = InputBox("Enter Value", "Bulk Value")
        Narration = InputBox("Enter Narrations", "Bulk Narrations")
        Remaining = Val(AmountText)
        COMMENT1 = ""
        For J As Integer = 0 To PGrid.RowCount - 1
            Dim BALAMOUNT As Decimal = Val(PGrid.Rows(J).Cells("BALANCE").Tag)
            If BALAMOUNT <> 0 Then
                If Val(BALAMOUNT) >= Remaining Then
                    PGrid.Rows(J).Cells("NETAMOUNT").Value = Remaining
                    PGrid.Rows(J).Cells("COMMENT1").Value = Narration
                    Remaining = 0
                ElseIf Val(BALAMOUNT) < Remaining Then
                    PGrid.Rows(J).Cells("NETAMOUNT").Value = BALAMOUNT
                    PGrid.Rows(J).Cells("COMMENT1").Value = Narration
                    Remaining = Remaining - BALAMOUNT
                End If
                ' An empty flag makes Rowsummary recompute the balance from the new net amount,
                ' and Summary then refreshes the totals.
                Rowsummary(J, "")
            End If
        Next
        Summary()
    End Sub
    Private Sub BTNPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNPrint.Click
        ' Print goes through the full save with the "PRINT" flag, so nothing prints if the save
        ' fails.
        BTNSave_Click(sender, e, "PRINT")
    End Sub
    Private Sub BTNReprint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNReprint.Click
        ' Reprint uses the voucher number on screen and does not save first.
        Set_PrintInfo(SalesType.Text, TVNo.Text, False)
    End Sub
    Private Sub BTNData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNData.Click
        Dim Searchcmd As String
        ' Adding another account's bills is allowed only when body rows already exist under the
        ' shown voucher number.
        If SingleInteger("Select Count(*) from Cash_Body bv where vno='" & QuoteText(TVNo.Text) & "'", False) <> 0 Then
            Try
                Dim AccountSearch As New SEARCHDIALOG
                Try
                    AccountSearch.Tag = "ACCOUNT"
                    ' The search is narrowed by the user's Usercashsearch option, as in
                    ' Accountinfo. The bills are then looked up by the chosen account's name text.
                    Dim cashsearch$ = CStr(MAINFORM.GENERAL_OPTIONS_1("Usercashsearch" + MAINFORM.Username.Tag.ToString))
                    Searchcmd = "  (accounttype in(3,4,6) OR LOWER(ROOT) IN ('customer','supplier'))"
                    If cashsearch = "Customer" Then Searchcmd = " accounttype in(3)" Else If cashsearch = "Supplier" Then Searchcmd = " accounttype in(4)"
                    AccountSearch.AccessibleDescription = " And " + Searchcmd
                    If AccountSearch.ShowDialog = DialogResult.OK Then
                        Set_addBalance_Info(AccountSearch.SEARCHTXT.Text)
                    End If
                Finally
                    If AccountSearch IsNot Nothing Then AccountSearch.Dispose()
                End Try
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub Accountxt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Accountxt.Click
        Try
            ' The counter account can be changed only on a form captioned "BANK" and only while
            ' the grid is empty, since AddBill copies Accountxt into each row as the row is added.
            If Me.Text = "BANK" Then
                If PGrid.RowCount = 0 Then
                    Dim Search As New frmSEARCH
                    ' Only accounts of AccountType 5 are offered. On OK, the chosen ID becomes the
                    ' counter account and its details are filled in by set_accounttxt.
                    Search.Query = "Select ID,Name From Master_Account Where AccountType In(5)"
                    If Search.ShowDialog = Windows.Forms.DialogResult.OK Then Accountxt.Tag = Search.QuotaID : set_accounttxt(Val(Accountxt.Tag))
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class

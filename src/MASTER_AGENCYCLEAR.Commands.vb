Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class MASTER_AGENCYCLEAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only while the delete button is visible, and only after the admin password check and a
    ''' Yes confirmation. It removes the voucher in TVNo and then resets the form whatever the
    ''' outcome.
    ''' </summary>
    Private Sub BTNDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        If BTNDELETE.Visible = False Then Exit Sub
        Dim RESULT As Boolean = False
        If PASSWORDFORM.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The typed password is upper-cased before the comparison. Access is granted when at
            ' least one ADMIN user row matches it.
            If General_Class.SingleInteger("select Count(*) from Master_User Where UserType ='ADMIN' And Password='" & Replace(PASSWORDFORM.TextBox1.Text.ToUpper, "'", "''") & "'", False) <> 0 Then
                If MsgBox("Confirm To Delete This Voucher?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' Body lines are deleted before the header. Only the header delete result is
                    ' ANDed in on the next line.
                    RESULT = General_Class.Cmd_Execute("Delete  From Cash_Body Where VNO='" & Replace(TVNo.Text, "'", "''") & "'")
                    ' VB's And evaluates both sides, so success is reported only when both deletes
                    ' return True.
                    RESULT = General_Class.Cmd_Execute("Delete  From Cash_Header Where VNO='" & Replace(TVNo.Text, "'", "''") & "'") And RESULT

                    If RESULT = True Then MsgBox("Deleted Successfully") Else MsgBox(TVNo.Text & " deleting failed, please check the error")
                    ' BTNNew_Click calls Clear("CC"), which fetches a fresh voucher number and
                    ' empties the grid.
                    BTNNew_Click(sender, e)
                End If
            Else
                MsgBox("Wrong Password! Can't Delete It")
                BTNNew_Click(sender, e)
            End If

        End If
    End Sub
    ''' <summary>
    ''' BTNPrint reuses this handler with PRINT set to "PRINT". Any earlier copy of TVNo is deleted
    ''' and the voucher is rewritten between Begin_Save and End_Save, so saving a reopened voucher
    ''' overwrites it.
    ''' </summary>
    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal PRINT As String = "") Handles BTNSave.Click
        Dim RESULT As Boolean = False
        ' The date is written month first, in the order MM/dd/yyyy, into the SQL literals.
        ' DateValue, not TDate.Text, is the source.
        Dim DATES As String = Format(DateValue, "MM/dd/yyyy")
        Dim RowAccountID As String = "Null", RowContraID As String = "Null"
        ' LNetAmount is the payment total computed by Summary. A zero total saves nothing.
        If Val(LNetAmount.Text) = 0 Then Exit Sub
        For ROWS As Integer = 0 To PGrid.Rows.Count - 1
            ' ErrorText is set by CellEndEdit when a payment plus the earlier paid amount leaves
            ' the range 0 to AMOUNT. The row number shown is 1-based.
            If PGrid.Rows(ROWS).ErrorText <> "" Then MsgBox("Check " & PGrid.Rows(ROWS).ErrorText & " In Row Number " & ROWS + 1) : Exit Sub
        Next

        General_Class.Begin_Save()
        ' Both delete results are overwritten by the header insert, so having no earlier rows to
        ' delete does not stop the save.
        RESULT = General_Class.Cmd_Execute("Delete  From Cash_Body Where VNO='" & Replace(TVNo.Text, "'", "''") & "'")
        RESULT = General_Class.Cmd_Execute("Delete  From Cash_Header Where VNO='" & Replace(TVNo.Text, "'", "''") & "'")

        ' The header stores TAccount.Tag as the account and Accountxt.Tag as the contra.
        ' AccountType is fixed at 1 and Remarks is empty.
        RESULT = General_Class.Cmd_Execute("INSERT INTO Cash_Header" &
     "(Date,Type,VNo,Account,Contra,AccountType,NetAmount,Remarks,Username,Company)" &
         "VALUES ('" & DATES & "','" & Replace(SalesType.Text, "'", "''") & "','" & Replace(TVNo.Text, "'", "''") & "','" & TAccount.Tag & "','" & Accountxt.Tag & "',1,'" & Val(LNetAmount.Text) & "','','" & Val(MAINFORM.Username.Tag) & "','" & Val(MAINFORM.CompanyName.Tag) & "')")
        If RESULT = True Then
            For ROWS As Integer = 0 To PGrid.Rows.Count - 1
                ' Rows with no payment entered are not stored, so only the vouchers actually
                ' settled become body lines.
                If Val(PGrid.Rows(ROWS).Cells("Netamount").Value) = 0 Then Continue For
                ' Val turns a missing tag into 0. Both IDs are placed in the SQL unquoted, which
                ' replaces the "Null" initial values.
                RowAccountID = Val(PGrid.Rows(ROWS).Cells("Account").Tag)
                RowContraID = Val(PGrid.Rows(ROWS).Cells("Contra").Tag)
                ' Amount and NetAmount both receive the payment, and TowardsVNo records the
                ' voucher being settled. Mode goes into Comment3, which Setgetinfo reads back as
                ' Mode. Billingtime joins the voucher date with the current clock time.
                RESULT = General_Class.Cmd_Execute("INSERT INTO Cash_Body" &
         "(VNo,Date,Type,TowardsVNo,Account,Contra,Amount,NetAmount,Comment1 ,Comment2,Comment3,Billingtime,Username )" &
                 "VALUES ('" & Replace(TVNo.Text, "'", "''") & "','" & DATES & "','" & Replace(SalesType.Text, "'", "''") & "','" & Replace(PGrid.Rows(ROWS).Cells("VNO").Value & "", "'", "''") & "'," & RowAccountID & "," & RowContraID & ",'" & Val(PGrid.Rows(ROWS).Cells("Netamount").Value) & "','" & Val(PGrid.Rows(ROWS).Cells("Netamount").Value) & "','" & Replace(PGrid.Rows(ROWS).Cells("Comment1").Value & "", "'", "''") & "','" & Replace(PGrid.Rows(ROWS).Cells("Comment2").Value & "", "'", "''") & "','" & Replace(PGrid.Rows(ROWS).Cells("Mode").Value & "", "'", "''") & "','" & DATES & Format(Now, " hh:mm:ss ttt") & "','" & Val(MAINFORM.Username.Tag) & "')")
                ' The first failed insert stops the loop so the cleanup below runs.
                If RESULT = False Then Exit For
            Next
        End If
        ' On any failure, the rows already written for this VNo are deleted, the save is ended
        ' with False and the form keeps its data.
        If RESULT = False Then
            RESULT = General_Class.Cmd_Execute("Delete  From Cash_Body Where VNO='" & Replace(TVNo.Text, "'", "''") & "'")
            RESULT = General_Class.Cmd_Execute("Delete  From Cash_Header Where VNO='" & Replace(TVNo.Text, "'", "''") & "'")
            General_Class.End_Save(False)
            MsgBox(TVNo.Text & " storing failed, please check the error")
            Exit Sub
        End If
        ' Printing, the message and the reset happen only if End_Save reports success. Otherwise
        ' nothing is shown and the grid stays as entered.
        If General_Class.End_Save(RESULT) Then
            If PRINT = "PRINT" Then General_Class.Set_PrintInfo(SalesType.Text, TVNo.Text, False)
            MsgBox("Stored successfully")
            Clear("CC")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Layouts are keyed by SalesType.Text and column name. With no columns at all, RESULT stays
    ''' False and the failure message appears.
    ''' </summary>
    Private Sub BTNSaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        Dim RESULT As Boolean = False
        For COLUMN As Integer = 0 To PGrid.ColumnCount - 1
            If General_Class.SingleInteger("Select Count(*) From GridAdjustment Where Field='" & Replace(PGrid.Columns(COLUMN).Name, "'", "''") & "' And GridName='" & Replace(SalesType.Text, "'", "''") & "'", False) = 0 Then
                ' A new entry stores width, header text, visibility and display position.
                RESULT = General_Class.Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at)Values('" & Replace(SalesType.Text, "'", "''") & "','" & Replace(PGrid.Columns(COLUMN).Name, "'", "''") & "','" & PGrid.Columns(COLUMN).Width & "','" & Replace(PGrid.Columns(COLUMN).HeaderText & "", "'", "''") & "','" & PGrid.Columns(COLUMN).Visible & "','" & PGrid.Columns(COLUMN).DisplayIndex & "')")
            Else
                ' An existing entry only has its width refreshed. Its stored visibility, label and
                ' order stay as they were.
                RESULT = General_Class.Cmd_Execute("Update GridAdjustment Set Width='" & PGrid.Columns(COLUMN).Width & "' Where Field='" & Replace(PGrid.Columns(COLUMN).Name, "'", "''") & "' And GridName='" & Replace(SalesType.Text, "'", "''") & "'")
            End If
            If RESULT = False Then Exit For
        Next
        If RESULT = True Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub
    ''' <summary>
    ''' Every column is hidden first, so only columns listed in GridAdjustment for this SalesType,
    ''' and not marked invisible, are shown. Rows naming an unknown column throw and are skipped.
    ''' </summary>
    Sub Template()
        For I As Integer = 0 To PGrid.ColumnCount - 1
            PGrid.Columns(I).Visible = False
        Next
        Dim Dt As New DataTable, DGridDt As New DataTable
        PGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        ' A null Visiblity counts as 'True'. The ordering by Display_At lets earlier DisplayIndex
        ' assignments be shifted by later ones in a predictable order.
        Dt = General_Class.Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At From GridAdjustment Where GridName='" & Replace(SalesType.Text, "'", "''") & "' Order By Display_At")
        For I As Integer = 0 To Dt.Rows.Count - 1
            Try
                ' Under Fill mode the stored width acts as a proportion. Weights 100 and 300 give
                ' the second column three times the first one's share.
                PGrid.Columns(Dt.Rows(I).Item(0)).FillWeight = Val(Dt.Rows(I).Item(1))
                PGrid.Columns(Dt.Rows(I).Item(0)).Visible = Dt.Rows(I).Item(2)
                PGrid.Columns(Dt.Rows(I).Item(0)).HeaderText = Dt.Rows(I).Item(3)
                PGrid.Columns(Dt.Rows(I).Item(0)).DisplayIndex = Val(Dt.Rows(I).Item(4))
                PGrid.Columns(Dt.Rows(I).Item(0)).SortMode = DataGridViewColumnSortMode.NotSortable
            Catch ex As Exception

            End Try

        Next
    End Sub
    Private Sub PGrid_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        Try
            ' Setting CurrentCell inside CellEnter would re-enter the grid's current-cell change.
            ' BeginInvoke defers the move until the event finishes, so any click lands on
            ' netamount.
            PGrid.BeginInvoke(New MethodInvoker(AddressOf FocusNetAmountCell))
        Catch ex As Exception

        End Try
    End Sub
    Private Sub FocusNetAmountCell()
        Try
            PGrid.CurrentCell = PGrid.CurrentRow.Cells("netamount")
        Catch ex As Exception

        End Try
    End Sub
    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles PGrid.KeyDown
        Try
            ' Key presses also pull the selection back to the netamount cell of the current row.
            PGrid.CurrentCell = PGrid.CurrentRow.Cells("netamount")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAccount.Click
        Accountinfo()
    End Sub

    ''' <summary>
    ''' One handler serves several buttons and TAccount. The late-bound Backcolor call fails
    ''' silently for a sender without that property.
    ''' </summary>
    Private Sub BTNSaveTemplate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNPrint.MouseHover, BTNReprint.MouseHover, BTNSearch.MouseHover, BTNSave.MouseHover, BTNSaveTemplate.MouseHover, BTNNew.MouseHover, BTNDELETE.MouseHover, TAccount.MouseHover
        Try
            sender.Backcolor = Color.Goldenrod
        Catch ex As Exception

        End Try

    End Sub
    Private Sub BTNSaveTemplate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNPrint.MouseLeave, BTNReprint.MouseLeave, BTNSearch.MouseLeave, BTNSave.MouseLeave, BTNSaveTemplate.MouseLeave, BTNNew.MouseLeave, BTNDELETE.MouseLeave, TAccount.MouseLeave
        Try
            sender.Backcolor = Color.Transparent
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' TDate and Label12 both open the picker. DateValue, which the save uses, is updated with the
    ''' display text, and cancelling leaves both unchanged.
    ''' </summary>
    Private Sub TDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDate.Click, Label12.Click
        Dim FRM As New DATESEARCH
        If FRM.ShowDialog = Windows.Forms.DialogResult.OK Then
            TDate.Text = Format(FRM.MCalender.SelectionStart.Date, "dd/MM/yyyy")
            DateValue = FRM.MCalender.SelectionStart.Date
        End If
        FRM.Dispose()
    End Sub
    Private Sub Data_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBatchNo.GotFocus
        sender.BackColor = Color.NavajoWhite
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Only TBatchNo is wired here, and the Select Case keeps its text. Any other sender would have
    ''' its text cleared.
    ''' </summary>
    Private Sub Data_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBatchNo.LostFocus
        sender.BackColor = Color.Azure
        sender.ForeColor = Color.Black
        Select Case sender.nAME
            Case "TBatchNo", "TCashreceipt"
            Case Else
                sender.Text = ""
        End Select
    End Sub
    Private Sub MASTER_AGENCYCLEAR_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        TBatchNo.Focus()
    End Sub
    ''' <summary>
    ''' The entered amount is spread over the rows from top to bottom, limited by each row's stored
    ''' balance. For example, 1000 over balances 600, 300 and 500 gives 600, 300 and 100. Any later
    ''' rows get 0 with the same narration.
    ''' </summary>
    Private Sub BTN_Bulkamount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Bulkamount.Click
        If PGrid.RowCount = 0 Then Exit Sub
        Dim Bulkamt As String = InputBox("Enter Value", "Bulk Value", "")
        Dim BulkNarration As String = InputBox("Enter Narrations", "Bulk Narrations", "")

        Dim Bulkamtdec As Decimal = Val(Bulkamt)
        Dim MODECOMMENTS As String = ""
        For INDEX As Integer = 0 To PGrid.RowCount - 1
            ' The stored balance is read from the BALANCE tag. SetCASHBalanceInfo sets that tag to
            ' 0, so its rows are skipped here.
            Dim BalanceAmt As Decimal = Val(PGrid.Rows(INDEX).Cells("BALANCE").Tag)
            If BalanceAmt <> 0 Then
                If Val(BalanceAmt) >= Bulkamtdec Then
                    PGrid.Rows(INDEX).Cells("NETAMOUNT").Value = Bulkamtdec
                    PGrid.Rows(INDEX).Cells("COMMENT1").Value = BulkNarration

                    Bulkamtdec = 0
                ElseIf Val(BalanceAmt) < Bulkamtdec Then
                    PGrid.Rows(INDEX).Cells("NETAMOUNT").Value = BalanceAmt
                    PGrid.Rows(INDEX).Cells("COMMENT1").Value = BulkNarration


                    Bulkamtdec = Bulkamtdec - BalanceAmt
                End If
                ' An empty VA recomputes BALANCE as AMOUNT minus Netamount minus PAID. No limit
                ' check runs, unlike CellEndEdit.
                Rowsummary(INDEX, "")
            End If
        Next
        Summary()
    End Sub
    Private Sub BTNPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNPrint.Click
        ' Printing is requested only after a successful save.
        BTNSave_Click(sender, e, "PRINT")
    End Sub
    Private Sub BTNReprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNReprint.Click
        ' This prints the voucher in TVNo as stored, without saving the grid first.
        General_Class.Set_PrintInfo(SalesType.Text, TVNo.Text, False)
    End Sub
    Private Sub BTNData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNData.Click
        ' Party search is offered only once TVNo already has saved body lines. The chosen party's
        ' open vouchers are added, and Checkvno skips those already listed.
        If General_Class.SingleInteger("Select Count(*) from Cash_Body bv where vno='" & Replace(TVNo.Text, "'", "''") & "'", False) <> 0 Then
            Try
                Using SEARCHFORM As New SEARCHDIALOG
                    SEARCHFORM.Tag = "ACCOUNT"
                    ' The same per-user option as in Accountinfo narrows the list to customers or
                    ' suppliers.
                    Dim USERCASHBOOKTYPE As String = MAINFORM.GENERAL_OPTIONS_1("Usercashsearch" & MAINFORM.Username.Tag.ToString)
                    Dim accountType As String = "  (accounttype in(3,4,6) OR LOWER(ROOT) IN ('customer','supplier'))"
                    If USERCASHBOOKTYPE = "Customer" Then
                        accountType = " accounttype in(3)"
                    ElseIf USERCASHBOOKTYPE = "Supplier" Then
                        accountType = " accounttype in(4)"
                    End If
                    SEARCHFORM.AccessibleDescription = " And " & accountType
                    If SEARCHFORM.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Set_addBalance_Info(SEARCHFORM.SEARCHTXT.Text)
                    End If
                End Using
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub TBatchNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBatchNo.KeyDown
        ' Enter loads the typed voucher number. Up and Down move the grid's current row while
        ' typing focus stays here, and Delete removes the current row after confirmation.
        If e.KeyCode = Keys.Enter Then SetCASHBalanceInfo(TBatchNo.Text)

        If PGrid.Rows.Count <> 0 Then
            Try
                If PGrid.CurrentRow Is Nothing Then
                    ' When no row is current, the first row's Product cell is selected. Without
                    ' such a column this throws, and the navigation for that key is dropped.
                    PGrid.CurrentCell = PGrid.Rows(0).Cells("Product")
                End If
                If e.KeyCode = Keys.Down Then
                    If PGrid.CurrentRow.Index + 1 <> PGrid.RowCount Then PGrid.CurrentCell = PGrid.Rows(PGrid.CurrentRow.Index + 1).Cells(PGrid.CurrentCell.ColumnIndex)
                ElseIf e.KeyCode = Keys.Up Then
                    If PGrid.CurrentRow.Index <> 0 Then PGrid.CurrentCell = PGrid.Rows(PGrid.CurrentRow.Index - 1).Cells(PGrid.CurrentCell.ColumnIndex)
                End If
            Catch ex As Exception

            End Try
        End If
        If e.KeyCode = Keys.Delete Then
            If PGrid.Rows.Count <> 0 Then
                Try
                    If MsgBox("""DELETE"" " & PGrid.CurrentRow.Cells(VNO.Name).Value & "(" & PGrid.CurrentRow.Cells(Netamount.Name).Value & "?", MsgBoxStyle.YesNo, "DELETE") = MsgBoxResult.Yes Then
                        ' The grid's uncommitted new row cannot be removed, so it is left alone.
                        ' Totals are refreshed after a real removal.
                        If PGrid.NewRowIndex <> PGrid.CurrentRow.Index Then
                            PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index)
                            Summary()
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
End Class

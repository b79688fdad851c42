' Handles the commands of a cash clearing voucher form: storing, deleting, printing and reprinting
' a voucher kept in Cash_Header and Cash_Body, spreading a bulk amount over grid rows, and saving
' or applying grid column layouts. Both save and delete key every row by the voucher number in
' TVNo. Save writes one header row, then one body row per grid row with a non-zero net amount,
' between Begin_Save and End_Save. Column layouts live in GridAdjustment keyed by the SalesType
' text: BTNSaveTemplate_Click writes them and Template reads them back. Several grid handlers keep
' the current cell on the netamount column.
Partial Public Class MASTER_CASHCLEAR
    Inherits System.Windows.Forms.Form

#Region "Variable Description"
#End Region

    ''' <summary>
    ''' Does nothing while the button is hidden. Deletion needs an OK from PASSWORDFORM and a match
    ''' against an ADMIN user's password. Body rows go first, and the header row is deleted only if
    ''' the body delete succeeded.
    ''' </summary>
    Private Sub BTNDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        If BTNDELETE.Visible = False Then Exit Sub
        Dim BOOLResult As Boolean = False
        If PASSWORDFORM.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The typed password is upper-cased before the comparison, so only a stored password
            ' in upper case can match.
            If Not SingleInteger("select Count(*) from Master_User Where UserType ='ADMIN' And Password='" & SqlText(PASSWORDFORM.TextBox1.Text.ToUpper) & "'") = 0 Then
                If MsgBox("Confirm To Delete This Voucher?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    BOOLResult = Cmd_Execute("Delete  From Cash_Body Where VNO='" & SqlText(TVNo.Text) & "'")
                    If BOOLResult = True Then BOOLResult = Cmd_Execute("Delete  From Cash_Header Where VNO='" & SqlText(TVNo.Text) & "'")
                    If BOOLResult = True Then
                        MsgBox("Deleted Successfully")
                        ' After a successful delete the form is reset through the New button
                        ' handler.
                        Call BTNNew_Click(sender, e)
                    Else
                        MsgBox(TVNo.Text & " deleting failed, please check the error")
                    End If
                End If
            Else
                MsgBox("Wrong Password! Can't Delete It")
                ' A wrong password also resets the form through the New button handler, so the
                ' entries on screen are discarded.
                Call BTNNew_Click(sender, e)
            End If
        End If

    End Sub

    ''' <summary>
    ''' BTNPrint_Click passes "PRINT" so that printing follows a successful store. Nothing is stored
    ''' when the net amount is zero or when any row carries error text.
    ''' </summary>
    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal PRINT As String = "") Handles BTNSave.Click
        Dim BOOLResult As Boolean = False
        Dim DocNo As String
        ' DateValue is set by TDate_Click. It goes into the header Date, the body Date and the
        ' start of Billingtime in month/day/year form.
        Dim SDate As String = Format(DateValue, "MM/dd/yyyy")
        ' Both values are overwritten for every inserted row with the Val of the cell tags, and
        ' they go into the SQL unquoted.
        Dim BillAcc As String = "Null"
        Dim BillContra As String = "Null"
        If Val(LNetAmount.Text) = 0 Then Exit Sub
        For n As Integer = 0 To PGrid.Rows.Count - 1
            If Not PGrid.Rows(n).ErrorText = "" Then
                ' Row index 2 is reported as "Row Number 3".
                MsgBox("Check " + PGrid.Rows(n).ErrorText + " In Row Number " + (n + 1).ToString)
                Exit Sub
            End If
        Next

        ' Remove any stored copy of this voucher number first, so saving an existing voucher
        ' replaces it instead of adding a second set of rows. Body rows go before the header.
        ' The deletes and inserts run as one save, so a failed insert leaves the stored copy.
        Begin_Save()
        ' The results of these two deletes are overwritten, so only the header insert decides
        ' whether body rows are written.
        BOOLResult = Cmd_Execute("Delete  From Cash_Body Where VNO='" & SqlText(TVNo.Text) & "'")
        BOOLResult = Cmd_Execute("Delete  From Cash_Header Where VNO='" & SqlText(TVNo.Text) & "'")

        ' AccountType is fixed at 1 and Remarks is empty. The user and company values come from
        ' Val of the MAINFORM tags, so a non-numeric tag stores 0.
        BOOLResult = Cmd_Execute("INSERT INTO Cash_Header(Date,Type,VNo,Account,Contra,AccountType,NetAmount,Remarks,Username,Company)" & _
                       "VALUES ('" & SDate & "','" & SqlText(SalesType.Text) & "','" & SqlText(TVNo.Text) & "','" & SqlText(TAccount.Tag) & "','" & SqlText(Accountxt.Tag) & "',1,'" & Val(LNetAmount.Text) & "','','" & Val(MAINFORM.Username.Tag) & "','" & Val(MAINFORM.CompanyName.Tag) & "')")

        If BOOLResult = True Then
            For n As Integer = 0 To PGrid.Rows.Count - 1
                ' Rows with a zero net amount are skipped, so the stored voucher holds only rows
                ' that carry an amount. Amount and NetAmount both receive the same value.
                If Val(PGrid.Rows(n).Cells("Netamount").Value) = 0 Then Continue For
                BillAcc = Val(PGrid.Rows(n).Cells("Account").Tag)
                BillContra = Val(PGrid.Rows(n).Cells("Contra").Tag)
                ' Comment3 stores the Mode cell. Billingtime is SDate followed by the current time
                ' formatted as " hh:mm:ss ttt".
                BOOLResult = Cmd_Execute("INSERT INTO Cash_Body(VNo,Date,Type,TowardsVNo,Account,Contra,Amount,NetAmount,Comment1 ,Comment2,Comment3,Billingtime,Username )" & _
                "VALUES ('" & SqlText(TVNo.Text) & "','" & SDate & "','" & SqlText(SalesType.Text) & "','" & SqlText(PGrid.Rows(n).Cells("VNO").Value) & "'," & _
                "" & BillAcc & "," & BillContra & ",'" & Val(PGrid.Rows(n).Cells("Netamount").Value) & "','" & Val(PGrid.Rows(n).Cells("Netamount").Value) & "','" & SqlText(PGrid.Rows(n).Cells("Comment1").Value) & "','" & SqlText(PGrid.Rows(n).Cells("Comment2").Value) & "','" & SqlText(PGrid.Rows(n).Cells("Mode").Value) & "','" & SDate & Format(Now, " hh:mm:ss ttt") & "','" & Val(MAINFORM.Username.Tag) & "')")
                ' Stopping at the first failed row leaves BOOLResult False, which triggers the
                ' cleanup below.
                If BOOLResult = False Then Exit For
            Next
        End If

        ' BOOLResult holds the outcome of the most recent insert. If that failed, both tables are
        ' cleared for this voucher number and the save is undone, which brings back a stored copy.
        If BOOLResult = False Then
            BOOLResult = Cmd_Execute("Delete  From Cash_Body Where VNO='" & SqlText(TVNo.Text) & "'")
            BOOLResult = Cmd_Execute("Delete  From Cash_Header Where VNO='" & SqlText(TVNo.Text) & "'")
            End_Save(False)
            MsgBox(TVNo.Text & " storing failed, please check the error")
        ElseIf End_Save(BOOLResult) Then
            If PRINT = "PRINT" Then Call Set_PrintInfo(SalesType.Text, TVNo.Text)
            MsgBox("Stored successfully")
            Call Clear("CC")
        End If

    End Sub

    ''' <summary>
    ''' For each grid column, a full GridAdjustment row is inserted when none exists for that column
    ''' name and SalesType. Otherwise only Width is updated, so later changes to an existing
    ''' column's visibility, caption or order are not stored.
    ''' </summary>
    Private Sub BTNSaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        Dim BOOLResult As Boolean = True
        For n As Integer = 0 To PGrid.ColumnCount - 1
            If SingleInteger("Select Count(*) From GridAdjustment Where Field='" & SqlText(PGrid.Columns(n).Name) & "' And GridName='" & SqlText(SalesType.Text) & "'") = 0 Then
                ' Visible is stored as the text "True" or "False", which Template assigns back to
                ' Visible. DisplayIndex is stored as Display_at.
                BOOLResult = Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at)Values('" & SqlText(SalesType.Text) & "','" & SqlText(PGrid.Columns(n).Name) & "','" & PGrid.Columns(n).Width & "','" & SqlText(PGrid.Columns(n).HeaderText) & "','" & PGrid.Columns(n).Visible & "','" & PGrid.Columns(n).DisplayIndex & "')") And BOOLResult
            Else
                BOOLResult = Cmd_Execute("Update GridAdjustment Set Width='" & PGrid.Columns(n).Width & "' Where Field='" & SqlText(PGrid.Columns(n).Name) & "' And GridName='" & SqlText(SalesType.Text) & "'") And BOOLResult
            End If
        Next
        ' Success is shown only when every column's insert or update succeeded.
        If BOOLResult = True Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub

    ''' <summary>
    ''' Every column is hidden first, so only columns that have a GridAdjustment row for this
    ''' SalesType can reappear. Stored widths become FillWeight under Fill mode, so they act as
    ''' proportions: widths 100 and 300 make the second column three times as wide as the first.
    ''' </summary>
    Sub Template()
        For n As Integer = 0 To PGrid.ColumnCount - 1
            PGrid.Columns(n).Visible = False
        Next
        Dim Grid_Field As New DataTable
        Dim Grid_Width As New DataTable
        PGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        ' ISNull makes a missing visibility count as visible. Ordering by Display_At assigns the
        ' DisplayIndex values in ascending order.
        Grid_Field = Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At From GridAdjustment Where GridName='" & SqlText(SalesType.Text) & "' Order By Display_At")
        For i As Integer = 0 To Grid_Field.Rows.Count - 1
            ' The per-row Try skips only a stored field name that is absent from the grid or a row
            ' with an unusable value. The other rows still apply.
            Try
                PGrid.Columns.Item(Grid_Field.Rows(i).Item(0)).FillWeight = Val(Grid_Field.Rows(i).Item(1))
                PGrid.Columns.Item(Grid_Field.Rows(i).Item(0)).Visible = Grid_Field.Rows(i).Item(2)
                PGrid.Columns.Item(Grid_Field.Rows(i).Item(0)).HeaderText = Grid_Field.Rows(i).Item(3)
                PGrid.Columns.Item(Grid_Field.Rows(i).Item(0)).DisplayIndex = Val(Grid_Field.Rows(i).Item(4))
                PGrid.Columns.Item(Grid_Field.Rows(i).Item(0)).SortMode = DataGridViewColumnSortMode.NotSortable
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The move is posted with BeginInvoke because setting CurrentCell inside CellEnter is a
    ''' reentrant call that DataGridView rejects. Whichever cell is entered, the caret ends on that
    ''' row's netamount cell.
    ''' </summary>
    Private Sub PGrid_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        Try
            PGrid.BeginInvoke(New MethodInvoker(AddressOf MoveToNetAmount))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MoveToNetAmount()
        Try
            ' DataGridView column lookup by name ignores case, so "netamount", "Netamount" and
            ' "NETAMOUNT" in this form all refer to one column.
            If PGrid.CurrentRow IsNot Nothing Then PGrid.CurrentCell = PGrid.CurrentRow.Cells("netamount")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PGrid.KeyDown
        Try
            ' Any key pressed in the grid moves the current cell to netamount. With no current
            ' row, the error is swallowed.
            PGrid.CurrentCell = PGrid.CurrentRow.Cells("netamount")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAccount.Click
        Accountinfo()
    End Sub

    ''' <summary>
    ''' One handler serves all of these buttons and TAccount. Backcolor is late-bound on sender, and
    ''' the Catch ignores a sender that lacks it.
    ''' </summary>
    Private Sub BTNSaveTemplate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.MouseHover, BTNSearch.MouseHover, BTNReprint.MouseHover, BTNPrint.MouseHover, BTNDELETE.MouseHover, BTNSave.MouseHover, BTNNew.MouseHover, TAccount.MouseHover
        Try
            sender.Backcolor = Color.Goldenrod
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BTNSaveTemplate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.MouseLeave, BTNSearch.MouseLeave, BTNReprint.MouseLeave, BTNPrint.MouseLeave, BTNDELETE.MouseLeave, BTNSave.MouseLeave, BTNNew.MouseLeave, TAccount.MouseLeave
        Try
            sender.Backcolor = Color.Transparent
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The box shows day/month/year, while DateValue keeps the Date that the save formats itself.
    ''' The dialog is disposed whether or not OK was chosen.
    ''' </summary>
    Private Sub TDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDate.Click, Label12.Click
        Dim DTForm As New DATESEARCH
        If DTForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            TDate.Text = Format(DTForm.MCalender.SelectionStart.Date, "dd/MM/yyyy")
            DateValue = DTForm.MCalender.SelectionStart.Date
        End If
        DTForm.Dispose()
    End Sub
    ''' <summary>
    ''' Only TBatchNo is wired to these focus handlers.
    ''' </summary>
    Private Sub Data_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBatchNo.GotFocus
        sender.BackColor = Color.NavajoWhite
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub Data_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBatchNo.LostFocus
        sender.BackColor = Color.Azure
        sender.ForeColor = Color.Black
        Dim TextName As String = sender.nAME
        ' TBatchNo and TCashreceipt keep their text. Any other control added to the Handles list
        ' would be cleared when it loses focus.
        If Not (TextName = "TBatchNo" Or TextName = "TCashreceipt") Then
            sender.Text = ""
        End If
    End Sub

    Private Sub MASTER_CASHCLEAR_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Focus starts in TBatchNo, where Enter loads balance information.
        TBatchNo.Focus()
    End Sub

    ''' <summary>
    ''' The entered value is spread over the rows in grid order, each row taking up to its BALANCE
    ''' tag. For example, 500 over balances 200, 0 and 400 gives 200, skips the second row and gives
    ''' 300. Later rows with a balance then receive 0 and the narration. Rowsummary runs for each
    ''' changed row, then Summary runs once.
    ''' </summary>
    Private Sub BTN_Bulkamount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Bulkamount.Click
        If Not PGrid.RowCount = 0 Then
            Dim Value As String = InputBox("Enter Value", "Bulk Value")
            Dim Narration As String = InputBox("Enter Narrations", "Bulk Narrations")
            ' Val turns non-numeric input into 0.
            Dim Remaining As Decimal = Val(Value)
            Dim OpenBalance As Decimal
            Dim DT As String = ""
            For n As Integer = 0 To PGrid.RowCount - 1
                OpenBalance = Val(PGrid.Rows(n).Cells("BALANCE").Tag)
                If Not OpenBalance = 0 Then
                    If Val(OpenBalance) >= Remaining Then
                        PGrid.Rows(n).Cells("NETAMOUNT").Value = Remaining
                        PGrid.Rows(n).Cells("COMMENT1").Value = Narration
                        Remaining = 0
                    ElseIf Val(OpenBalance) < Remaining Then
                        PGrid.Rows(n).Cells("NETAMOUNT").Value = OpenBalance
                        PGrid.Rows(n).Cells("COMMENT1").Value = Narration
                        Remaining = Remaining - OpenBalance
                    End If
                    Call Rowsummary(n)
                End If
            Next
            Call Summary()
        End If
    End Sub

    Private Sub BTNPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNPrint.Click
        BTNSave_Click(sender, e, "PRINT")
    End Sub

    Private Sub BTNReprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNReprint.Click
        Call Set_PrintInfo(SalesType.Text, TVNo.Text)
    End Sub

    ''' <summary>
    ''' Runs only when body rows are already stored for this voucher. A per-user option, keyed by
    ''' "Usercashsearch" plus the user tag, picks the filter: Customer gives type 3, Supplier gives
    ''' type 4, and anything else gives types 3, 4 and 6 or the customer and supplier roots. The
    ''' filter reaches the dialog through AccessibleDescription.
    ''' </summary>
    Private Sub BTNData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNData.Click
        If Not SingleInteger("Select Count(*) from Cash_Body bv where vno='" & SqlText(TVNo.Text) & "'") = 0 Then
            Try
                Using CSF As New SEARCHDIALOG
                    CSF.Tag = "ACCOUNT"
                    Dim SearchCustomer As String = CType(MAINFORM.GENERAL_OPTIONS_1("Usercashsearch" & MAINFORM.Username.Tag.ToString), String)
                    Dim SearchCustomer1 As String = "  (accounttype in(3,4,6) OR LOWER(ROOT) IN ('customer','supplier'))"
                    If SearchCustomer = "Customer" Then
                        SearchCustomer1 = " accounttype in(3)"
                    ElseIf SearchCustomer = "Supplier" Then
                        SearchCustomer1 = " accounttype in(4)"
                    End If
                    CSF.AccessibleDescription = " And " & SearchCustomer1
                    If CSF.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Call Set_addBalance_Info(CSF.SEARCHTXT.Text)
                    End If
                End Using
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Enter loads balance information for the typed batch number. Up and Down move the grid's
    ''' current row while keeping the column, and they stop at the first and last rows. Delete
    ''' removes the current row after confirmation.
    ''' </summary>
    Private Sub TBatchNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBatchNo.KeyDown
        If e.KeyCode = Keys.Enter Then Call SetCASHBalanceInfo(TBatchNo.Text)
        If Not PGrid.Rows.Count = 0 Then
            Try
                ' With no current row, the first row's Product cell is selected so that arrow keys
                ' have a starting point.
                If PGrid.CurrentRow Is Nothing Then PGrid.CurrentCell = PGrid.Rows(0).Cells("Product")
                If e.KeyCode = Keys.Down Then
                    If Not PGrid.CurrentRow.Index + 1 = PGrid.RowCount Then PGrid.CurrentCell = PGrid.Rows(PGrid.CurrentRow.Index + 1).Cells(PGrid.CurrentCell.ColumnIndex)
                ElseIf e.KeyCode = Keys.Up Then
                    If Not PGrid.CurrentRow.Index = 0 Then PGrid.CurrentCell = PGrid.Rows(PGrid.CurrentRow.Index - 1).Cells(PGrid.CurrentCell.ColumnIndex)
                End If
            Catch ex As Exception
            End Try
        End If

        If e.KeyCode = Keys.Delete Then
            If Not PGrid.Rows.Count = 0 Then
                Try
                    If MsgBox("""DELETE"" " & PGrid.CurrentRow.Cells(VNO.Name).Value & "(" & PGrid.CurrentRow.Cells(Netamount.Name).Value & "?", MsgBoxStyle.YesNo, "DELETE") = MsgBoxResult.Yes Then
                        ' The grid's new-row placeholder cannot be removed, so it is left alone.
                        If Not PGrid.NewRowIndex = PGrid.CurrentRow.Index Then
                            PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index)
                            Call Summary()
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub


End Class

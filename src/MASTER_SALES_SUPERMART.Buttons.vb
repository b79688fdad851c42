Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class MASTER_SALES_SUPERMART
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows what is still owed or to be returned. An invoice of 500 with 600 cash gives Bal -100,
    ''' so LBalance is 0 and LRefund is 100; 450 cash gives LBalance 50 and LRefund 0. Both labels
    ''' are reset first, so at most one is non-zero.
    ''' </summary>
    Private Sub TCashreceipt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TCashreceipt.TextChanged
        Dim Bal As Decimal
        Bal = Val(LInvoicevalue.Text) - Val(TCashreceipt.Text)
        LBalance.Text = 0 : LRefund.Text = 0
        If Bal >= 0 Then LBalance.Text = Bal Else LRefund.Text = Math.Abs(Bal)
    End Sub

    Private Sub BTNPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNPrint.Click
        ' Printing goes through the save routine with "PRINT" as its third argument.
        BTNSave_Click(sender, e, "PRINT")
    End Sub
    ''' <summary>
    ''' Deleting needs the password of an ADMIN or MANAGER user. A wrong password shows a message
    ''' and resets the form through BTNNew_Click, and closing the dialog without OK does nothing.
    ''' </summary>
    Private Sub DELETEStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        If BTNDELETE.Visible = False Then Exit Sub
        Dim Deleted As Boolean = False
        Using dlg As New PASSWORDFORM : If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                If SingleInteger("select Count(*) from Master_User Where UserType IN ('ADMIN','MANAGER') And Password='" & dlg.TextBox1.Text.Replace("'", "''") & "'", False) = 0 Then
                    MsgBox("Wrong Password! Can't Delete It") : BTNNew_Click(sender, e) : Exit Sub
                End If
            Else : Exit Sub : End If
        End Using
        ' Net charges, body and header rows are removed in that order, and each step runs only if
        ' the previous one succeeded. The first failure reports and stops. After success the
        ' "delete" action is passed to Send_sms and the form is reset.
        If MsgBox("Confirm To Delete This " & TInvoice.Text & " Voucher?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim delVno As String = TInvoice.Text.Replace("'", "''")
            Deleted = Cmd_Execute("Delete From Netcharges_Body Where VNo='" & delVno & "'")
            If Deleted Then Deleted = Cmd_Execute("Delete From " & TABLE & "_Body Where VNo='" & delVno & "'")
            If Deleted Then Deleted = Cmd_Execute("Delete From " & TABLE & "_Header Where VNo='" & delVno & "'")
            If Not Deleted Then MsgBox("Delete Failed For " & TInvoice.Text & " Voucher") : Exit Sub
            MsgBox("Deleted Successfully")
            Action = "delete"
            Send_sms(Salestype.Text, Action, TInvoice.Text)
            BTNNew_Click(sender, e)
        End If
    End Sub
    Private Sub BTNReprint_Click(sender As Object, e As EventArgs) Handles BTNReprint.Click
        ' The voucher must exist in the current TABLE header before Set_PrintInfo is called with
        ' True to reprint it.
        If SingleInteger("Select count(*) from " & TABLE & "_Header where vno='" & TInvoice.Text.Replace("'", "''") & "'", False) = 0 Then
            MsgBox("Bill No Not Available For Reprint?")
            Exit Sub
        End If
        If BTNReprint.Visible = False Then Exit Sub
        Set_PrintInfo(Salestype.Text, TInvoice.Text, True)
    End Sub

    Sub LastBill()
        ' Runs the same existence check and reprint as BTNReprint, but for the number shown in
        ' LLastInvoice.
        If SingleInteger("Select count(*) from " & TABLE & "_Header where vno='" & LLastInvoice.Text.Replace("'", "''") & "'", False) = 0 Then
            MsgBox("Bill No Not Available For Reprint?")
            Exit Sub
        End If
        Set_PrintInfo(Salestype.Text, LLastInvoice.Text, True)
        Exit Sub
    End Sub
    Private Sub BTN_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Refresh.Click
        ' Refresh reruns the form's Load handler.
        MASTER_SALES_SUPERMART_Load(sender, e)
    End Sub
    Private Sub BTNCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNCancel.Click
        BTNNew_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Each hold button is a parking slot whose lowercased control name, hold1 to hold11, serves as
    ''' the VNo in Hold_Header and Hold_Body for the current user. An occupied slot is loaded into
    ''' the grid and then removed from the hold tables. An empty slot receives the current bill
    ''' through SaveHeader, and then the form is cleared. Loading a slot is refused while the grid
    ''' has rows.
    ''' </summary>
    Private Sub HOLDCLICK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hold11.Click, hold10.Click, hold9.Click, hold8.Click, hold7.Click, hold6.Click, hold5.Click, hold4.Click, hold3.Click, hold2.Click, hold1.Click
        Dim SavedInvoice As String
        Dim holdvno As String = sender.Name.ToString.ToLower
        Dim vno As String = ""
        ' A failed lookup leaves vno empty, which is then treated as a free slot.
        Try : vno = SingleString("Select VNo From Hold_Header Where VNo='" & holdvno & "' and Username='" & Val(MAINFORM.Username.Tag) & "'") : Catch : End Try
        If PGrid.RowCount <> 0 And vno <> "" Then
            LStatus.Text = "Cancel/Save Current Record and UnHold Records"
            Exit Sub
        End If
        ' TABLE and TInvoice.Text are switched to the hold table and slot name so the loading and
        ' saving routines work on the hold tables. Because the Catch swallows errors, they are
        ' restored at the end even after a failure, and MODE is always set back to "NEW".
        Dim SavedTable As String = TABLE
        SavedInvoice = TInvoice.Text
        Try
            TABLE = "HOLD"
            MODE = "HOLD"
            TInvoice.Text = holdvno
            If vno <> "" Then
                VIEWRowAdd(TABLE, vno, "")
                Cmd_Execute("delete from hold_header where vno='" & vno & "' and Username='" & Val(MAINFORM.Username.Tag) & "'")
                Cmd_Execute("delete from hold_body where vno='" & vno & "' and Username='" & Val(MAINFORM.Username.Tag) & "'")
                ' Blue marks a free slot and Black an occupied one, and the Tag text is what the
                ' hover handler shows in LStatus.
                sender.ForeColor = Color.Blue : sender.TAG = ""
                LStatus.Text = ""
            ElseIf vno = "" Then
                If SaveHeader() Then
                    sender.ForeColor = Color.Black : sender.TAG = holdvno.ToUpper & "; Items=" & PGrid.RowCount & "; InvoiceValue=" & LInvoicevalue.Text
                    BTNNew_Click(sender, e)
                    TBatchNo.Focus()
                End If
            End If
        Catch ex As Exception : MsgBox(ex.Message) : End Try
        MODE = "NEW"
        TInvoice.Text = SavedInvoice
        TABLE = SavedTable
    End Sub
    Private Sub hold_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hold1.MouseHover, hold2.MouseHover, hold3.MouseHover, hold4.MouseHover, hold5.MouseHover, hold6.MouseHover, hold7.MouseHover, hold8.MouseHover, hold9.MouseHover, hold10.MouseHover, hold11.MouseHover
        Try
            LStatus.Text = ""
            ' While hovering, Blue (free) turns Brown and Black (occupied) turns Green, and the
            ' slot's Tag text is shown; MouseLeave maps both colours back.
            If CType(sender.ForeColor, Color) = Color.Blue Then sender.ForeColor = Color.Brown
            LStatus.Text = sender.tag
            Try
                If CType(sender.ForeColor, Color) = Color.Black Then sender.ForeColor = Color.Green
            Catch : End Try
        Catch : End Try
    End Sub
    Private Sub Hold_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hold1.MouseLeave, hold2.MouseLeave, hold3.MouseLeave, hold4.MouseLeave, hold5.MouseLeave, hold6.MouseLeave, hold7.MouseLeave, hold8.MouseLeave, hold9.MouseLeave, hold10.MouseLeave, hold11.MouseLeave
        Try
            If CType(sender.ForeColor, Color) = Color.Brown Then sender.ForeColor = Color.Blue
            Try
                If CType(sender.ForeColor, Color) = Color.Green Then sender.ForeColor = Color.Black
            Catch : End Try
        Catch : End Try
    End Sub
    Sub Holdinformation()
        ' Marks every slot holding a bill for the current user as occupied and tags it "HOLDn ;
        ' Items=x; Amount=y". Both numbers are rounded to whole values by the decimal(15,0)
        ' conversion. A VNo other than hold1 to hold11 matches no button and is ignored.
        Dim dt As New DataTable : dt = Get_Datatable("Select VNo,upper(vno) +' ; Items='+CONVERT(nvarchar(20),convert(decimal(15,0),totalitems))+'; Amount='+convert(nvarchar(20),Convert(decimal(15,0),invoicevalue)) as Value From Hold_Header Where  Username='" & Val(MAINFORM.Username.Tag) & "'")
        If dt Is Nothing Then Exit Sub
        For col As Integer = 0 To dt.Rows.Count - 1
            Dim ValueItem As String = dt.Rows(col).Item(0).ToString.ToLower
            If ValueItem = "hold1" Then
                hold1.ForeColor = Color.Black : hold1.Tag = dt.Rows(col).Item(1)
            ElseIf ValueItem = "hold2" Then
                hold2.ForeColor = Color.Black : hold2.Tag = dt.Rows(col).Item(1)
            ElseIf ValueItem = "hold3" Then
                hold3.ForeColor = Color.Black : hold3.Tag = dt.Rows(col).Item(1)
            ElseIf ValueItem = "hold4" Then
                hold4.ForeColor = Color.Black : hold4.Tag = dt.Rows(col).Item(1)
            ElseIf ValueItem = "hold5" Then
                hold5.ForeColor = Color.Black : hold5.Tag = dt.Rows(col).Item(1)
            ElseIf ValueItem = "hold6" Then
                hold6.ForeColor = Color.Black : hold6.Tag = dt.Rows(col).Item(1)
            ElseIf ValueItem = "hold7" Then
                hold7.ForeColor = Color.Black : hold7.Tag = dt.Rows(col).Item(1)
            ElseIf ValueItem = "hold8" Then
                hold8.ForeColor = Color.Black : hold8.Tag = dt.Rows(col).Item(1)
            ElseIf ValueItem = "hold9" Then
                hold9.ForeColor = Color.Black : hold9.Tag = dt.Rows(col).Item(1)
            ElseIf ValueItem = "hold10" Then
                hold10.ForeColor = Color.Black : hold10.Tag = dt.Rows(col).Item(1)
            ElseIf ValueItem = "hold11" Then
                hold11.ForeColor = Color.Black : hold11.Tag = dt.Rows(col).Item(1)
            End If
        Next
    End Sub
    Private Sub TDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDate.Click
        ' For non-admin users, the general option SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER set to
        ' 1 blocks changing the date.
        If MAINFORM.Usertype.Text <> "ADMIN" Then If MAINFORM.GENERAL_OPTIONS_1("SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER") = 1 Then Exit Sub

        Using dlg As New DATESEARCH
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                TDate.Text = Format(dlg.MCalender.SelectionStart.Date, "dddd,  dd , MMMM,  yyyy")
                ' DateValue holds the actual date used elsewhere; the label text is only its
                ' display form.
                DateValue = dlg.MCalender.SelectionStart.Date
            End If
        End Using
    End Sub
    Private Sub BTNFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNFill.Click
        PGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
    End Sub
    Private Sub PGrid_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles PGrid.RowsAdded
        Try
            ' Row headers are renumbered from 1 after every add so numbering stays sequential with
            ' the grid order.
            For I = 0 To PGrid.RowCount - 1
                PGrid.Rows(I).HeaderCell.Value = Val(I + 1).ToString
            Next
        Catch : End Try
    End Sub
    Private Sub PGrid_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles PGrid.RowsRemoved
        Try
            ' Removals renumber the same way and also recalculate totals, since a row has dropped
            ' out of the bill.
            For I = 0 To PGrid.RowCount - 1
                PGrid.Rows(I).HeaderCell.Value = Val(I + 1).ToString
            Next
            Summations("")
        Catch : End Try
    End Sub
    Private Sub Button_MouseOver(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNNew.MouseHover, BTNSave.MouseHover, BTNSearch.MouseHover, BTN_Refresh.MouseHover, BTNReprint.MouseHover, BTNCancel.MouseHover, BTNPrint.MouseHover, BTNDELETE.MouseHover
        Try : sender.ForeColor = Color.Brown
        Catch : End Try
    End Sub
    Private Sub Button_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNNew.MouseLeave, BTNSave.MouseLeave, BTNSearch.MouseLeave, BTN_Refresh.MouseLeave, BTNReprint.MouseLeave, BTNCancel.MouseLeave, BTNPrint.MouseLeave, BTNDELETE.MouseLeave
        Try : sender.ForeColor = Color.Black
        Catch : End Try
    End Sub
    Private Sub LLastBill_Click(sender As Object, e As EventArgs) Handles LLastBill.Click
        LastBill()
    End Sub
    ''' <summary>
    ''' LDiscount_II.AccessibleName records how the bill discount was last entered: "%" means Tag
    ''' holds a percentage, empty means Text holds an amount. Tag only ever receives a percentage,
    ''' which Summations then uses. Non-admin users are blocked when
    ''' SET_DISABLE_USERDISCOUNT_ONLY_CASHIER is "1".
    ''' </summary>
    Private Sub LDiscount_II_Click(sender As Object, e As EventArgs) Handles LDiscount_II.Click, Label4.Click
        Try
            If MAINFORM.Usertype.Text <> "ADMIN" Then If CStr(MAINFORM.GENERAL_OPTIONS_1("SET_DISABLE_USERDISCOUNT_ONLY_CASHIER")) = "1" Then Exit Sub
            If LDiscount_II.AccessibleName Is Nothing Then LDiscount_II.AccessibleName = "%"
            Dim discount As Decimal = Nothing
            ' The prompt is pre-filled with the current value in the mode used last, rounded to 2
            ' places, and followed by "%" in percentage mode.
            If Not LDiscount_II.AccessibleName.Contains("%") Then
                LDiscount_II.AccessibleName = ""
                discount = LDiscount_II.Text
            Else
                discount = LDiscount_II.Tag
                LDiscount_II.AccessibleName = "%"
            End If
            discount = Math.Round(discount, 2)
            Dim Response = InputBox("ENTER DISCOUNT:", "DISCOUNT", Val(discount) & LDiscount_II.AccessibleName)
            ' Cancelling the prompt returns an empty string, which leaves the discount unchanged.
            If Response = "" Then Exit Sub
            Dim dis As Decimal = Val(Response)
            Dim Superdiscount As Decimal = Nothing
            ' The highest allowed percentage comes from the SUPERDISCOUNT option. If it cannot be
            ' read it stays 0, and then only a zero discount is accepted.
            Try : Superdiscount = Val(MAINFORM.GENERAL_OPTIONS_1("SUPERDISCOUNT")) : Catch : End Try
            Try
                If Not Response.Contains("%") Then
                    LDiscount_II.AccessibleName = ""
                    ' A reply without "%" is an amount, converted to a percentage of LNetamount.
                    ' For example, 100 on a net amount of 2000 gives 5; if SUPERDISCOUNT is at
                    ' least 5, Text shows 100 and dis becomes 5. An amount above the limit, or one
                    ' whose percentage cannot be computed, exits without change.
                    Dim percent As Decimal = (Val(dis) / Val(LNetamount.Text)) * 100
                    If percent >= 0 And percent <= Superdiscount Then LDiscount_II.Text = dis : dis = percent Else Exit Sub
                Else
                    LDiscount_II.AccessibleName = "%"
                End If
            Catch : Exit Sub : End Try
            ' A percentage outside 0 to SUPERDISCOUNT is dropped silently; for example, "15%" with
            ' a limit of 10 changes nothing.
            If dis >= 0 And dis <= Superdiscount Then
                LDiscount_II.Tag = dis : Summations("")
            End If
        Catch : End Try
    End Sub

    Private Sub BTNSave_Clicked(sender As Object, e As EventArgs) Handles BTNSave.Click
        ' The Save button passes an empty third argument, unlike BTNPrint's "PRINT".
        BTNSave_Click(sender, e, "")
    End Sub
End Class

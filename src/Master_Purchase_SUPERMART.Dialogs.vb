Partial Public Class Master_Purchase_SUPERMART
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label that Balanceinfo fills with the selected supplier's ledger balance.
    ''' </summary>
    Private WithEvents LBalance As System.Windows.Forms.Label

    ''' <summary>
    ''' Form-wide keyboard handler. Enter is turned into a TAB press unless TAB_Enter_By or HeaderIn
    ''' is set. Ctrl state is read from My.Computer.Keyboard, not from e.Control.
    ''' </summary>
    Private Sub Master_Purchase_SUPERMART_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            If TAB_Enter_By = False Then
                If Not HeaderIn Then SendKeys.Send("{TAB }")
            End If
        End If
        Dim Ctrl As Boolean = False
        If My.Computer.Keyboard.CtrlKeyDown = True Then Ctrl = True
        ' Ctrl+U picks the local user and stores its name and Master_User ID on BTN_Local_UserID.
        ' Ctrl+K below does the same for the company.
        If e.KeyCode = Keys.U And Ctrl Then
            Dim ufrm As New Logon_Search
            ufrm.Tag = "Username"
            If ufrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                BTN_Local_UserID.Text = ufrm.SEARCHTXT.Text
                BTN_Local_UserID.Tag = General_Class.SingleInteger("select id from Master_User where name='" & ufrm.SEARCHTXT.Text & "'", False)
            End If
            ufrm.Dispose()
        End If
        If e.KeyCode = Keys.K And Ctrl Then
            Dim ufrm As New Logon_Search
            ufrm.Tag = "Companyname"
            If ufrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                BTN_Local_CompanyID.Text = ufrm.SEARCHTXT.Text
                BTN_Local_CompanyID.Tag = General_Class.SingleInteger("select id from Master_Company where name='" & ufrm.SEARCHTXT.Text & "'", False)
            End If
            ufrm.Dispose()
        End If
        ' BTNSave_Click tells save from print by sender.Name, so the name is set before each call.
        If e.KeyCode = Keys.S And Ctrl Then sender.Name = "BTNSave" : BTNSave_Click(sender, e)
        ' And binds tighter than Or, so this reads as (Ctrl+P) or (the key's name equals the
        ' PRINTKEY option). For example, a PRINTKEY of "F10" prints on a bare F10.
        If e.KeyCode = Keys.P And Ctrl Or MAINFORM.GENERAL_OPTIONS_1("PRINTKEY").ToString.ToUpper = e.KeyCode.ToString.ToUpper Then sender.Name = "BTNPrint" : BTNSave_Click(sender, e)
        If e.KeyCode = Keys.R And Ctrl Then RePrintToolStripButton1_Click(sender, e)
        ' After the Ctrl+U or Ctrl+K dialogs, a new voucher is started whether or not the dialog
        ' was confirmed.
        If (e.KeyCode = Keys.N Or e.KeyCode = Keys.U Or e.KeyCode = Keys.K) And Ctrl = True Then NewSales_Click(sender, e, True, False)
        If e.KeyCode = Keys.D And Ctrl Then DELETEStripButton1_Click(sender, e)
        If e.KeyCode = Keys.H And Ctrl And BTNSearch.Enabled Then BTNSearch_Click(sender, e)
        If e.KeyCode = Keys.T And Ctrl Then SaveTemplate_Click(sender, e)
        If e.KeyCode = Keys.F1 Then TAccount_Click(sender, e)
        If e.KeyCode = Keys.F9 Then TDate_Click(sender, e)
        If e.KeyCode = Keys.F3 Then BTNGrnvoucher_Click(sender, e)
        If e.KeyCode = Keys.F4 Then BTN_Estimate_Netamount_Click(sender, e)
        If e.KeyCode = Keys.F6 Then Message_Click(sender, e)
        If e.KeyCode = Keys.F7 Then BTNNetcharges_Click(sender, e)
        ' Every key press re-registers this form with MAINFORM and resets TAB_Enter_By, so the
        ' next Enter tabs again.
        MAINFORM.Current_Grid_Form = "PURCHASE"
        MAINFORM.PurchaseFNO = Me.Tag
        TAB_Enter_By = False
    End Sub
    ''' <summary>
    ''' NetchargeLBL.AccessibleDescription buffers the net charges as text. Fields are joined by `
    ''' and each row ends with ~. An empty buffer is first filled from the database by
    ''' Load_Netcharges.
    ''' </summary>
    Private Sub BTNNetcharges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNNetcharges.Click
        Dim frm As New MASTER_NETCHARGES
        frm.TVNo.Text = TInvoice.Text
        frm.Tag = Salestype.Text
        frm.NetchargeLBL.AccessibleDescription = If(NetchargeLBL.AccessibleDescription <> "", NetchargeLBL.AccessibleDescription, Load_Netcharges())
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            NetchargeLBL.AccessibleDescription = ""
            ' RowCount - 2 leaves out the grid's last row. For example, two charges build
            ' "add`12`50`…~less`7`10`…~".
            For p As Integer = 0 To frm.DGV.RowCount - 2
                NetchargeLBL.AccessibleDescription &= frm.DGV.Rows(p).Cells("type").Value & "`" & frm.DGV.Rows(p).Cells("Account").Tag & "`" & frm.DGV.Rows(p).Cells("Amount").Value & "`" & frm.DGV.Rows(p).Cells("Remarks1").Value & "`" & frm.DGV.Rows(p).Cells("Remarks2").Value & "`" & frm.DGV.Rows(p).Cells("Remarks3").Value & "`" & frm.DGV.Rows(p).Cells("Remarks4").Value & "`" & frm.DGV.Rows(p).Cells("Remarks5").Value & "`" & frm.DGV.Rows(p).Cells("Remarks6").Value & "~"
            Next
            ' The label shows the dialog's total, and totals are recalculated around it.
            NetchargeLBL.Text = Val(frm.NetchargeLBL.Text)
            Summations("")
        End If
        frm.Close()
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Replaces the invoice's Netcharges_Body rows inside one Begin_Save/End_Save pair. Saved is
    ''' ANDed with each insert's result, so any failed insert makes End_Save receive False.
    ''' </summary>
    Public Sub Save_Netcharges(ByVal acttype As Integer)
        Dim Saved As Boolean = True
        Try
            General_Class.Begin_Save()
            If NetchargeLBL.AccessibleDescription <> "" Then
                General_Class.Cmd_Execute("Delete from Netcharges_Body Where VNo='" & TInvoice.Text & "'")
                Dim sql As String = " Insert Into Netcharges_Body(VNo,Contra,Account,Type,Debit,Credit,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6,Date)"
                ' Each row ends with ~, so the split leaves a trailing empty element, which Length
                ' - 2 skips.
                Dim tmp() As String = NetchargeLBL.AccessibleDescription.Split("~")
                For p As Integer = 0 To tmp.Length - 2
                    Dim sql1 As String
                    sql1 = " Values ('" & TInvoice.Text & "','" & Salestype.Tag & "'"
                    Dim N() As String = tmp(p).Split("`")
                    ' N(0) is the charge type and N(1) the account ID, written to the Account and
                    ' Type columns.
                    sql1 &= ",'" & N(1) & "','" & N(0) & "'"
                    ' Type decides the side. For a purchase return, "add" goes to Credit and
                    ' anything else to Debit. Otherwise "less" goes to Credit. For example, a
                    ' purchase "less" of 25 gives Debit 0, Credit 25, Amount 25.
                    If TABLE.ToLower = "purchasereturn" Then
                        If N(0).ToLower = "add" Then sql1 &= ",'0'" : sql1 &= ",'" & N(2) & "'" Else sql1 &= ",'" & N(2) & "'" : sql1 &= ",'0'"
                    Else
                        If N(0).ToLower = "less" Then sql1 &= ",'0'" : sql1 &= ",'" & N(2) & "'" Else sql1 &= ",'" & N(2) & "'" : sql1 &= ",'0'"
                    End If
                    sql1 &= ",'" & N(2) & "'"
                    ' Fields from index 3 onward fill the Remarks columns in order.
                    For q As Integer = 3 To N.Length - 1
                        sql1 &= ",'" & N(q) & "'"
                    Next
                    ' The row date is the voucher's DateValue, written as MM/dd/yyyy.
                    sql1 &= ",'" & Format(DateValue, "MM/dd/yyyy") & "'"
                    Saved = General_Class.Cmd_Execute(sql & sql1 & ")") And Saved
                Next
            Else
                General_Class.Cmd_Execute("Delete from Netcharges_Body Where VNo='" & TInvoice.Text & "'")
            End If
            ' A failed commit exits before the buffer is cleared, so the buffered charges stay in
            ' memory.
            If Not General_Class.End_Save(Saved) Then MsgBox(TInvoice.Text & " net charges storing failed, please check the error") : Exit Sub
            NetchargeLBL.AccessibleDescription = ""
        Catch ex As Exception
            General_Class.End_Save(False)
            MsgBox(TInvoice.Text & " net charges storing failed, please check the error")
        End Try
    End Sub
    ''' <summary>
    ''' Serializes the invoice's stored net-charge rows in the same `/~ format, with ` after every
    ''' field. With no stored rows it returns the current buffer. After an exception it returns
    ''' whatever text was built so far.
    ''' </summary>
    Public Function Load_Netcharges() As String
        Load_Netcharges = ""
        Try
            Dim Dt1 As New DataTable
            Dt1 = General_Class.Get_Datatable("Select Type,Account,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6 From Netcharges_Body Where Vno='" & TInvoice.Text & "'")
            For P As Integer = 0 To Dt1.Rows.Count - 1
                For q As Integer = 0 To Dt1.Columns.Count - 1
                    Load_Netcharges &= Dt1.Rows(P)(q) & "`"
                Next
                Load_Netcharges &= "~"
            Next
            If Dt1.Rows.Count = 0 Then Return NetchargeLBL.AccessibleDescription
        Catch ex As Exception

        End Try
    End Function
    Private Sub TInvoice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' This applies only when manual voucher numbers are enabled and TABLE is PURCHASE. A
            ' number that already exists is rejected.
            If MAINFORM.GENERAL_OPTIONS_1("PURCHASE_MANUAL_VNO") = 1 And TABLE = "PURCHASE" Then
                If General_Class.SingleString("SELECT COUNT(*) FROM " & TABLE & "_HEADER WHERE VNO='" & TInvoice.Text & "'") > 0 Then MsgBox("ALREADY EXIST") : TInvoice.Focus() : Exit Sub
                Try
                    If TInvoice.Text.Length > 1 Then
                        ' A number ending in "-" is treated as a prefix. It is completed with the
                        ' highest numeric suffix among existing numbers plus 1. For example, "PI-"
                        ' with PI-7 and PI-12 on file becomes "PI-13". A suffix that isn't numeric
                        ' makes the SQL fail, and the typed text is kept.
                        If TInvoice.Text.Substring(TInvoice.Text.Length - 1) = "-" Then
                            Dim B As String = General_Class.SingleString("SELECT '" & TInvoice.Text & "'+CONVERT(NVARCHAR(50),MAX(CONVERT(BIGINT,REPLACE(VNO,'" & TInvoice.Text & "','')))+1) FROM " & TABLE & "_HEADER WHERE VNO LIKE '" & TInvoice.Text & "%'")
                            If B <> "" Then TInvoice.Text = B
                        End If
                    End If
                Catch ex As Exception

                End Try
                If TInvoice.Text = "" Then TInvoice.Focus()
            End If
        End If
    End Sub

    Private Sub BTN_Refresh_Click(ByVal sender As System.Object, ByVal E As System.EventArgs) Handles BTN_Refresh.Click
        Master_Purchase_SUPERMART_Load(sender, e)
    End Sub
    Private Sub BTNSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs, Optional ByVal Search As String = "")
        ' Searching is allowed only while the grid holds just its single empty row.
        If PGrid.RowCount <> 1 Then MsgBox("Please Cancel/Save Records...") : Exit Sub
        Using frm As New SEARCHDIALOG
            frm.Table_Name = TABLE & "_HEADER"
            frm.Tag = "INVOICE"
            Dim VNoFilter As String = ""
            If MAINFORM.GENERAL_OPTIONS_1("DATESEARCH") = 1 Then
                ' The first search sets the prefix Tag to "PI" when the invoice contains PI. Later
                ' searches by non-admin users take the text before the first "-", so "PI-25" gives
                ' "PI".
                If TInvoice.Tag Is Nothing Then
                    TInvoice.Tag = "" : If TInvoice.Text.Contains("PI") Then TInvoice.Tag = "PI"
                Else
                    Try
                        If MAINFORM.Usertype.Text <> "ADMIN" Then TInvoice.Tag = TInvoice.Text.Split("-")(0)
                    Catch ex As Exception
                    End Try
                End If


                If TInvoice.Tag <> "" Then
                    VNoFilter &= " AND VNO LIKE '" & TInvoice.Tag & "%'"
                Else
                    If TInvoice.Tag.Contains("PI") = True Then
                        VNoFilter &= " AND VNO LIKE 'PI%'"
                    ElseIf TInvoice.Tag.Contains("EP") = True Then
                        VNoFilter &= " AND VNO LIKE 'EP%'"
                    End If
                End If
            End If
            ' With DATESEARCH on, results are limited to the selected date plus the prefix filter.
            If MAINFORM.GENERAL_OPTIONS_1("DATESEARCH") = 1 Then frm.AccessibleDescription = " AND DATE='" & Format(DateValue, "MM/dd/yyyy") & "' " & VNoFilter
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The "VIEW" flag and the chosen number are passed to Goto_Edit through the form's
                ' Accessible properties, and the flag is cleared afterwards.
                Me.AccessibleName = "VIEW"
                Mode = "VIEW"
                Me.AccessibleDescription = frm.SEARCHTXT.Text
                Goto_Edit(sender, e)
                Me.AccessibleName = ""
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Entering the grid clears HeaderIn, so Enter tabs again, and registers the form under
    ''' SalesFNO.
    ''' </summary>
    Private Sub PGrid_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PGrid.MouseEnter
        HeaderIn = False
        MAINFORM.Current_Grid_Form = "PURCHASE"
        MAINFORM.SalesFNO = Me.Tag
    End Sub
    Private Sub BTNBarcodePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNBarcodePrint.Click
        Using frm As New BARCODE_PRINT
            Try
                frm.Packingdate = Format(DateValue, "dd/MM/yyyy")
            Catch ex As Exception

            End Try
            ' The dialog receives the grid itself, and the packing date is in dd/MM/yyyy format.
            frm.DGV = PGrid
            frm.TITLELabel.Text = Salestype.Text
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

            End If
        End Using
    End Sub
    Private Sub PGrid_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles PGrid.UserDeletingRow
        If MsgBox("Confirm To Delete This Row?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then e.Cancel = True : Exit Sub
    End Sub
    Private Sub Master_Purchase_SUPERMART_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        PGrid.Focus()
    End Sub

    ''' <summary>
    ''' Shared by the product and batch edit menu items. It does nothing when there is no current
    ''' row or the current row is the new row.
    ''' </summary>
    Private Sub EditProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditProduct.Click, EditBatch.Click
        Try
            If PGrid.NewRowIndex = PGrid.CurrentRow.Index Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
        Dim SenderString As String = sender.Name
        If SenderString = "EditProduct" Then
            General_Class.Goto_Info("EditProduct", PGrid.CurrentRow.Cells("Product").Value, Val(BTN_Local_UserID.Tag))
        ElseIf SenderString = "EditBatch" Then
            General_Class.Goto_Info("EditBatch", PGrid.CurrentRow.Cells("BatchNo").Value, Val(BTN_Local_UserID.Tag))
            ' Quantity is saved before the row is cleared, then reapplied when the row is rebuilt
            ' from its batch ID Tag.
            Dim Quantity As Decimal = Val(PGrid.CurrentRow.Cells("Quantity").Value)
            Grid_Row_Clear(PGrid.CurrentRow.Index)
            Grid_Row_BatchAdd_Only(PGrid.CurrentRow.Cells("BatchNo").Tag, "Grid", Quantity)
        End If
    End Sub
    Private Sub BTN_Estimate_Netamount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Estimateamount.Click, Label8.Click
        Dim A As String = InputBox("Enter Estimate Amount", "Netamount", EstNetamountLBL.Text)
        ' A blank or space-only estimate cancels both prompts. Val turns non-numeric input into 0.
        If A.Replace(" ", "") = "" Then Exit Sub
        EstNetamountLBL.Text = Val(A)
        ' InputBox returns "" on Cancel, so cancelling this prompt clears the commodity code.
        Dim B As String = InputBox("Enter Commodity Code", "Code", CommodityCode.Text)
        CommodityCode.Text = B

    End Sub
    Private Sub TDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDate.Click
        ' Non-admin users cannot change the date when this option is set.
        If MAINFORM.Usertype.Text <> "ADMIN" Then If MAINFORM.GENERAL_OPTIONS_1("SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER") = 1 Then Exit Sub
        Using frm As New DATESEARCH
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                TDate.Text = Format(frm.MCalender.SelectionStart.Date, "dddd,  dd , MMMM,  yyyy")
                ' DateValue, not the display text, is the date used for saving and searching.
                DateValue = frm.MCalender.SelectionStart.Date
            End If
        End Using
    End Sub
    Private Sub TAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAccount.Click
        Using frm As New SEARCHDIALOG
            frm.Tag = "ACCOUNT"
            frm.TITLELabel.Text = "SUPPLIER"
            ' Only accounts of type 4 are offered. A name not found in Master_Account opens
            ' EDIT_ACCOUNT to create a supplier.
            frm.AccessibleDescription = " AND accounttype IN (4)"
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If General_Class.SingleInteger("Select Id from Master_Account Where Name='" & frm.SEARCHTXT.Text & "'", False) = 0 Then
                    General_Class.EDIT_ACCOUNT(TAccount, 0, "SUPPLIER", 4, frm.SEARCHTXT.Text)
                Else
                    TAccount.Text = frm.SEARCHTXT.Text
                    TAccount.Tag = General_Class.SingleInteger("Select Id from Master_Account Where Name='" & frm.SEARCHTXT.Text & "'", False)
                End If
                LAcccountinformation.Text = General_Class.SingleString("Select Name from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
                LAcccountinformation.Text &= General_Class.SingleString("Select FullName from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
                LAcccountinformation.Text &= General_Class.SingleString("Select Address1 from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
                Balanceinfo()
            End If

        End Using
    End Sub
    Public Sub Balanceinfo()
        Try
            ' Type 1 accounts are skipped. Otherwise the balance is Debit minus Credit to two
            ' decimals, so Debit 1500 and Credit 1200.5 show 299.50. An error leaves the previous
            ' text.
            If General_Class.SingleInteger("Select AccountType from Master_Account Where ID='" & TAccount.Tag & "'", False) <> 1 Then
                LBalance.Text = General_Class.SingleDecimal("select Convert(Decimal(15,2),ISNULL (Debit,0)-ISNULL (Credit,0)) from S_B_AccountLedger Where Account='" & TAccount.Tag & "'")
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Message_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label27.Click
        Dim A As String = TMessage.Text
        ' Cancel returns "", which clears the message.
        Dim B As String = InputBox("Enter Message:", "Message", A)
        TMessage.Text = B
    End Sub
End Class

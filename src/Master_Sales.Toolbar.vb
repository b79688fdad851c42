Imports CarlosAg.ExcelXmlWriter
Imports Microsoft.Office.Interop
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Partial Public Class Master_Sales
    Inherits System.Windows.Forms.Form

#Region " HEADEERS VBLES "

    ''' <summary>
    ''' Empties the item grid, puts 0 in every total label and blanks the invoice number and
    ''' net-charge details. PointsIDLbl has only its Tag reset, so its text stays. BTNSave_Click
    ''' calls this after each bill, before a new sale begins.
    ''' </summary>
    Sub Footerclear()
        PGrid.Rows.Clear()
        GrossLBL.Text = 0
        TaxLBL.Text = 0
        TotalItemLBL.Text = 0
        QuantityLBL.Text = 0
        FreeQuantityLBL.Text = 0
        DiscountLBL.Text = 0
        NetAmountLBL.Text = 0
        CPointLbl.Text = 0
        TPointLbl.Text = 0
        IPointLbl.Text = 0
        OPointLbl.Text = 0
        PointsIDLbl.Tag = 0
        PointDiscountLBL.Text = 0
        TInvoice.Text = ""
        NetchargeLBL.Text = 0
        NetchargeLBL.AccessibleDescription = ""
    End Sub

    ''' <summary>
    ''' Blanks the customer, salesman, doctor and patient boxes. Each Tag holds the chosen record's
    ''' ID and is set back to "0", which Check_Relationship's comparison with 0 treats as nothing
    ''' chosen.
    ''' </summary>
    Sub HeaderClear()
        TAccount.Text = ""
        TAccount.Tag = "0"
        TSalesman.Text = ""
        TSalesman.Tag = "0"
        TDoctor.Text = ""
        TDoctor.Tag = "0"
        TPatient.Text = ""
        TPatient.Tag = "0"
    End Sub
#End Region


    ''' <summary>
    ''' Returns True only when the save must stop: the form is in NEW mode, the CREDIT_ALLOW option
    ''' is 1, the account limit is not 0, and the balance plus this bill reaches or passes that
    ''' limit. Edits and a limit of 0 are never blocked.
    ''' </summary>
    Function CreditLimit() As Boolean
        If Mode = "NEW" Then
            If MAINFORM.GENERAL_OPTIONS_1("CREDIT_ALLOW") = 1 Then
                ' Example: a limit of 5000, a balance of 4200 and a bill of 800 give 5000 <= 5000,
                ' so the message shows and the save stops. A bill of 799.99 passes.
                If Ac_creditlimit <> 0 And Ac_creditlimit <= Ac_balance + Val(NetAmountLBL.Text) Then
                    MsgBox("Maximum(" & Ac_creditlimit & ") Credit Limit Exceeded Including This Bill (" & Ac_balance & " + " & Val(NetAmountLBL.Text) & ")")
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Serves both the Save and the Print button. The checks run in order: hidden button or VIEW
    ''' mode, Check_Relationship, CreditLimit, then a blank invoice number. Any failure returns
    ''' before SaveHeader writes anything. Only a saved header leads on to the payment dialog,
    ''' printing, the SMS, clearing and a new sale. When SaveHeader fails, the form keeps its data
    ''' for another try.
    ''' </summary>
    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSave.Click, BTNPrint.Click
        If sender.Visible = False Or Mode = "VIEW" Then Exit Sub
        If Check_Relationship() = False Then Exit Sub
        If CreditLimit() = True Then Exit Sub
        If TInvoice.Text = "" Then MsgBox("Invalid VNo") : Exit Sub
        Dim HeaderSaved As Boolean = SaveHeader()
        ' The button name minus its first three characters gives the action, so "BTNSave" becomes
        ' "SAVE" and "BTNPrint" becomes "PRINT".
        Dim ButtonAction As String = sender.Name.ToString.Substring(3).ToUpper
        Dim VNo As String
        If HeaderSaved = True Then
            ' The Using block disposes the dialog. Footerclear runs inside it after the Try, so
            ' the totals are cleared even when a step in the Try raised an error.
            Using SALESTOTAL As New INVOICE_BILL
                Try
                    ' Sales type, user ID, action, bill amount, invoice number and table name
                    ' reach the dialog through these properties. AccessibleName,
                    ' AccessibleDefaultActionDescription and Tag are used to carry the data.
                    SALESTOTAL.AccessibleName = SalesType.Text
                    SALESTOTAL.Local_UserID = CInt(Val(BTN_Local_UserID.Tag))
                    SALESTOTAL.AccessibleDefaultActionDescription = ButtonAction
                    SALESTOTAL.LBillAmount.Text = NetAmountLBL.Text
                    VNo = TInvoice.Text
                    ' The bill number is copied here because Footerclear blanks TInvoice
                    ' afterwards.
                    LastbillLBL.Text = TInvoice.Text
                    LastbilltimeLBL.Text = Format(Now, "hh:mm tt")
                    SALESTOTAL.INVOICETEXT.Text = VNo
                    SALESTOTAL.Tag = TABLE
                    ' With SALESCASHDIALOG set to 1, the dialog is shown and its rounded net
                    ' amount goes in the label only on OK. On Cancel the label keeps the time-only
                    ' text set just above. Without the option, the unrounded footer amount is
                    ' shown.
                    If MAINFORM.GENERAL_OPTIONS_1("SALESCASHDIALOG") = 1 Then
                        If (SALESTOTAL.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                            LastbilltimeLBL.Text = "Rs." & SALESTOTAL.LRoundedNetamount.Text & ";Time:" & Format(Now, "hh:mm tt")
                        End If
                    Else
                        LastbilltimeLBL.Text = "Rs." & NetAmountLBL.Text & ";Time:" & Format(Now, "hh:mm tt")
                    End If
                    ' The bill is printed after the cash dialog as well, once.
                    If ButtonAction = "PRINT" Then
                        General_Class.Set_PrintInfo(SalesType.Text, TInvoice.Text, False)
                    End If
                    ' Me.Action is passed as the SMS action; the delete handler sets it to
                    ' "delete" before its own call.
                    General_Class.Send_sms(SalesType.Text, Me.Action, TInvoice.Text)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                Footerclear()
            End Using
            ' Reached only after a saved header; True is the same flag that ViewDataInfo, Cancel
            ' and Delete pass when starting a new sale.
            NewSales_Click(sender, e, True)
        End If
    End Sub

    ''' <summary>
    ''' Stores the current layout under the sales type name. Each grid column gets a GridAdjustment
    ''' row, inserted in full the first time and afterwards updated for width only. Then 13 header
    ''' fields go to HeaderAdjustment. Each result is combined into AllSaved with a
    ''' non-short-circuit And, so every statement still runs after a failure, and one failure is
    ''' enough to show the failure message.
    ''' </summary>
    Private Sub SaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        Dim AllSaved As Boolean = True
        For i As Integer = 0 To PGrid.ColumnCount - 1
            ' Quotes in names are doubled before they are placed inside the SQL text.
            If General_Class.SingleInteger("Select Count(*) From GridAdjustment Where Field='" & (PGrid.Columns(i).Name.Replace("'", "''")) & "' And GridName='" & SalesType.Text.Replace("'", "''") & "'", False) = 0 Then
                AllSaved = General_Class.Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at)Values('" & SalesType.Text.Replace("'", "''") & "','" & PGrid.Columns(i).Name.Replace("'", "''") & "','" & PGrid.Columns(i).Width & "','" & PGrid.Columns(i).HeaderText.Replace("'", "''") & "','" & PGrid.Columns(i).Visible & "','" & PGrid.Columns(i).DisplayIndex & "')") And AllSaved
            Else
                ' Once a column's row exists, only its width changes here, so later changes to its
                ' visibility, header text or position are not stored by this button.
                AllSaved = General_Class.Cmd_Execute("Update GridAdjustment Set Width='" & PGrid.Columns(i).Width & "' Where Field='" & PGrid.Columns(i).Name.Replace("'", "''") & "' And GridName='" & SalesType.Text.Replace("'", "''") & "'") And AllSaved
            End If
        Next
        Dim count As Integer = 0
        ' Each entry is "T" plus a suffix. The same suffix after "P" and after "L" names the two
        ' controls read from HeaderControls, so all 26 must exist there.
        Dim ControlArray() As String = {"TDate", "TAccount", "TPricelist", "TDoctor", "TPatient", "TTowardsvno", "TInvoice", "TSalesman", "TBatchNo", "TQuantity", "TRate", "TMRP", "TDiscount"}
        For Ctr As Integer = 0 To ControlArray.Length - 1
            Dim Value As String = ControlArray(Ctr).Substring(1)
            Dim WidthOfControl As Integer = HeaderControls("P" & Value).Width
            Dim VisibleOfControl As Boolean = HeaderControls("P" & Value).Visible

            Dim HeaderText As String = HeaderControls("L" & Value).Text
            Dim WidthOfLabel As Integer = HeaderControls("L" & Value).Width

            Value = ControlArray(Ctr)

            If General_Class.SingleInteger("Select Count(*) From HeaderAdjustment Where Field='" & Value.Replace("'", "''") & "' And HeaderName='" & SalesType.Text.Replace("'", "''") & "'", False) = 0 Then
                AllSaved = General_Class.Cmd_Execute("INSERT INTO HeaderAdjustment(HeaderName,Field,Width,Visiblity,LabelName,LabelWidth)Values('" & SalesType.Text.Replace("'", "''") & "','" & Value.Replace("'", "''") & "','" & WidthOfControl & "','" & VisibleOfControl & "','" & HeaderText.Replace("'", "''") & "','" & WidthOfLabel & "')") And AllSaved
            Else
                AllSaved = General_Class.Cmd_Execute("Update HeaderAdjustment Set Width='" & WidthOfControl & "',Visiblity='" & VisibleOfControl & "',LabelName='" & HeaderText.Replace("'", "''") & "',LabelWidth='" & WidthOfLabel & "' Where  Field='" & Value.Replace("'", "''") & "' And HeaderName='" & SalesType.Text.Replace("'", "''") & "'") And AllSaved
            End If
            If count = 12 Then Exit For
            count += 1
        Next
        If AllSaved = True Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub

    ''' <summary>
    ''' Applies the stored layout for the current sales type. Every grid column is hidden first, so
    ''' only columns that have a GridAdjustment row and a Visiblity that is not false show again.
    ''' Header control sizes and labels follow. The cashier rules come last, so they override
    ''' whatever the template set.
    ''' </summary>
    Sub Template()
        For i As Integer = 0 To PGrid.ColumnCount - 1
            PGrid.Columns(i).Visible = False
        Next
        Dim Dt As New DataTable
        Dim Dt1 As New DataTable
        ' A null Visiblity reads as 'True', and the rows arrive ordered by Display_At before
        ' DisplayIndex is assigned.
        Dt = General_Class.Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At From GridAdjustment Where GridName='" & SalesType.Text.Replace("'", "''") & "' Order By Display_At")
        For Ctr As Integer = 0 To Dt.Rows.Count - 1
            ' A stored field with no matching column raises an error that is swallowed here, so
            ' only that row is skipped.
            Try
                PGrid.Columns.Item(Dt.Rows(Ctr).Item(0)).Width = Val(Dt.Rows(Ctr).Item(1))
                ' Visiblity holds the text of a Boolean, such as "True" from the template insert,
                ' and is converted back here.
                PGrid.Columns.Item(Dt.Rows(Ctr).Item(0)).Visible = Dt.Rows(Ctr).Item(2)
                PGrid.Columns.Item(Dt.Rows(Ctr).Item(0)).HeaderText = Dt.Rows(Ctr).Item(3)
                PGrid.Columns.Item(Dt.Rows(Ctr).Item(0)).DisplayIndex = Val(Dt.Rows(Ctr).Item(4))
                PGrid.Columns.Item(Dt.Rows(Ctr).Item(0)).SortMode = DataGridViewColumnSortMode.NotSortable
            Catch ex As Exception
            End Try
        Next

        Dt1 = General_Class.Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,LabelWidth From HeaderAdjustment Where HeaderName='" & SalesType.Text.Replace("'", "''") & "'")
        For Ctr As Integer = 0 To Dt1.Rows.Count - 1
            ' Dropping the first letter of the stored field turns "TRate" into "Rate", which gives
            ' the control names PRate and LRate.
            Dim Value As String = Dt1.Rows(Ctr).Item(0).ToString.Substring(1)
            HeaderControls("P" & Value).Width = Val(Dt1.Rows(Ctr).Item("Width"))
            HeaderControls("P" & Value).Visible = Val(Dt1.Rows(Ctr).Item("Visiblity"))
            HeaderControls("L" & Value).Visible = Val(Dt1.Rows(Ctr).Item("Visiblity"))
            HeaderControls("L" & Value).Text = Dt1.Rows(Ctr).Item("LabelName")
            HeaderControls("L" & Value).Width = Val(Dt1.Rows(Ctr).Item("LabelWidth"))
        Next

        Try
            ' For a cashier with this option set, the rate, discount and MRP header fields are
            ' hidden whatever the template said.
            If MAINFORM.GENERAL_OPTIONS_1("SET_ENABLE_QTY_ONLY_CASHIER_SALES_HEADER") = 1 And MAINFORM.Usertype.Text.ToLower = "cashier" Then
                PRate.Visible = False
                PDiscount.Visible = False
                PMRP.Visible = False
            End If

            ' Either all five rate, discount and net columns are locked or all five are unlocked.
            ' Running Template again after a change of user or option therefore restores editing.
            ' Errors such as a missing column are ignored.
            If MAINFORM.GENERAL_OPTIONS_1("SET_ENABLE_QTY_ONLY_CASHIER") = 1 And MAINFORM.Usertype.Text.ToLower = "cashier" Then
                PGrid.Columns("SalesRate").ReadOnly = True
                PGrid.Columns("Inclrate").ReadOnly = True
                PGrid.Columns("DiscountAmount").ReadOnly = True
                PGrid.Columns("DiscountRate").ReadOnly = True
                PGrid.Columns("NetAmount").ReadOnly = True
            Else
                PGrid.Columns("DiscountAmount").ReadOnly = False
                PGrid.Columns("DiscountRate").ReadOnly = False
                PGrid.Columns("SalesRate").ReadOnly = False
                PGrid.Columns("Inclrate").ReadOnly = False
                PGrid.Columns("NetAmount").ReadOnly = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Editing needs the password of any ADMIN or MANAGER user in Master_User and a Yes to the
    ''' prompt. Cancelling at any step leaves the mode as it was. The hidden-button check runs only
    ''' after these prompts.
    ''' </summary>
    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNEdit.Click
        If PASSWORDFORM.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If General_Class.SingleInteger("select Count(*) from Master_User Where UserType IN ('ADMIN','MANAGER') And Password='" & PASSWORDFORM.TextBox1.Text.Replace("'", "''") & "'", False) <> 0 Then
                If MsgBox("Confirm To Edit This " & TInvoice.Text & " Voucher?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        If BTNEdit.Visible = False Then Exit Sub
        Mode = "EDIT"
        ENABLE("EDIT")
        Try
            If Barcode.Visible = True Then
                ' The cursor goes to the blank new row at the bottom, in Barcode if that column is
                ' shown, otherwise in Product. With no new row, NewRowIndex is -1 and the
                ' resulting error is ignored.
                PGrid.CurrentCell = PGrid.Rows(PGrid.NewRowIndex).Cells("Barcode")
            ElseIf Product.Visible = True Then
                PGrid.CurrentCell = PGrid.Rows(PGrid.NewRowIndex).Cells("Product")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Locks the invoice number once the user leaves it; ViewDataInfo enables it again when no
    ''' voucher is found.
    ''' </summary>
    Private Sub TInvoice_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TInvoice.Leave
        TInvoice.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads the voucher typed in TInvoice through VIEWRowAdd, which sets ViewData to True when no
    ''' rows match. A found voucher ends in VIEW mode with the number locked. A missing one starts a
    ''' new sale and leaves the number editable for another try. With
    ''' ALLOW_NEW_SALES_VOUCHER_EDIT_MODE on, a missing number of the form prefix-number near the
    ''' end of its series may instead be taken as a blank voucher.
    ''' </summary>
    Sub ViewDataInfo()
        TInvoice.Enabled = False
        ViewData = False
        TInvoice.Text = TInvoice.Text.ToUpper
        VIEWRowAdd(TABLE, TInvoice.Text, "")
        Dim nodbflag As Boolean = False
        If ViewData = True Then
            If MAINFORM.GENERAL_OPTIONS_1("ALLOW_NEW_SALES_VOUCHER_EDIT_MODE") = 1 Then
                If TInvoice.Text.Contains("-") Then
                    Try
                        Dim splitvno() As String = TInvoice.Text.Split("-")
                        ' The whole-number test rejects "12.5", since CInt gives 12 and 12 - 12.5
                        ' is not 0. It rejects "A-" because Val of the empty part is 0.
                        If splitvno(0) <> "" And Val(splitvno(1)) <> 0 And CInt(Val(splitvno(1))) - Val(splitvno(1)) = 0 Then 'if voucher has values before and after hypen
                            Dim Lastvno As Integer = General_Class.SingleInteger("select MAX(CONVERT(BIGINT,DBO.REMOVECHAR(VNO))) from SALES_HEADER WHERE VNO LIKE '" & splitvno(0).Replace("'", "''") & "%'", False)
                            ' Example: the highest existing "A" number is 100. "A-110" is under
                            ' 125, so the user is asked, and Yes takes the found-voucher path with
                            ' an empty grid. "A-130" goes straight to a new sale.
                            If Val(splitvno(1)) < (Lastvno + 25) Then
                                If MsgBox("Blank Voucher, Do You Need " & TInvoice.Text & "?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then ViewData = False
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
        If ViewData = False Then
            ENABLE("VIEW")
            ENABLE()
            TInvoice.Enabled = False
        Else
            NewSales_Click(Nothing, Nothing, True)
            TInvoice.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Deleting needs an ADMIN or MANAGER password and a Yes. Rows are removed from
    ''' Netcharges_Body, then the body table, then the header, each only when the previous delete
    ''' succeeded. A failure therefore stops before the header goes. A wrong password also resets
    ''' the form to a new sale; cancelling the password dialog does nothing.
    ''' </summary>
    Private Sub DELETEStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        If BTNDELETE.Visible = False Then Exit Sub
        Dim stat As Boolean = False
        If PASSWORDFORM.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If General_Class.SingleInteger("select Count(*) from Master_User Where UserType IN ('ADMIN','MANAGER') And Password='" & PASSWORDFORM.TextBox1.Text.Replace("'", "''") & "'", False) <> 0 Then
                If MsgBox("Confirm To Delete This " & TInvoice.Text & " Voucher?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then

                    ' Net charges are removed by VNo alone from Netcharges_Body, whatever TABLE
                    ' is.
                    stat = General_Class.Cmd_Execute("Delete From Netcharges_Body Where VNo='" & TInvoice.Text.Replace("'", "''") & "'")
                    If stat Then stat = General_Class.Cmd_Execute("Delete From " & TABLE & "_Body Where VNo='" & TInvoice.Text.Replace("'", "''") & "'")
                    If stat Then stat = General_Class.Cmd_Execute("Delete From " & TABLE & "_Header Where VNo='" & TInvoice.Text.Replace("'", "''") & "'")
                    If Not stat Then MsgBox("Try Again! Failed") : Exit Sub
                    MsgBox("Deleted Successfully")
                    ' Action is set before Send_sms so the message is sent for a deletion.
                    Action = "delete"
                    General_Class.Send_sms(SalesType.Text, Me.Action, TInvoice.Text)
                    NewSales_Click(sender, e, True)
                End If
            Else
                MsgBox("Wrong Password! Can't Delete It")
                NewSales_Click(sender, e, True)
            End If
        End If

    End Sub

    Private Sub CancelStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNCancel.Click
        ENABLE("CANCEL")
        NewSales_Click(sender, e, True)
    End Sub

    Private Sub RePrintToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNReprint.Click
        ' Reprint works only for a number already saved in the header table. Unlike the save path,
        ' it calls Set_PrintInfo with True.
        If General_Class.SingleInteger("Select count(*) from " & TABLE & "_Header where vno='" & TInvoice.Text.Replace("'", "''") & "'", False) = 0 Then
            MsgBox("Bill No Not Available For Reprint?")
            Exit Sub
        Else
            If BTNReprint.Visible = False Then Exit Sub
            General_Class.Set_PrintInfo(SalesType.Text, TInvoice.Text, True)
        End If
    End Sub

End Class

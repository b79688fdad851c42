Imports System.Data.SqlClient
Partial Public Class Master_Purchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empties the grid and resets the footer totals, the invoice number and the net-charges
    ''' description, ready for a new voucher.
    ''' </summary>
    Public Sub Footerclear()
        PGrid.Rows.Clear()
        GrossLBL.Text = 0
        TaxLBL.Text = 0
        TotalItemLBL.Text = 0
        QuantityLBL.Text = 0
        FreeQuantityLBL.Text = 0
        DiscountLBL.Text = 0
        NetAmountLBL.Text = 0
        TInvoice.Text = ""
        NetchargeLBL.Text = 0
        NetchargeLBL.AccessibleDescription = ""
    End Sub
    ''' <summary>
    ''' The ID tags go back to "0" rather than empty, because SaveHeader places them unquoted in its
    ''' SQL.
    ''' </summary>
    Public Sub HeaderClear()

        TAccount.Text = ""
        TAccount.Tag = "0"
        TSalesman.Text = ""
        TSalesman.Tag = "0"
        TDoctor.Text = ""
        TDoctor.Tag = "0"
        TPatient.Text = ""
        TPatient.Tag = "0"
    End Sub

    ''' <summary>
    ''' Save and Print share this handler, and the clicked button's name picks the action taken
    ''' after the save.
    ''' </summary>
    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSave.Click, BTNPrint.Click
        ' Nothing is saved from a hidden button or in view mode, and Check_Relationship must pass
        ' before the VNo is checked.
        If sender.Visible = False Or Mode = "VIEW" Then Exit Sub
        If Check_Relationship() = False Then Exit Sub
        ' A VNo made only of spaces counts as blank; the box is re-enabled and focused so a VNo
        ' can be entered.
        If TInvoice.Text.Replace(" ", "") = "" Then
            TInvoice.Focus()
            TInvoice.Enabled = True
            MsgBox("Invalid VNo")
            Exit Sub

        End If
        ' With PURCHASE_EST_NETAMOUNT on, a zero estimate is worked out first. The estimate
        ' rounded to a whole number must then equal the net amount rounded, its ceiling or its
        ' floor, so net 1234.50 accepts 1234 or 1235. A mismatch only shows a message, and the
        ' save still goes ahead.
        If MAINFORM.GENERAL_OPTIONS_1("PURCHASE_EST_NETAMOUNT") = 1 Then
            If Val(EstNetamountLBL.Text) = 0 Then BTN_Estimate_Netamount_Click(sender, e)
            If Not (Math.Round(Val(EstNetamountLBL.Text), 0) = Math.Round(Val(NetAmountLBL.Text), 0) Or Math.Round(Val(EstNetamountLBL.Text), 0) = Math.Ceiling(Val(NetAmountLBL.Text)) Or Math.Round(Val(EstNetamountLBL.Text), 0) = Math.Floor(Val(NetAmountLBL.Text))) Then MsgBox("Estimated Netamount Not Matched,Please Check!")
        End If
        Dim sVoucherNo As String
        Dim Save_Bill As Boolean = SaveHeader()

        ' Dropping the first three characters of the button name gives the action, e.g. BTNSave
        ' gives SAVE and BTNPrint gives PRINT.
        Dim sAction As String = sender.Name.ToString.Substring(3).ToUpper
        If Save_Bill = True Then
            ' The bill form is created and disposed within this block. It receives the sales type,
            ' user, action, amount and VNo before any dialog opens.
            Using BILL As New INVOICE_BILL
                Try
                    BILL.AccessibleName = SalesType.Text
                    BILL.Local_UserID = Val(BTN_Local_UserID.Tag)
                    BILL.AccessibleDefaultActionDescription = sAction
                    BILL.LBillAmount.Text = NetAmountLBL.Text
                    sVoucherNo = TInvoice.Text
                    BILL.INVOICETEXT.Text = sVoucherNo
                    LastbillLBL.Text = TInvoice.Text
                    LastbilltimeLBL.Text = Format(Now, "hh:mm tt")
                    BILL.Tag = TABLE
                    ' With PURCHASECASHDIALOG on, the last-bill label shows the dialog's rounded
                    ' amount only when the dialog closes with OK; otherwise it keeps the time set
                    ' just above.
                    If MAINFORM.GENERAL_OPTIONS_1("PURCHASECASHDIALOG") = 1 Then
                        If BILL.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            LastbilltimeLBL.Text = "Rs." & BILL.LRoundedNetamount.Text & ";Time:" & Format(Now, "hh:mm tt")
                        End If
                    Else
                        LastbilltimeLBL.Text = "Rs." & NetAmountLBL.Text & ";Time:" & Format(Now, "hh:mm tt")
                    End If

                    If sAction = "PRINT" Then Call General_Class.Set_PrintInfo(SalesType.Text, TInvoice.Text, False)
                    ' Action comes from SaveHeader, so this call is told whether the voucher was
                    ' inserted or updated.
                    Call General_Class.Send_sms(SalesType.Text, Action, TInvoice.Text)

                Catch ex As Exception
                    MsgBox(ex.Message)
                Finally
                End Try
                Footerclear()
            End Using
            NewSales_Click(sender, e, True, False)
        End If
    End Sub
    ''' <summary>
    ''' Stores the grid layout and thirteen header fields under the sales type name, so Template can
    ''' restore them. A column already stored only has its width updated, keeping its label,
    ''' visibility and position, while header fields are updated in full. bResults is combined with
    ''' And, so one failed statement makes the whole result a failure.
    ''' </summary>
    Private Sub SaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        Dim bResults As Boolean = True
        Dim sGridName As String = SqlText(SalesType.Text)
        For iCols As Integer = 0 To PGrid.ColumnCount - 1
            Dim sColName As String = SqlText(PGrid.Columns.Item(iCols).Name)
            Dim sHeaderText As String = SqlText(PGrid.Columns.Item(iCols).HeaderText)
            If General_Class.SingleInteger("Select Count(*) From GridAdjustment Where Field='" & sColName & "' And GridName='" & sGridName & "'", False) = 0 Then
                bResults = General_Class.Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at)Values('" & sGridName & "','" & sColName & "','" & PGrid.Columns.Item(iCols).Width & "','" & sHeaderText & "','" & PGrid.Columns.Item(iCols).Visible & "','" & PGrid.Columns.Item(iCols).DisplayIndex & "')") And bResults
            Else
                bResults = General_Class.Cmd_Execute("Update GridAdjustment Set Width='" & PGrid.Columns.Item(iCols).Width & "' Where Field='" & sColName & "' And GridName='" & sGridName & "'") And bResults
            End If
        Next
        Dim iCount As Integer = 0
        For Each conName As String In {"TDate", "TAccount", "TPricelist", "TDoctor", "TPatient", "TTowardsvno", "TInvoice", "TSalesman", "TBatchNo", "TQuantity", "TRate", "TMRP", "TDiscount"}
            ' Each header field has a P control and an L label named after the field without its
            ' leading T, e.g. TDate uses PDate and LDate. The stored Field keeps the T.
            Dim sFname As String = conName.Substring(1)
            Dim iWidth As Integer = HeaderControls.Item("P" + sFname).Width
            Dim bVisible As Boolean = HeaderControls.Item("P" + sFname).Visible
            Dim sLabelName As String = SqlText(HeaderControls.Item("L" + sFname).Text)
            Dim iLabelWidth As Integer = HeaderControls.Item("L" + sFname).Width
            sFname = SqlText(conName)
            If General_Class.SingleInteger("Select Count(*) From HeaderAdjustment Where Field='" & sFname & "' And HeaderName='" & sGridName & "'", False) = 0 Then
                bResults = General_Class.Cmd_Execute("INSERT INTO HeaderAdjustment(HeaderName,Field,Width,Visiblity,LabelName,LabelWidth)Values('" & sGridName & "','" & sFname & "','" & iWidth & "','" & bVisible & "','" & sLabelName & "','" & iLabelWidth & "')") And bResults
            Else
                bResults = General_Class.Cmd_Execute("Update HeaderAdjustment Set Width='" & iWidth & "',Visiblity='" & bVisible & "',LabelName='" & sLabelName & "',LabelWidth='" & iLabelWidth & "' Where  Field='" & sFname & "' And HeaderName='" & sGridName & "'") And bResults
            End If
            ' The list has 13 names, so this exit at index 12 comes after the last name is stored,
            ' and every name is saved.
            If iCount = 12 Then Exit For
            iCount += 1
        Next
        If bResults = True Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal; Nothing becomes an
    ''' empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal sValue As String) As String
        If sValue Is Nothing Then Return ""
        Return sValue.Replace("'", "''")
    End Function


    ''' <summary>
    ''' Reapplies the layout saved by SaveTemplate_Click. Every column is hidden first, so only
    ''' columns with a stored row can show again. Rows are read in Display_At order, so display
    ''' indexes are set from the lowest up.
    ''' </summary>
    Sub Template()
        For colcount As Integer = 0 To PGrid.ColumnCount - 1
            PGrid.Columns(colcount).Visible = False
        Next
        Dim dt As New DataTable
        Dim head As New DataTable
        dt = General_Class.Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At From GridAdjustment Where GridName='" + SqlText(SalesType.Text) + "' Order By Display_At")
        For iCount As Integer = 0 To dt.Rows.Count - 1
            ' A stored field with no matching column, or a value that does not convert, is skipped
            ' without stopping the other columns.
            Try
                PGrid.Columns.Item(dt.Rows(iCount).Item(0)).Width = Val(dt.Rows(iCount).Item(1))
                PGrid.Columns.Item(dt.Rows(iCount).Item(0)).Visible = dt.Rows(iCount).Item(2)
                PGrid.Columns.Item(dt.Rows(iCount).Item(0)).HeaderText = dt.Rows(iCount).Item(3)
                PGrid.Columns.Item(dt.Rows(iCount).Item(0)).DisplayIndex = Val(dt.Rows(iCount).Item(4))
                PGrid.Columns.Item(dt.Rows(iCount).Item(0)).SortMode = DataGridViewColumnSortMode.NotSortable
            Catch ex As Exception
            End Try
        Next
        head = General_Class.Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,LabelWidth From HeaderAdjustment Where HeaderName='" + SqlText(SalesType.Text) + "'")
        ' The header loop has no error handling, so an exception on one row leaves Template with
        ' the later rows unapplied.
        For dc1 As Integer = 0 To head.Rows.Count - 1
            ' Dropping the field's first character gives the P and L control names, mirroring
            ' SaveTemplate_Click.
            Dim Name As String = head.Rows(dc1).Item(0).ToString.Substring(1)
            HeaderControls.Item("P" + Name).Width = Val(head.Rows(dc1).Item("Width"))
            HeaderControls.Item("P" + Name).Visible = Val(head.Rows(dc1).Item("Visiblity"))
            HeaderControls.Item("L" + Name).Visible = Val(head.Rows(dc1).Item("Visiblity"))
            HeaderControls.Item("L" + Name).Text = head.Rows(dc1).Item("LabelName")
            HeaderControls.Item("L" + Name).Width = Val(head.Rows(dc1).Item("LabelWidth"))
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNEdit.Click

        If BTNEdit.Visible = False Then Exit Sub
        ' Edit mode puts the current cell on the grid's new row, in the Barcode column if it is
        ' visible, else in Product. Any error, e.g. when the grid has no new row, is ignored.
        Mode = "EDIT"
        ENABLE("EDIT")
        sender = TAccount
        Try
            If Barcode.Visible = True Then
                PGrid.CurrentCell = PGrid.Rows(PGrid.NewRowIndex).Cells("Barcode")
            ElseIf Product.Visible = True Then
                PGrid.CurrentCell = PGrid.Rows(PGrid.NewRowIndex).Cells("Product")
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Loads the voucher in TInvoice through VIEWRowAdd. Only when ViewData is still False
    ''' afterwards are the controls switched to view state and the VNo box locked.
    ''' </summary>
    Public Sub ViewDataInfo()
        ViewData = False
        VIEWRowAdd(TABLE, TInvoice.Text, "")
        If ViewData = False Then
            ENABLE("VIEW")
            ENABLE()
            TInvoice.Enabled = False
        End If
    End Sub

    Private Sub DELETEStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        If BTNDELETE.Visible = False Then Exit Sub
        Dim bResults As Boolean = False
        ' Deleting needs the password of an ADMIN or MANAGER user and then a confirmation. A wrong
        ' password also resets the form, while cancelling the password dialog changes nothing.
        If PASSWORDFORM.ShowDialog = Windows.Forms.DialogResult.OK Then
            If General_Class.SingleInteger("select Count(*) from Master_User Where UserType IN ('ADMIN','MANAGER') And Password='" & PASSWORDFORM.TextBox1.Text.Replace("'", "''") & "'", False) <> 0 Then
                If MsgBox("Confirm To Delete This " & TInvoice.Text & " Voucher?", MsgBoxStyle.YesNo) = vbYes Then
                    ' Body lines are deleted first, and the header only after they delete without
                    ' error.
                    bResults = General_Class.Cmd_Execute("Delete From " + TABLE + "_Body Where VNo='" & TInvoice.Text.Replace("'", "''") & "'")
                    If bResults = True Then bResults = General_Class.Cmd_Execute("Delete From " + TABLE + "_Header Where VNo='" & TInvoice.Text.Replace("'", "''") & "'")
                    If bResults = True Then
                        MsgBox("Deleted Successfully")
                        NewSales_Click(sender, e, True, False)
                    Else
                        MsgBox("Try Again! Delete Failed")
                    End If
                End If
            Else
                MsgBox("Wrong Password! Can't Delete It")
                NewSales_Click(sender, e, True, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancel resets the controls to their cancel state and then starts a new voucher.
    ''' </summary>
    Private Sub CancelStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNCancel.Click
        ENABLE("CANCEL")
        NewSales_Click(sender, e, True, False)
    End Sub

    Private Sub RePrintToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNReprint.Click
        If BTNReprint.Visible = False Then Exit Sub
        ' Uses the same print call that a save from the Print button makes.
        General_Class.Set_PrintInfo(SalesType.Text, TInvoice.Text, False)
    End Sub
    Private Sub CMSDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMSDelete.Click
        ' Removal fails when there is no current row or when the current row is the uncommitted
        ' new row; that error is ignored.
        Try
            PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index)
        Catch ex As Exception
        End Try
    End Sub


End Class

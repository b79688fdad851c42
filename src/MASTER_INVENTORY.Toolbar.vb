Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Partial Public Class MASTER_INVENTORY
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empties the grid and zeroes the totals, points, net charges and points customer. It also
    ''' blanks the voucher number, which NewSales_Click then sets again.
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
    ''' A Tag of "0" counts as not picked in Check_Relationship and is saved as Null by Tag_ID.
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
    ''' <summary>
    ''' True blocks the save. That happens only for a new voucher, with CREDIT_ALLOW set to 1 and a
    ''' non-zero limit, when balance plus this bill reaches the limit. For example, a limit of 5000,
    ''' a balance of 4200 and a bill of 800 give 5000 &lt;= 5000, so the save is blocked. Edits are
    ''' never checked.
    ''' </summary>
    Function CreditLimit() As Boolean
        If Mode = "NEW" Then
            If MAINFORM.GENERAL_OPTIONS_1("CREDIT_ALLOW") = 1 Then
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
    ''' Serves both Save and Print. The order is validation, credit limit, number, then SaveHeader.
    ''' Only after a successful save do the bill dialog or print, the SMS, and clearing and starting
    ''' a new voucher follow.
    ''' </summary>
    Private Sub BTNSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSave.Click, BTNPrint.Click
        ' ENABLE hides Save and Print in VIEW, so keyboard shortcuts reaching here while viewing
        ' do nothing.
        If sender.Visible = False Or Mode = "VIEW" Then Exit Sub
        If Not Check_Relationship() Then Exit Sub
        If CreditLimit() Then Exit Sub
        If TInvoice.Text = "" Then MsgBox("Invalid VNo") : Exit Sub

        Dim Saved As Boolean = Me.SaveHeader()
        ' "BTNSave" gives "SAVE" and "BTNPrint" gives "PRINT". The keyboard shortcuts rename the
        ' sender to reach the same result.
        Dim savemode As String = sender.Name.ToString.Substring(3).ToUpper
        If Saved Then
            Using BILL As New INVOICE_BILL
                Try
                    BILL.AccessibleName = SalesType.Text
                    BILL.Local_UserID = Val(BTN_Local_UserID.Tag)
                    BILL.AccessibleDefaultActionDescription = savemode
                    BILL.LBillAmount.Text = NetAmountLBL.Text
                    Dim invoice As String = TInvoice.Text
                    LastbillLBL.Text = TInvoice.Text
                    LastbilltimeLBL.Text = Format(Now, "hh:mm tt")
                    BILL.INVOICETEXT.Text = invoice
                    BILL.Tag = TABLE

                    ' With SALESCASHDIALOG set to 1, the bill dialog takes over and receives the
                    ' save mode. Otherwise printing happens here, only in PRINT mode.
                    If MAINFORM.GENERAL_OPTIONS_1("SALESCASHDIALOG") = 1 Then
                        If BILL.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            LastbilltimeLBL.Text = "Rs." & BILL.LRoundedNetamount.Text & ";Time:" & Format(Now, "hh:mm tt")
                        End If
                    Else
                        If savemode = "PRINT" Then
                            Set_PrintInfo(SalesType.Text, TInvoice.Text, False)
                        End If
                        LastbilltimeLBL.Text = "Rs." & NetAmountLBL.Text & ";Time:" & Format(Now, "hh:mm tt")
                    End If
                    ' Action was set by SaveHeader to "insert" or "update".
                    Send_sms(SalesType.Text, Action, TInvoice.Text)
                Catch ex As Exception
                    MsgBox(ex.Message)
                Finally

                End Try
                Footerclear()
            End Using

            NewSales_Click(sender, e, True)

        End If




    End Sub
    ''' <summary>
    ''' Saves the grid and header layout under the voucher type (SalesType.Text). New grid columns
    ''' store width, caption, visibility and display position; existing ones update only their
    ''' width. Header fields are inserted or fully updated. Any failed command makes the final
    ''' message report failure.
    ''' </summary>
    Private Sub SaveTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        Dim TemplateSaved As Boolean = True
        Dim i As Integer = 0
        For n As Integer = 0 To PGrid.ColumnCount - 1
            If SingleInteger("Select Count(*) From GridAdjustment Where Field='" & PGrid.Columns(n).Name.Replace("'", "''") & "' And GridName='" & SalesType.Text.Replace("'", "''") & "'") = 0 Then
                ' Cmd_Execute is the first operand of And, so each command runs even after an
                ' earlier failure.
                TemplateSaved = Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at)Values('" & SalesType.Text.Replace("'", "''") & "','" & PGrid.Columns(n).Name.Replace("'", "''") & "','" & PGrid.Columns(n).Width & "','" & PGrid.Columns(n).HeaderText.Replace("'", "''") & "','" & PGrid.Columns(n).Visible & "','" & PGrid.Columns(n).DisplayIndex & "')") And TemplateSaved
            Else
                TemplateSaved = Cmd_Execute("Update GridAdjustment Set Width='" & PGrid.Columns(n).Width & "' Where Field='" & PGrid.Columns(n).Name.Replace("'", "''") & "' And GridName='" & SalesType.Text.Replace("'", "''") & "'") And TemplateSaved
            End If
        Next
        i = 0
        ' These are Header_Fields with "T" in front. Substring(1) gives the HeaderControls key,
        ' while the full name is stored as Field and Template strips the "T" again.
        Dim controlnames() As String = {"TDate", "TAccount", "TPricelist", "TDoctor", "TPatient", "TTowardsvno", "TInvoice", "TSalesman", "TBatchNo", "TQuantity", "TRate", "TMRP", "TDiscount"}
        For j As Integer = 0 To controlnames.Length - 1
            Dim Field As String = controlnames(j).Substring(1)

            Dim InputWidth As Integer = HeaderControls("P" & Field).Width
            Dim Visiblity As Boolean = HeaderControls("P" & Field).Visible
            Dim LabelName As String = HeaderControls("L" & Field).Text
            Dim LabelWidth As Integer = HeaderControls("L" & Field).Width
            Field = controlnames(j)
            If SingleInteger("Select Count(*) From HeaderAdjustment Where Field='" & Field.Replace("'", "''") & "' And HeaderName='" & SalesType.Text.Replace("'", "''") & "'") = 0 Then
                TemplateSaved = Cmd_Execute("INSERT INTO HeaderAdjustment(HeaderName,Field,Width,Visiblity,LabelName,LabelWidth)Values('" & SalesType.Text.Replace("'", "''") & "','" & Field.Replace("'", "''") & "','" & InputWidth & "','" & Visiblity & "','" & LabelName.Replace("'", "''") & "','" & LabelWidth & "')") And TemplateSaved
            Else
                TemplateSaved = Cmd_Execute("Update HeaderAdjustment Set Width='" & InputWidth & "',Visiblity='" & Visiblity & "',LabelName='" & LabelName.Replace("'", "''") & "',LabelWidth='" & LabelWidth & "' Where  Field='" & Field.Replace("'", "''") & "' And HeaderName='" & SalesType.Text.Replace("'", "''") & "'") And TemplateSaved
            End If
            If i = 12 Then Exit For
            i = i + 1
        Next


        If TemplateSaved = True Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub
    ''' <summary>
    ''' Hides every column, then shows only the columns listed in GridAdjustment for this voucher
    ''' type. Columns with no stored row stay hidden. A row naming an unknown column or holding a
    ''' bad value is skipped by the empty Catch.
    ''' </summary>
    Sub Template()
        Dim i As Integer = 0
        For i = 0 To PGrid.ColumnCount - 1
            PGrid.Columns(i).Visible = False
        Next
        Dim data As New DataTable
        Dim Headerdata As New DataTable
        ' A null Visiblity reads as 'True'. Ordering by Display_At sets the display positions from
        ' lowest to highest.
        data = Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At From GridAdjustment Where GridName='" & SalesType.Text.Replace("'", "''") & "' Order By Display_At")

        For i = 0 To data.Rows.Count - 1
            Try
                PGrid.Columns(data.Rows(i)(0)).Width = Val(data.Rows(i)(1))
                PGrid.Columns(data.Rows(i)(0)).Visible = data.Rows(i)(2)
                PGrid.Columns(data.Rows(i)(0)).HeaderText = data.Rows(i)(3)
                PGrid.Columns(data.Rows(i)(0)).DisplayIndex = Val(data.Rows(i)(4))
                PGrid.Columns(data.Rows(i)(0)).SortMode = DataGridViewColumnSortMode.NotSortable
            Catch ex As Exception

            End Try
        Next

        Headerdata = Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,LabelWidth From HeaderAdjustment Where HeaderName='" & SalesType.Text.Replace("'", "''") & "'")

        For i = 0 To Headerdata.Rows.Count - 1
            ' Field holds the control name, for example "TDate". Dropping the "T" gives the key
            ' that Load filled in HeaderControls before calling Template.
            Dim Field As String = Headerdata.Rows(i)(0).ToString.Substring(1)
            HeaderControls("P" & Field).Width = Val(Headerdata.Rows(i)("Width"))
            HeaderControls("P" & Field).Visible = Val(Headerdata.Rows(i)("Visiblity"))
            HeaderControls("L" & Field).Visible = Val(Headerdata.Rows(i)("Visiblity"))
            HeaderControls("L" & Field).Text = Headerdata.Rows(i)("LabelName")
            HeaderControls("L" & Field).Width = Val(Headerdata.Rows(i)("LabelWidth"))
        Next
        Try
            ' For a cashier with SET_ENABLE_QTY_ONLY_CASHIER set to 1, the rate and net amount
            ' columns cannot be edited. The Catch covers a column missing from the grid.
            If MAINFORM.GENERAL_OPTIONS_1("SET_ENABLE_QTY_ONLY_CASHIER") = 1 And MAINFORM.Usertype.Text.ToLower = "cashier" Then
                PGrid.Columns("SalesRate").ReadOnly = True
                PGrid.Columns("Inclrate").ReadOnly = True
                PGrid.Columns("NetAmount").ReadOnly = True
            Else
                PGrid.Columns("SalesRate").ReadOnly = False
                PGrid.Columns("Inclrate").ReadOnly = False
                PGrid.Columns("NetAmount").ReadOnly = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Needs an ADMIN or MANAGER password and a confirmation before any change. Mode EDIT shows
    ''' Save and Print again, and focus goes to the first visible box in the order below.
    ''' </summary>
    Private Sub EditToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNEdit.Click

        'Check Rights

        If PASSWORDFORM.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            If SingleInteger("select Count(*) from Master_User Where UserType IN ('ADMIN','MANAGER') And Password='" & PASSWORDFORM.TextBox1.Text.Replace("'", "''") & "'") <> 0 Then
                If MsgBox("Confirm To Edit This " & TInvoice.Text & " Voucher?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' Edit is visible only in VIEW, so this blocks editing of a voucher that is not loaded.
        If Not BTNEdit.Visible Then Exit Sub
        Mode = "EDIT"
        ENABLE("EDIT")
        If TAccount.Visible Then TAccount.Focus() : Exit Sub
        If TBatchNo.Visible Then TBatchNo.Focus() : Exit Sub
        If TPricelist.Visible Then TPricelist.Focus() : Exit Sub
        If TSalesman.Visible Then TSalesman.Focus() : Exit Sub
        If TDoctor.Visible Then TDoctor.Focus() : Exit Sub
        If TPatient.Visible Then TPatient.Focus() : Exit Sub
        If PGrid.Visible Then PGrid.Focus() : Exit Sub

    End Sub

    ''' <summary>
    ''' Once left, the voucher number cannot be typed again until ViewDataInfo enables it.
    ''' </summary>
    Private Sub TInvoice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TInvoice.Leave
        TInvoice.Enabled = False
    End Sub
    ''' <summary>
    ''' If ViewData is still False after VIEWRowAdd, the form switches to VIEW. When it is True, a
    ''' number of the form prefix-number that is below the prefix's highest stored number can be
    ''' kept as a blank voucher; otherwise a new voucher starts.
    ''' </summary>
    Sub ViewDataInfo()
        TInvoice.Enabled = False
        ViewData = False
        TInvoice.Text = TInvoice.Text.ToUpper
        VIEWRowAdd(TABLE, TInvoice.Text, "")
        Dim nonBlank As Boolean = False
        If ViewData Then
            If TInvoice.Text.Contains("-") Then
                Try
                    Dim part() As String = TInvoice.Text.Split("-")
                    ' The part after "-" must be a non-zero whole number. For example, "SI-15"
                    ' with a highest stored 20 asks; "SI-25" starts a new voucher.
                    If part(0) <> "" And Val(part(1)) <> 0 And Val(part(1)) - CInt(Val(part(1))) = 0 Then
                        Dim MaxNumber As Integer = SingleInteger("select MAX(CONVERT(BIGINT,DBO.REMOVECHAR(VNO))) from " & TABLE & "_HEADER WHERE VNO LIKE '" & part(0).Replace("'", "''") & "%'")
                        If Val(part(1)) < MaxNumber Then
                            If MsgBox("Blank Voucher, Do You Need " & TInvoice.Text & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then ViewData = False
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
        If Not ViewData Then
            ENABLE("VIEW")
            ENABLE()
            TInvoice.Enabled = False
            Exit Sub
        Else
            NewSales_Click(Nothing, Nothing, True)
        End If
        TInvoice.Enabled = True
    End Sub
    ''' <summary>
    ''' Needs Delete visible (VIEW mode), an ADMIN or MANAGER password and a confirmation. Net
    ''' charges, body and header are deleted in that order, each only if the one before succeeded.
    ''' </summary>
    Private Sub DELETEStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        If Not BTNDELETE.Visible Then Exit Sub
        Dim Deleted As Boolean = False
        If PASSWORDFORM.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            If SingleInteger("select Count(*) from Master_User Where UserType IN ('ADMIN','MANAGER') And Password='" & PASSWORDFORM.TextBox1.Text.Replace("'", "''") & "'") <> 0 Then

                If MsgBox("Confirm To Delete This " & TInvoice.Text & " Voucher?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Deleted = Cmd_Execute("Delete From Netcharges_Body Where VNo='" & TInvoice.Text.Replace("'", "''") & "'")
                    If Deleted Then Deleted = Cmd_Execute("Delete From " & TABLE & "_Body Where VNo='" & TInvoice.Text.Replace("'", "''") & "'")
                    If Deleted Then Deleted = Cmd_Execute("Delete From " & TABLE & "_Header Where VNo='" & TInvoice.Text.Replace("'", "''") & "'")
                    If Not Deleted Then MsgBox("Try Again! Failed") : Exit Sub
                    MsgBox("Deleted Successfully")
                    ' Tells Send_sms the voucher was deleted.
                    Action = "delete"
                    Send_sms(SalesType.Text, Action, TInvoice.Text)
                    NewSales_Click(sender, e, True)
                Else
                    Exit Sub
                End If
            Else
                ' A wrong password also drops the loaded voucher and starts a new one.
                MsgBox("Wrong Password! Can't Delete It")
                NewSales_Click(sender, e, True)
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' "CANCEL" is not "VIEW", so Save and Print show before the new voucher starts.
    ''' </summary>
    Private Sub CancelStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNCancel.Click
        ENABLE("CANCEL")
        NewSales_Click(sender, e, True)
    End Sub

    Private Sub RePrintToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNReprint.Click
        ' Reprints only a number that exists in this table's header.
        If SingleInteger("Select count(*) from " & TABLE & "_Header where vno='" & TInvoice.Text.Replace("'", "''") & "'") = 0 Then MsgBox("Bill No Not Available For Reprint?") : Exit Sub
        If Not BTNReprint.Visible Then Exit Sub
        Set_PrintInfo(SalesType.Text, TInvoice.Text, True)
    End Sub

    Private Sub CMSDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMSDelete.Click
        Try
            ' Errors are ignored, such as having no current row or trying to remove the grid's
            ' uncommitted new row.
            PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index)
        Catch ex As Exception

        End Try
    End Sub


End Class

' Handles purchase-form actions: choosing a reference voucher number and date, inserting a blank
' grid row, relaying the New and Search buttons, and recording how a purchase return's amount is
' set against bills. Purchase_Return first clears the voucher's existing adjustment rows, then
' opens the adjustment dialog and writes one row for each nonzero grid line.
Imports System.Data.SqlClient
Partial Public Class Master_Purchase_SUPERMART
    Inherits System.Windows.Forms.Form

    Private Sub BTNGrnvoucher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label21.Click
        ' InputBox returns an empty string on Cancel, so cancelling clears RefVNO.
        Dim NewVNo As String = InputBox("ENTER VNO:", "PURCHASE VNO", Me.RefVNO.Text)
        Me.RefVNO.Text = NewVNo
        Using RefDatePicker As New DATESEARCH
            Dim V() As String
            Try
                ' RefDate is read as day/month/year and reordered to month/day/year for CDate;
                ' text that doesn't split into three parts fails, and the empty Catch leaves the
                ' calendar at its default.
                V = Me.RefDate.Text.Split("/")
                RefDatePicker.MCalender.SetDate(CDate(V(1) & "/" & V(0) & "/" & V(2)))
            Catch ex As Exception
            End Try
            If RefDatePicker.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.RefDate.Text = Format(RefDatePicker.MCalender.SelectionStart.Date, "dd/MM/yyyy")
            End If
        End Using
    End Sub
    Private Sub IToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNInsert.Click
        Try
            ' This inserts one row above the current row; with no current row the exception is
            ' swallowed and nothing changes.
            Me.PGrid.Rows.Insert(Me.PGrid.CurrentRow.Index, 1)
        Catch ex As Exception
        End Try
    End Sub

    Sub Purchase_Return(ByVal VNO As String, ByVal AMOUNT As Decimal)
        If TABLE.ToLower = "purchasereturn" Then
            ' Accounts of type 1 get no return adjustment at all.
            If SingleInteger("Select AccountType from Master_Account Where ID='" & Replace(CStr(Me.TAccount.Tag), "'", "''") & "'", False) = 1 Then
                Exit Sub
            End If
            ' Deleting first means saving the same voucher again replaces its adjustments instead
            ' of duplicating them; the dialog opens only if the delete succeeds.
            If Cmd_Execute("DELETE FROM RETURNBILLADJUSTMENT_BODY WHERE VNO='" & Replace(VNO, "'", "''") & "'") Then
                Using AdjustmentDialog As New MASTER_RETURNADJUSTMENTS
                    AdjustmentDialog.TVNo.Text = VNO
                    AdjustmentDialog.TBILLAMOUNT.Text = AMOUNT
                    AdjustmentDialog.PARTICULAR = "PURCHASE"
                    AdjustmentDialog.MODES = "DEBIT"
                    If AdjustmentDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim TVNO As String
                        Dim LineAmount As String
                        For i As Integer = 0 To AdjustmentDialog.PGrid.Rows.Count - 1
                            TVNO = AdjustmentDialog.PGrid.Rows(i).Cells("VNo").Value
                            ' Val turns a blank or non-numeric cell into 0, so that line is
                            ' skipped below.
                            LineAmount = CStr(Val(AdjustmentDialog.PGrid.Rows(i).Cells("Amount").Value))
                            If LineAmount <> 0 Then
                                ' The account and date come from subqueries on
                                ' Purchasereturn_Header, so the header row for this VNo must
                                ' already exist.
                                Cmd_Execute("INSERT INTO RETURNBILLADJUSTMENT_BODY(VNO,ACCOUNT,TOWARDSVNO,AMOUNT,TYPE,MODE,date)" _
                                    & "VALUES('" & Replace(VNO, "'", "''") & "',(SELECT account from Purchasereturn_Header  where VNo='" & Replace(VNO, "'", "''") & "'),'" & Replace(TVNO, "'", "''") & "'," & LineAmount & ",'PURCHASERETURN','DEBIT',(SELECT date from Purchasereturn_Header  where VNo='" & Replace(VNO, "'", "''") & "'))")
                            End If
                        Next
                    End If
                End Using
            End If
        End If
    End Sub

    Private Sub BTNNew_ClickRelay(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNNew.Click
        NewSales_Click(sender, e, True, False)
    End Sub

    Private Sub BTNSearch_ClickRelay(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSearch.Click
        BTNSearch_Click(sender, e, "")
    End Sub
End Class

' Event handlers for a purchase entry form. They add sales order or delivery note rows for the
' chosen account into the product grid, print barcodes from that grid, confirm row deletes, colour
' entry boxes on focus, open product or batch editing, and set or search by an estimated net
' amount. The order and delivery searches need a nonzero account id in TAccount.Tag.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class Master_Purchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callers may pass Str, a name containing "order" or "delivery", in place of a sender;
    ''' otherwise the clicked button's name chooses the table.
    ''' </summary>
    Private Sub BTNOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal Str As String = "") Handles BTNOrder.Click, BTNDelivery.Click
        Using OrderSearch As SEARCHDIALOG = New SEARCHDIALOG
        If Str = "" Then Str = sender.Name
        If IsDBNull(TAccount.Tag) Then TAccount.Tag = 0
        ' If the account id is zero, or is text that Val reads as zero, the handler ends before
        ' any dialog opens.
        If 0 = Val(TAccount.Tag) Then Exit Sub
        If Str.ToLower.Contains("order") Then
            OrderSearch.Tag = "salesorder" : OrderSearch.Table_Name = "salesorder" : OrderSearch.AccessibleName = TAccount.Tag
        ElseIf Str.ToLower.Contains("delivery") Then
            OrderSearch.Tag = "deliverynote" : OrderSearch.Table_Name = "deliverynote" : OrderSearch.AccessibleName = TAccount.Tag
        End If
        If OrderSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' VIEWRowAdd gets the table, the text chosen in the dialog and the tag, and then the
            ' grid takes focus.
            VIEWRowAdd(OrderSearch.Table_Name, OrderSearch.SEARCHTXT.Text, OrderSearch.Tag) : PGrid.Focus()
        End If
        End Using
    End Sub
    Private Sub BTNBarcodePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNBarcodePrint.Click
        Using BarcodeDialog As New BARCODE_PRINT
            BarcodeDialog.DGV = PGrid
            BarcodeDialog.TITLELabel.Text = SalesType.Text
            If BarcodeDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            End If
        End Using
    End Sub
    Private Sub PGrid_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles PGrid.UserDeletingRow
        ' Answering No cancels the delete, so the grid keeps the row.
        If MsgBox("Confirm To Delete This Row?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then e.Cancel = True : Exit Sub
    End Sub
    ''' <summary>
    ''' This handler and the Leave handler below must list the same boxes, or a box keeps its
    ''' highlight after losing focus.
    ''' </summary>
    Private Sub BatchNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TTowardsvno.GotFocus, TBatchNo.GotFocus, TQuantity.GotFocus, TRate.GotFocus, TMRP.GotFocus, TDiscount.GotFocus, TInvoice.GotFocus, TAccount.GotFocus, TPricelist.GotFocus, TSalesman.GotFocus, TDoctor.GotFocus, TPatient.GotFocus
        sender.BackColor = Color.NavajoWhite : sender.ForeColor = Color.Blue
    End Sub
    Private Sub TBatchNo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TTowardsvno.Leave, TBatchNo.Leave, TQuantity.Leave, TRate.Leave, TMRP.Leave, TDiscount.Leave, TInvoice.Leave, TAccount.Leave, TPricelist.Leave, TSalesman.Leave, TDoctor.Leave, TPatient.Leave
        sender.BackColor = Color.Azure : sender.ForeColor = Color.Black
    End Sub
    Private Sub Master_Purchase_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Set_accFOCUS("TDate", False)
    End Sub
    Private Sub EditProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditProduct.Click, EditBatch.Click
        Try
            ' Stops on the uncommitted new row; if there is no current row, the exception path
            ' also exits.
            If PGrid.NewRowIndex = PGrid.CurrentRow.Index Then Exit Sub
        Catch ex As Exception : Exit Sub : End Try
        Select Case sender.Name
            Case "EditProduct"
                Call General_Class.Goto_Info("EditProduct", PGrid.CurrentRow.Cells("Product").Value, CInt(Val(BTN_Local_UserID.Tag)))
            Case "EditBatch"
                Call General_Class.Goto_Info("EditBatch", PGrid.CurrentRow.Cells("BatchNo").Value, CInt(Val(BTN_Local_UserID.Tag)))
        End Select
    End Sub

    Private Sub BTN_Estimate_Netamount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Estimate_Netamount.Click
        ' Prompts again while the input is negative, so "-5" asks again. Cancel returns empty
        ' text, which Val reads as 0, so the label is set to empty.
        While True
            Dim str As String = InputBox("Enter Estimate Amount", "Netamount")
            If Val(str) >= 0 Then EstNetamountLBL.Text = str : Exit While
        End While
    End Sub
    Private Sub BTN_SearchInvalidPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SearchInvalidPurchase.Click
        ' Adds a filter for purchases whose estimate and net amount differ after rounding up,
        ' skipping those with no estimate. For example, 99.5 against 101 gives 100 and 101, so
        ' that purchase is listed.
        BTNSearch_Click(sender, e, " AND (CEILING(ISNULL(ESTIMATEVALUE,0))<>CEILING(NETAMOUNT)) AND ISNULL(CEILING(ESTIMATEVALUE),0)<>0")
    End Sub

End Class

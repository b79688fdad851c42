' Handles the physical-stock form's dialog-driven actions: searching saved records for the chosen
' date, picking the date and the supplier, printing barcodes from the grid, and opening product or
' batch editors for the current grid row. Each handler opens a modal dialog in a Using block and
' reads its result only when it returns OK, then writes back into form state such as DateValue,
' Mode, TAccount and the grid. The search path sets Mode and the form's AccessibleName and
' AccessibleDescription before calling Goto_Edit, so that call receives a view request keyed by
' the selected text.
Imports CarlosAg.ExcelXmlWriter

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Windows.Forms.ListView

Partial Public Class Master_Physicalstock
    Inherits System.Windows.Forms.Form


    Private Sub BTNSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal Search As String = "") Handles BTNSearch.Click
        ' A RowCount of 1 means only the grid's new-row placeholder remains, so searching is
        ' refused while entered rows are still unsaved.
        If PGrid.RowCount <> 1 Then MsgBox("Please Cancel/Save Records...") : Exit Sub
        Using SearchDlg As New SEARCHDIALOG
            SearchDlg.Table_Name = TABLE + "_HEADER"
            SearchDlg.Tag = "INVOICE"
            ' This filter limits the search to header records dated on DateValue, formatted as
            ' MM/dd/yyyy.
            SearchDlg.AccessibleDescription = " AND DATE='" & Format(DateValue, "MM/dd/yyyy") & "'"
            If SearchDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.AccessibleName = "VIEW"
                Mode = "VIEW"
                Me.AccessibleDescription = SearchDlg.SEARCHTXT.Text
                Goto_Edit(sender, e)
                ' Only AccessibleName is cleared after loading; Mode stays "VIEW".
                Me.AccessibleName = ""
            End If
        End Using
    End Sub

    Private Sub PGrid_MouseEnter(sender As System.Object, e As System.EventArgs) Handles PGrid.MouseEnter
        ' Marks the grid, not the header, as the active input area and tells MAINFORM which
        ' inventory form is current through this form's Tag.
        HeaderIn = False
        MAINFORM.Current_Grid_Form = "INVENTORY"
        MAINFORM.InventoryFNO = Me.Tag
    End Sub


    Private Sub BTNBarcodePrint_Click(sender As System.Object, e As System.EventArgs) Handles BTNBarcodePrint.Click
        Using BarcodePrint As New BARCODE_PRINT
            Try
                ' Any exception while formatting the date is ignored, so the dialog still opens
                ' without a packing date.
                BarcodePrint.Packingdate = Format(DateValue, "dd/MM/yyyy")
            Catch ex As Exception

            End Try
            ' The dialog gets a reference to this grid and prints from its rows.
            BarcodePrint.DGV = PGrid
            BarcodePrint.TITLELabel.Text = Salestype.Text
            If BarcodePrint.ShowDialog = Windows.Forms.DialogResult.OK Then


            End If
        End Using
    End Sub

    Private Sub PGrid_UserDeletingRow(sender As Object, e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles PGrid.UserDeletingRow
        If MsgBox("Confirm To Delete This Row?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub Master_Physicalstock_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        PGrid.Focus()
    End Sub

    Private Sub EditProduct_Click(sender As System.Object, e As System.EventArgs) Handles EditProduct.Click, EditBatch.Click
        Try
            ' Exits on the new-row placeholder; with no current row, CurrentRow is Nothing and the
            ' exception path also exits.
            If PGrid.NewRowIndex = PGrid.CurrentRow.Index Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
        ' One handler serves both menu items, so the branch is chosen by the sender's control
        ' name.
        Select Case sender.Name
            Case "EditProduct"
                Goto_Info("EditProduct", PGrid.CurrentRow.Cells("Product").Value, Val(BTN_Local_UserID.Tag))
            Case "EditBatch"
                Goto_Info("EditBatch", PGrid.CurrentRow.Cells("BatchNo").Value, Val(BTN_Local_UserID.Tag))
                ' After the batch editor closes, the row's batch is re-applied from the cell's
                ' Tag; Val turns a blank quantity into 0.
                Call Grid_Row_BatchAdd_Only(PGrid.CurrentRow.Cells("BatchNo").Tag, "Grid", Val(PGrid.CurrentRow.Cells("Quantity").Value))

        End Select
    End Sub

    Private Sub TDate_Click(sender As System.Object, e As System.EventArgs) Handles TDate.Click
        If MAINFORM.Usertype.Text <> "ADMIN" Then
            ' Only non-admin users are blocked, and only while this option equals 1.
            If MAINFORM.GENERAL_OPTIONS_1("SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER") = 1 Then Exit Sub
        End If
        Using ADATE As New DATESEARCH
            If ADATE.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' TDate shows a long display string, while DateValue holds the date that the
                ' search and barcode printing use.
                TDate.Text = Format(ADATE.MCalender.SelectionStart.Date, "dddd,  dd , MMMM,  yyyy")
                DateValue = ADATE.MCalender.SelectionStart.Date
            End If
        End Using
    End Sub

    Private Sub TAccount_Click(sender As System.Object, e As System.EventArgs) Handles TAccount.Click
        Using SEARCH As New SEARCHDIALOG
            SEARCH.Tag = "ACCOUNT"
            SEARCH.TITLELabel.Text = "SUPPLIER"
            SEARCH.AccessibleDescription = " AND accounttype IN (3,4)"
            If SEARCH.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Quotes are doubled for the SQL literal; an Id of 0 means no account has that
                ' name, so the supplier editor opens pre-filled with the typed name.
                If SingleInteger("Select Id from Master_Account Where Name='" & SEARCH.SEARCHTXT.Text.Replace("'", "''") & "'", False) = 0 Then
                    Call EDIT_ACCOUNT(TAccount, 0, "SUPPLIER", 4, SEARCH.SEARCHTXT.Text)
                Else
                    TAccount.Text = SEARCH.SEARCHTXT.Text
                    TAccount.Tag = SingleInteger("Select Id from Master_Account Where Name='" & SEARCH.SEARCHTXT.Text.Replace("'", "''") & "'", False)
                End If
                ' Each of the three info lines comes from its own query by the Id stored in
                ' TAccount.Tag.
                LAcccountinformation.Text = SingleString("Select FullName from Master_Account Where ID='" & TAccount.Tag & "'") & vbNewLine
                LAcccountinformation.Text += SingleString("Select Address1 from Master_Account Where ID='" & TAccount.Tag & "'") & vbNewLine
                LAcccountinformation.Text += SingleString("Select City from Master_Account Where ID='" & TAccount.Tag & "'") & vbNewLine
            End If
        End Using
    End Sub

End Class

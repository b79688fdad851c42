' Handles the net charges of an invoice form, along with its settings, search, order and delivery
' pulls, and reprint buttons. Charge lines are kept as one delimited string in
' NetchargeLBL.AccessibleDescription from the time they are edited until they are saved.
' Load_Netcharges builds that string from the stored rows and hands it to the charges dialog. The
' click handler rebuilds the string from the dialog's grid. Save_Netcharges then replaces the
' stored rows with it and clears it only once the save succeeds, so that string is the state all
' three methods share.
Imports System.Data.SqlClient
Partial Public Class MASTER_INVENTORY
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads TEMP_SETTINGS.TXT from the program folder and applies the keys it knows, which here is
    ''' only BENEFIT_SEARCH. Any exception, such as a missing file or an entry with no comma, is
    ''' swallowed and leaves the settings as they were.
    ''' </summary>
    Sub Load_Tempsettings()
        Dim SR As System.IO.StreamReader
        Dim DataIn As String
        Try
            SR = New System.IO.StreamReader(Application.StartupPath & "\TEMP_SETTINGS.TXT")
            DataIn = SR.ReadToEnd
            If DataIn Is Nothing Then
                Exit Sub
            End If
            Dim Entries() As String
            Dim Pair() As String
            ' Entries take the form "KEY,value;", so "BENEFIT_SEARCH,1;" splits into
            ' "BENEFIT_SEARCH,1" and an empty tail.
            Entries = DataIn.Split(";")
            Dim I As Integer
            ' Stopping at Length - 2 skips the piece after the last ";", which is empty when the
            ' file ends with a separator.
            For I = 0 To Entries.Length - 2
                Pair = Entries(I).Split(",")
                Select Case Pair(0)

                    Case "BENEFIT_SEARCH"
                        BENEFIT_SEARCH = Val(Pair(1))
                        ' BENEFIT is shown only when the file sets 1 and exactly one
                        ' General_Settings row enables BENEFIT_SEARCH. Either condition alone
                        ' hides it.
                        If BENEFIT_SEARCH = 1 And SingleInteger("SELECT COUNT(*)  FROM General_Settings  WHERE Description ='BENEFIT_SEARCH' AND VALUE1=1", False) = 1 Then
                            BENEFIT.Visible = True
                        Else
                            BENEFIT.Visible = False
                        End If

                End Select

            Next

            SR.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Refreshing reruns the whole form Load handler rather than a narrower reload.
    ''' </summary>
    Private Sub BTN_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Refresh.Click
        MASTER_INVENTORY_Load(sender, e)
    End Sub
    Private Sub BTNSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSearch.Click
        Using p = New SEARCHDIALOG
            p.Table_Name = TABLE & "_HEADER"
            p.Tag = "INVOICE"
            ' This SQL fragment limits the search to header rows dated on the form's current date.
            p.AccessibleDescription = " AND DATE='" & Format(TDate.Value, "MM/dd/yyyy") & "'"
            If p.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The "VIEW" AccessibleName is set only for the duration of the Goto_Edit call and
                ' is cleared afterwards.
                Me.AccessibleName = "VIEW"
                Mode = "VIEW"
                Me.AccessibleDescription = p.SEARCHTXT.Text
                Goto_Edit(sender, e)
                Me.AccessibleName = ""
            End If
        End Using


    End Sub
    Private Sub EditProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditProduct.Click
        Goto_Info("EditProduct", PGrid.CurrentRow.Cells("Product").Value, 0)
    End Sub

    Private Sub PGrid_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PGrid.MouseEnter
        HeaderIn = False
        MAINFORM.Current_Grid_Form = "INVENTORY"
        MAINFORM.InventoryFNO = Me.Tag
    End Sub
    ''' <summary>
    ''' Str lets other code choose the source by name. When it is empty, the clicked button's name
    ''' decides.
    ''' </summary>
    Private Sub BTNOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal Str As String = "") Handles BTNOrder.Click, BTNDelivery.Click
        Dim p As New SEARCHDIALOG

        If Str = "" Then Str = sender.Name
        If IsDBNull(TAccount.Tag) = True Then TAccount.Tag = 0
        ' With no account chosen (Tag DBNull or zero), nothing is shown and the dialog is disposed
        ' at once.
        If 0 = Val(TAccount.Tag) Then p.Dispose() : Exit Sub
        ' "order" is tested first, so a name containing both words opens sales orders. A name
        ' containing neither shows the dialog without a table set.
        If Str.ToLower.Contains("order") Then
            p.Tag = "salesorder"
            p.Table_Name = "salesorder"
            p.AccessibleName = TAccount.Tag
        ElseIf Str.ToLower.Contains("delivery") Then
            p.Tag = "deliverynote"
            p.Table_Name = "deliverynote"
            p.AccessibleName = TAccount.Tag
        End If

        If p.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The picked document number is passed with its table and tag so VIEWRowAdd can pull
            ' that document's rows into the grid.
            VIEWRowAdd(p.Table_Name, p.SEARCHTXT.Text, p.Tag)
            PGrid.Focus()
        End If
        p.Dispose()
    End Sub
    Private Sub BTNNetcharges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNNetcharges.Click
        Dim p As New MASTER_NETCHARGES
        p.TVNo.Text = TInvoice.Text

        p.Tag = Me.Text

        ' The dialog starts from the stored lines, or from the pending unsaved string when none
        ' are stored.
        p.NetchargeLBL.AccessibleDescription = Load_Netcharges()
        If p.ShowDialog = Windows.Forms.DialogResult.OK Then

            NetchargeLBL.AccessibleDescription = ""
            Dim ROWE As Integer
            ' The loop stops before the last grid row, so that row is never written into the
            ' string.
            For ROWE = 0 To p.DGV.RowCount - 2
                ' Rows are joined with "~" and fields with "`" (type, account, amount, Remarks1 to
                ' Remarks6), which is the format Save_Netcharges splits. The account is taken from
                ' the cell's Tag, not its displayed value.
                NetchargeLBL.AccessibleDescription = NetchargeLBL.AccessibleDescription & p.DGV.Rows(ROWE).Cells("type").Value & "`" & p.DGV.Rows(ROWE).Cells("Account").Tag & "`" & p.DGV.Rows(ROWE).Cells("Amount").Value & "`" & p.DGV.Rows(ROWE).Cells("Remarks1").Value & "`" & p.DGV.Rows(ROWE).Cells("Remarks2").Value & "`" & p.DGV.Rows(ROWE).Cells("Remarks3").Value & "`" & p.DGV.Rows(ROWE).Cells("Remarks4").Value & "`" & p.DGV.Rows(ROWE).Cells("Remarks5").Value & "`" & p.DGV.Rows(ROWE).Cells("Remarks6").Value & "~"
            Next
            ' Only the total shown on the form changes here. The lines reach the database only
            ' when Save_Netcharges runs.
            NetchargeLBL.Text = Val(p.NetchargeLBL.Text)
            Summations("")
        End If
        p.Close()
        p.Dispose()
    End Sub
    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, for example it's
    ''' becomes it''s.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function
    Sub Save_Netcharges(ByVal acttype As Integer)
        Dim Saved As Boolean = True
        Try
            ' Points and charges are stored whole or not at all: a refused line keeps what was stored.
            Begin_Save()
            ' Points are rewritten only when a points customer id is held in the Tag.
            If Val(PointsIDLbl.Tag.ToString) <> 0 Then
                Cmd_Execute("Delete From PointsIssue Where VNo='" & SqlText(TInvoice.Text) & "'")
                ' This assignment sets the first value of Saved, which later charge inserts then
                ' combine with.
                Saved = Cmd_Execute("Insert into PointsIssue(VNo,Date,PointsCustomer,Type,Credit,Debit,Amount,Comments )" & _
                        "Values('" & SqlText(TInvoice.Text) & "','" & Format(TDate.Value, "MM/dd/yyyy") & "','" & SqlText(Convert.ToString(PointsIDLbl.Tag)) & "','Sales','" & Val(CPointLbl.Text) & "','" & Val(IPointLbl.Text) & "' ,'" & Val(PointDiscountLBL.Text) & "' ,'' )")
            End If

            ' Stored charge lines are replaced by this string's (VIEWRowAdd loads the stored ones).
            ' An empty string, every line taken out in the dialog, removes them.
            If NetchargeLBL.AccessibleDescription <> "" Then

                Cmd_Execute("Delete from Netcharges_Body Where VNo='" & SqlText(TInvoice.Text) & "'")
                Dim SQL As String = " Insert Into Netcharges_Body(VNo,Contra,Account,Type,Debit,Credit,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6)"
                Dim ChargeLines() As String
                Dim Fields() As String
                Dim I As Integer
                Dim ValuesSql As String
                ' Each charge line is split into fields on "`". Field 0 is "add" or "less"
                ' (case-insensitive), field 1 is the account, and field 2 is the amount. Fields from
                ' index 3 onward are appended in order.
                ChargeLines = NetchargeLBL.AccessibleDescription.Split("~")
                ' Length - 2 skips the empty piece after the trailing "~".
                For I = 0 To ChargeLines.Length - 2
                    ' Values follow the column list: VNo, Contra from SalesType.Tag, Account,
                    ' Type, Debit, Credit, Amount, and then Remarks1 to Remarks6. A line therefore
                    ' needs nine fields to fill all thirteen columns.
                    ValuesSql = " Values ('" & SqlText(TInvoice.Text) & "','" & SqlText(Convert.ToString(SalesType.Tag)) & "'"
                    Fields = ChargeLines(I).Split("`")
                    ValuesSql = ValuesSql & ",'" & SqlText(Fields(1)) & "','" & SqlText(Fields(0)) & "'"
                    ' The amount goes to Debit or Credit depending on the table, acttype and type.
                    ' In sales with acttype 1, "add" is a debit; with any other acttype, "less"
                    ' is. Outside sales this is mirrored: "less" is a debit for acttype 1 and
                    ' "add" otherwise. For example, sales, acttype 1, "add", 50 stores Debit 50
                    ' and Credit 0. Any other type text lands in Credit.
                    If TABLE.ToLower = "sales" Then
                        If acttype = 1 Then
                            If Fields(0).ToLower = "add" Then
                                ValuesSql = ValuesSql & ",'" & SqlText(Fields(2)) & "'"
                                ValuesSql = ValuesSql & ",'0'"
                            Else
                                ValuesSql = ValuesSql & ",'0'"
                                ValuesSql = ValuesSql & ",'" & SqlText(Fields(2)) & "'"
                            End If
                        Else
                            If Fields(0).ToLower = "less" Then
                                ValuesSql = ValuesSql & ",'" & SqlText(Fields(2)) & "'"
                                ValuesSql = ValuesSql & ",'0'"
                            Else
                                ValuesSql = ValuesSql & ",'0'"
                                ValuesSql = ValuesSql & ",'" & SqlText(Fields(2)) & "'"
                            End If
                        End If

                    Else
                        If acttype = 1 Then
                            If Fields(0).ToLower = "less" Then
                                ValuesSql = ValuesSql & ",'" & SqlText(Fields(2)) & "'"
                                ValuesSql = ValuesSql & ",'0'"
                            Else
                                ValuesSql = ValuesSql & ",'0'"
                                ValuesSql = ValuesSql & ",'" & SqlText(Fields(2)) & "'"
                            End If
                        Else
                            If Fields(0).ToLower = "add" Then
                                ValuesSql = ValuesSql & ",'" & SqlText(Fields(2)) & "'"
                                ValuesSql = ValuesSql & ",'0'"
                            Else
                                ValuesSql = ValuesSql & ",'0'"
                                ValuesSql = ValuesSql & ",'" & SqlText(Fields(2)) & "'"
                            End If
                        End If

                    End If
                    ' Amount always holds the unsigned figure, whichever side it was posted to.
                    ValuesSql = ValuesSql & ",'" & SqlText(Fields(2)) & "'"
                    Dim Counter As Integer
                    For Counter = 3 To Fields.Length - 1
                        ValuesSql = ValuesSql & ",'" & SqlText(Fields(Counter)) & "'"
                    Next
                    ' Using And keeps Saved false once any insert has failed, so End_Save receives
                    ' the combined result.
                    Saved = Cmd_Execute(SQL & ValuesSql & ")") And Saved
                Next
            Else
                ' Clears the stored lines when the pending string is empty.
                Cmd_Execute("Delete from Netcharges_Body Where VNo=@vno", "@vno", TInvoice.Text)
            End If
            ' A failed store, or an exception, keeps the string for the next save.
            If Not End_Save(Saved) Then MsgBox(TInvoice.Text & " net charges storing failed, please check the error") : Exit Sub
            ' Clearing the string after a successful store makes the next Load_Netcharges read the
            ' database again.
            NetchargeLBL.AccessibleDescription = ""
        Catch ex As Exception
            ' The exception path reports failure to End_Save and leaves the pending string
            ' untouched.
            End_Save(False)
            MsgBox(TInvoice.Text & " net charges storing failed, please check the error")

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Builds the same "~" and "`" string from the stored rows of the current voucher, with columns
    ''' in the order Save_Netcharges expects.
    ''' </summary>
    Function Load_Netcharges() As String
        Dim STR As String = ""
        Try
            Dim Charges As New DataTable
            Charges = Get_Datatable("Select Type,Account,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6 From Netcharges_Body Where Vno='" & SqlText(TInvoice.Text) & "'")
            Dim ROWE As Integer
            Dim x As Integer
            For ROWE = 0 To Charges.Rows.Count - 1
                For x = 0 To Charges.Columns.Count - 1
                    ' Fields are split by "`", in the form Save_Netcharges reads back.
                    STR = STR & Charges.Rows(ROWE).Item(x) & If(x = Charges.Columns.Count - 1, "", "`")
                Next
                STR = STR & "~"
            Next
            ' When no rows are stored, the unsaved pending string is returned instead, so edits
            ' made before the first save are not lost.
            If Charges.Rows.Count = 0 Then
                Return NetchargeLBL.AccessibleDescription
            End If

        Catch ex As Exception

        Finally

        End Try
        ' After an exception, whatever rows were joined before it is returned.
        Return STR
    End Function
    Private Sub BTN_PointsIssue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub MASTER_INVENTORY_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The date is locked once the form is shown.
        DateChangeAllowed = False
        Set_accFOCUS("TDate", False)
    End Sub
    Private Sub PGrid_UserDeletingRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles PGrid.UserDeletingRow
        ' Answering No cancels the grid's row deletion.
        If MsgBox("Confirm To Delete This Row?", vbYesNo) = MsgBoxResult.No Then e.Cancel = True
    End Sub

    Private Sub BTNSetreprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSetreprint.Click
        ' Reprint is offered only when the voucher number exists in this table's header.
        If SingleInteger("Select count(*) from " & TABLE & "_Header where vno='" & SqlText(TInvoice.Text) & "'", False) = 0 Then MsgBox("Bill No Not Available For Reprint?") : Exit Sub
        Set_Print_Dialog_Info(SalesType.Text, TInvoice.Text)
    End Sub


    Private Sub BTN_Multiprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Multiprint.Click
        Set_Print_Dialog_Multiprint_Info(SalesType.Text, "SALES")
    End Sub

End Class

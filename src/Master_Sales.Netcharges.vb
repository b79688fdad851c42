' Drives the net-charge, search and helper actions of the sales form. Pending net charges live as
' one string in NetchargeLBL.AccessibleDescription: rows end with "~" and fields are separated by
' "`" (type, account, amount, Remarks1 to Remarks6). BTNNetcharges_Click seeds the
' MASTER_NETCHARGES dialog from that string, or from Load_Netcharges when it is empty, and
' rebuilds the string from the dialog's grid. Save_Netcharges writes the string to Netcharges_Body
' between Begin_Save and End_Save and clears it only on success. Load_Tempsettings reads
' TEMP_SETTINGS.TXT to decide whether BENEFIT is shown.
Imports System.Drawing.Drawing2D
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports Microsoft.Office.Interop
Imports CarlosAg.ExcelXmlWriter
Imports System.Net.Mail
Imports System.ComponentModel

Partial Public Class Master_Sales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads "key,value;" pairs from TEMP_SETTINGS.TXT and acts only on BENEFIT_SEARCH. Any
    ''' exception, such as a missing file, is swallowed and leaves BENEFIT as it was.
    ''' </summary>
    Sub Load_Tempsettings()
        Dim Reader As StreamReader
        Dim Content As String
        Dim Settings() As String
        Dim I As Integer
        Dim Pair() As String
        Try
            Reader = New StreamReader(Application.StartupPath & "\TEMP_SETTINGS.TXT")
            Content = Reader.ReadToEnd
            If Content Is Nothing Then Exit Sub
            Settings = Content.Split(";")
            ' The loop stops at Length - 2 because the trailing ";" leaves an empty last piece.
            ' "BENEFIT_SEARCH,1;" splits into two pieces, so only the first is read. A final pair
            ' with no ";" after it is ignored.
            For I = 0 To Settings.Length - 2
                Pair = Settings(I).Split(",")
                If Pair(0) = "BENEFIT_SEARCH" Then
                    BENEFIT_SEARCH = Val(Pair(1))
                    ' BENEFIT is shown only when the local value is 1 and exactly one
                    ' General_Settings row has BENEFIT_SEARCH with VALUE1=1.
                    If BENEFIT_SEARCH = 1 And SingleInteger("SELECT COUNT(*)  FROM General_Settings  WHERE Description ='BENEFIT_SEARCH' AND VALUE1=1", False) = 1 Then
                        BENEFIT.Visible = True
                    Else
                        BENEFIT.Visible = False
                    End If
                End If
            Next
            Reader.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BTN_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Refresh.Click
        Master_Sales_Load(sender, e)
    End Sub
    Private Sub BTNSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSearch.Click
        ' The AccessibleDescription fragment limits the search to headers on the form's date. On
        ' OK the chosen number reaches Goto_Edit through Me.AccessibleDescription in VIEW mode,
        ' and AccessibleName is cleared afterwards.
        Using SEARCH = New SEARCHDIALOG
            SEARCH.Table_Name = TABLE & "_HEADER"
            SEARCH.Tag = "INVOICE"
            SEARCH.AccessibleDescription = " AND DATE='" & Format(TDate.Value, "MM/dd/yyyy") & "'"
            If SEARCH.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.AccessibleName = "VIEW"
                Mode = "VIEW"
                Me.AccessibleDescription = SEARCH.SEARCHTXT.Text
                Goto_Edit(sender, e) : Me.AccessibleName = ""
            End If
        End Using
    End Sub
  
    Private Sub EditProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditProduct.Click, EditBatch.Click
        Dim Name As String
        Try
            ' Exits when the current row is the grid's new-row placeholder. An exception, for
            ' example when there is no current row, also exits.
            If PGrid.NewRowIndex = PGrid.CurrentRow.Index Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try

        ' One handler serves both menu items, and the sender's name picks which value is passed to
        ' Goto_Info.
        Name = sender.Name
        If Name = "EditProduct" Then
            Goto_Info("EditProduct", PGrid.CurrentRow.Cells("Product").Value, Val(BTN_Local_UserID.Tag))
        ElseIf Name = "EditBatch" Then
            Goto_Info("EditBatch", PGrid.CurrentRow.Cells("BatchNo").Value, Val(BTN_Local_UserID.Tag))
        End If
    End Sub
 
    Private Sub PGrid_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PGrid.MouseEnter
        ' Marks this form as MAINFORM's current grid form, so MAINFORM knows which sales form the
        ' pointer is over.
        HeaderIn = False
        MAINFORM.Current_Grid_Form = "SALES"
        MAINFORM.SalesFNO = Me.Tag
    End Sub
    Private Sub BTNOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs, Optional ByVal Str As String = "") Handles BTNOrder.Click, BTNDelivery.Click
        ' Str lets a caller pick order or delivery by text without a button. Otherwise the button
        ' name is used.
        Dim SEARCH As New SEARCHDIALOG : If Str = "" Then Str = sender.name
        If IsDBNull(TAccount.Tag) Then TAccount.Tag = 0
        ' With no account (DBNull or zero tag) nothing is searched, because the dialog filters by
        ' the account in AccessibleName.
        If 0.0 = Val(TAccount.Tag) Then SEARCH.Dispose() : Exit Sub
        If Str.ToLower.Contains("order") Then
            SEARCH.Tag = "salesorder" : SEARCH.Table_Name = "salesorder" : SEARCH.AccessibleName = TAccount.Tag
        ElseIf Str.ToLower.Contains("delivery") Then
            SEARCH.Tag = "deliverynote" : SEARCH.Table_Name = "deliverynote" : SEARCH.AccessibleName = TAccount.Tag
        End If
        If SEARCH.ShowDialog = Windows.Forms.DialogResult.OK Then VIEWRowAdd(SEARCH.Table_Name, SEARCH.SEARCHTXT.Text, SEARCH.Tag) : PGrid.Focus()
        SEARCH.Dispose()
    End Sub
    Private Sub BTNNetcharges_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNNetcharges.Click
        ' An unsaved pending string wins over the database copy, so reopening the dialog before
        ' saving keeps earlier edits.
        Dim DIALOG As New MASTER_NETCHARGES : DIALOG.TVNo.Text = TInvoice.Text : DIALOG.Tag = SalesType.Text : DIALOG.NetchargeLBL.AccessibleDescription = If(NetchargeLBL.AccessibleDescription <> "", NetchargeLBL.AccessibleDescription, Load_Netcharges())
        If DIALOG.ShowDialog = Windows.Forms.DialogResult.OK Then
            NetchargeLBL.AccessibleDescription = ""
            ' RowCount - 2 skips the grid's new-row placeholder. Each row stores the Account
            ' cell's Tag rather than its Value, then ends with "~".
            For I As Integer = 0 To DIALOG.DGV.RowCount - 2
                NetchargeLBL.AccessibleDescription &= DIALOG.DGV.Rows(I).Cells("type").Value & "`" & DIALOG.DGV.Rows(I).Cells("Account").Tag & "`" & DIALOG.DGV.Rows(I).Cells("Amount").Value & "`" & DIALOG.DGV.Rows(I).Cells("Remarks1").Value & "`" & DIALOG.DGV.Rows(I).Cells("Remarks2").Value & "`" & DIALOG.DGV.Rows(I).Cells("Remarks3").Value & "`" & DIALOG.DGV.Rows(I).Cells("Remarks4").Value & "`" & DIALOG.DGV.Rows(I).Cells("Remarks5").Value & "`" & DIALOG.DGV.Rows(I).Cells("Remarks6").Value & "~"
            Next : NetchargeLBL.Text = Val(DIALOG.NetchargeLBL.Text) : Summations("")
        End If : DIALOG.Close() : DIALOG.Dispose()
    End Sub
    Private Function Sql_Text(ByVal Value As Object) As String
        ' Concatenating with "" turns Nothing into an empty string. Doubling single quotes keeps a
        ' value inside the quoted SQL literal, so O'Neil becomes O''Neil.
        Return Replace(Value & "", "'", "''")
    End Function
    Sub Save_Netcharges(ByVal acttype As Integer)
        ' Saved starts true and is AND-ed with each insert result, so one failed insert makes
        ' End_Save receive False.
        Dim Saved As Boolean = True
        Try
            Dim mySQL As String
            Begin_Save()
            ' The points row is replaced, delete then insert, only when a points customer ID is
            ' set and non-zero.
            If Not IsDBNull(PointsIDLbl.Tag) Then
                If Val(PointsIDLbl.Tag) <> 0.0 Then
                    Cmd_Execute("Delete From PointsIssue Where VNo='" & Sql_Text(TInvoice.Text) & "'")
                    Saved = Cmd_Execute("Insert into PointsIssue(VNo,Date,PointsCustomer,Type,Credit,Debit,Amount,Comments )Values('" & Sql_Text(TInvoice.Text) & "','" & Format(TDate.Value, "MM/dd/yyyy") & "','" & Sql_Text(PointsIDLbl.Tag) & "','Sales','" & Val(CPointLbl.Text) & "','" & Val(IPointLbl.Text) & "' ,'" & Val(PointDiscountLBL.Text) & "' ,'' )")
                End If
            End If

            ' An empty pending string only deletes the invoice's rows. Otherwise the old rows are
            ' deleted and one insert is built per serialized row.
            If NetchargeLBL.AccessibleDescription <> "" Then
                Cmd_Execute("Delete from Netcharges_Body Where VNo='" & Sql_Text(TInvoice.Text) & "'")
                mySQL = " Insert Into Netcharges_Body(VNo,Contra,Account,Type,Debit,Credit,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6,Date)"
                ' Length - 2 skips the empty piece after the final "~".
                For count As Integer = 0 To NetchargeLBL.AccessibleDescription.Split("~").Length - 2
                    Dim STR As String = " Values ('" & Sql_Text(TInvoice.Text) & "','" & Sql_Text(SalesType.Tag) & "'"
                    Dim ROW1() As String = NetchargeLBL.AccessibleDescription.Split("~")(count).Split("`")
                    STR = STR & ",'" & Sql_Text(ROW1(1)) & "','" & Sql_Text(ROW1(0)) & "'"

                    ' Sets the Debit/Credit columns. On the sales table an "add" row goes to
                    ' Credit and anything else to Debit. On other tables a "less" row goes to
                    ' Credit. For example, sales with "Add`12`50`..." gives Debit '0', Credit
                    ' '50', and Amount '50'.
                    If TABLE.ToLower = "sales" Then
                        If ROW1(0).ToLower = "add" Then
                            STR = STR & ",'0'" : STR = STR & ",'" & Sql_Text(ROW1(2)) & "'"
                        Else
                            STR = STR & ",'" & Sql_Text(ROW1(2)) & "'" : STR = STR & ",'0'"
                        End If
                    Else
                        If ROW1(0).ToLower = "less" Then
                            STR = STR & ",'0'" : STR = STR & ",'" & Sql_Text(ROW1(2)) & "'"
                        Else
                            STR = STR & ",'" & Sql_Text(ROW1(2)) & "'" : STR = STR & ",'0'"
                        End If
                    End If : STR = STR & ",'" & Sql_Text(ROW1(2)) & "'"
                    ' Fields 3 onward fill Remarks1 to Remarks6. The values list matches the
                    ' column list only when a row has exactly nine fields.
                    For C As Integer = 3 To ROW1.Length - 1
                        STR = STR & ",'" & Sql_Text(ROW1(C)) & "'"
                    Next : STR = STR & ",'" & Format(TDate.Value, "MM/dd/yyyy") & "'" : Saved = Cmd_Execute(mySQL & STR & ")") And Saved
                Next
            Else
                Cmd_Execute("Delete from Netcharges_Body Where VNo='" & Sql_Text(TInvoice.Text) & "'")
            End If : If Not End_Save(Saved) Then MsgBox(TInvoice.Text & " net charges storing failed, please check the error") : Exit Sub
            ' Cleared only after End_Save succeeds, so the next dialog open reloads from
            ' Netcharges_Body.
            NetchargeLBL.AccessibleDescription = ""
        Catch ex As Exception
            ' Any exception ends the save as failed and keeps the pending string for another
            ' attempt.
            End_Save(False)
            MsgBox(TInvoice.Text & " net charges storing failed, please check the error")
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the pending-string format from Netcharges_Body for the current invoice. With no
    ''' rows it returns the in-memory string, and on error it returns whatever was built so far.
    ''' </summary>
    Function Load_Netcharges() As String
        Dim STR = ""
        Try

            Dim mytable As New DataTable
            mytable = Get_Datatable("Select Type,Account,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6 From Netcharges_Body Where Vno='" & Sql_Text(TInvoice.Text) & "'")
            For I As Integer = 0 To mytable.Rows.Count - 1
                For j As Integer = 0 To mytable.Columns.Count - 1
                    ' Omits "`" after the last column, so each row yields nine fields and then
                    ' "~", matching what Save_Netcharges expects.
                    If j = mytable.Columns.Count - 1 Then
                        STR &= mytable.Rows(I).Item(j)
                    Else
                        STR &= mytable.Rows(I).Item(j) & "`"
                    End If
                Next : STR &= "~"
            Next
            If mytable.Rows.Count = 0 Then Return NetchargeLBL.AccessibleDescription
        Catch ex As Exception
        Finally

        End Try
        Return STR
    End Function

    Private Sub BTN_PointsIssue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub
 
  
    Private Sub PGrid_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles PGrid.UserDeletingRow
        ' Answering Yes lets the row delete proceed. Any other answer cancels it.
        If MsgBox("Confirm To Delete This Row?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Exit Sub
        e.Cancel = True

    End Sub
  
   
    Private Sub BTNSetreprint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSetreprint.Click
        ' Reprint is offered only when the invoice number exists in the form's header table.
        If SingleInteger("Select count(*) from " & TABLE & "_Header where vno='" & Sql_Text(TInvoice.Text) & "'", False) = 0 Then MsgBox("Bill No Not Available For Reprint?") : Exit Sub
        Set_Print_Dialog_Info(SalesType.Text, TInvoice.Text)
    End Sub

    Private Sub Master_Sales_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Clears dontchangeDATE once the form is visible and passes TDate to Set_accFOCUS.
        dontchangeDATE = False : Set_accFOCUS("TDate", False)
    End Sub


    Private Sub BTN_Multiprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Multiprint.Click
        ' Hands the sales type and "SALES" to Set_Print_Dialog_Multiprint_Info for batch printing.
        Set_Print_Dialog_Multiprint_Info(SalesType.Text, "SALES")
    End Sub
End Class

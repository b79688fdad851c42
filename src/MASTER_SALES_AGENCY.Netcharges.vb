' Partial form code for an agency sales bill screen. It saves and restores the item grid's column
' layout for each sales type, maps keyboard shortcuts to save, print, search and account actions,
' and picks credit customers. Net charges are passed around as a text string kept in
' NetchargeLBL.AccessibleDescription. Load_Netcharges reads that string from Netcharges_Body,
' BTNNetcharges_Click edits it through MASTER_NETCHARGES and encodes it again, and Save_Netcharges
' writes it back for the voucher in TInvoice. Queries are built as text, with names and grid text
' passed through SqlText before they go inside quotes.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.ConnectionInfo
Imports System.Data.SqlClient
Imports CarlosAg.ExcelXmlWriter
Imports System.Math
Partial Public Class MASTER_SALES_AGENCY
    Inherits System.Windows.Forms.Form

    Friend WithEvents LStatus As System.Windows.Forms.Label
    Private WithEvents LAcccountinformation As System.Windows.Forms.Label
    Private WithEvents LLastInvoice As System.Windows.Forms.Label
    Friend WithEvents PRICELIST As Global.cynetra.NoEnterColumn

    ''' <summary>
    ''' Converts any value to text and doubles each single quote so it can sit inside a quoted SQL
    ''' literal; for example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlText(ByVal Value As Object) As String
        Return Convert.ToString(Value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Resets the grid and every footer total to zero and clears the voucher number. Emptying
    ''' NetchargeLBL.AccessibleDescription drops any pending net charges, so they cannot carry over
    ''' to the next bill.
    ''' </summary>
    Sub Footerclear()
        PGrid.Rows.Clear()
        LGross.Text = 0
        LTax.Text = 0
        LQty.Text = 0
        FreeQuantityLBL.Text = 0
        LDiscount.Text = 0
        LNetAmount.Text = 0
        TInvoice.Text = ""
        NetchargeLBL.Text = 0
        NetchargeLBL.AccessibleDescription = ""
    End Sub
    Sub HeaderClear()
        ' TAccount.Tag holds the selected account's Id, and "0" stands for no account selected.
        TAccount.Text = ""
        TAccount.Tag = "0"
    End Sub
    Private Sub SaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        Dim AllSaved As Boolean
        AllSaved = True
        ' All layout rows for this sales type are deleted first, so the loop below rebuilds the
        ' saved layout from the grid's current columns.
        Cmd_Execute("Delete From GridAdjustment Where GridName='" & SqlText(Salestype.Text) & "'")
        For i = 0 To PGrid.ColumnCount - 1
            If SingleInteger("Select Count(*) From GridAdjustment Where Field='" & SqlText(PGrid.Columns(i).Name) & "' And GridName='" & SqlText(Salestype.Text) & "'", False) = 0 Then
                ' Each Cmd_Execute result is ANDed into AllSaved, so a single failed write leaves
                ' the flag False even if later writes succeed.
                AllSaved = Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at)Values('" & SqlText(Salestype.Text) & "','" + SqlText(PGrid.Columns(i).Name) & "','" & PGrid.Columns(i).Width & "','" & SqlText(PGrid.Columns(i).HeaderText) & "','" & PGrid.Columns(i).Visible & "','" & PGrid.Columns(i).DisplayIndex & "')") And AllSaved
            Else
                AllSaved = Cmd_Execute("Update GridAdjustment Set Width='" & PGrid.Columns(i).Width & "' Where Field='" & SqlText(PGrid.Columns(i).Name) & "' And GridName='" & SqlText(Salestype.Text) & "'") And AllSaved
            End If
        Next
        ' AllSaved is True only when every column's insert or update succeeded.
        If AllSaved = True Then
            If AllSaved = True Then MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub

    Sub Template()
        For i = 0 To PGrid.ColumnCount - 1
            ' Every column is hidden first, so only columns that have a saved layout row become
            ' visible again.
            PGrid.Columns(i).Visible = False
        Next
        Dim dt As New DataTable
        ' In Fill mode the saved Width becomes a proportion rather than pixels. For example, two
        ' visible columns saved as 100 and 300 split the grid's width one quarter to three
        ' quarters.
        PGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        CGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dt = Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At From GridAdjustment Where GridName='" & SqlText(Salestype.Text) & "' Order By Display_At")
        For c = 0 To dt.Rows.Count - 1
            ' Errors such as a saved field name that no longer matches any grid column are
            ' swallowed, and the remaining rows are still applied.
            Try
                PGrid.Columns.Item(dt.Rows(c).Item(0)).Visible = dt.Rows(c).Item(2)
                PGrid.Columns.Item(dt.Rows(c).Item(0)).HeaderText = dt.Rows(c).Item(3)
                PGrid.Columns.Item(dt.Rows(c).Item(0)).DisplayIndex = Val(dt.Rows(c).Item(4))
                PGrid.Columns.Item(dt.Rows(c).Item(0)).SortMode = DataGridViewColumnSortMode.NotSortable
                PGrid.Columns.Item(dt.Rows(c).Item(0)).FillWeight = Val(dt.Rows(c).Item(1))
            Catch ex As Exception

            End Try
        Next
        Setfont()
    End Sub

    Sub ViewDataInfo()
        ViewData = False
        VIEWRowAdd(TABLE, TInvoice.Text, "")
    End Sub

    Sub LastBill()
        ' A reprint runs only if the voucher in LLastInvoice still exists in the header table for
        ' the current TABLE.
        If SingleInteger("Select count(*) from " & TABLE & "_Header where vno='" & SqlText(LLastInvoice.Text) & "'", False) = 0 Then
            MsgBox("Bill No Not Available For Reprint?")
        Else
            Call Set_PrintInfo(Salestype.Text, LLastInvoice.Text, True)
        End If
    End Sub

    Private Sub MASTER_SALES_AGENCY_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
        End If
        ' End saves and prints, while Home and Ctrl+S save without printing.
        If e.KeyCode = Keys.End Then
            BTNSave_Click(sender, e, "PRINT")
        End If
        If e.KeyCode = Keys.Home Then
            BTNSave_Click(sender, e, "")
        End If
        If My.Computer.Keyboard.CtrlKeyDown Then
            If e.KeyCode = Keys.S Then
                BTNSave_Click(sender, e, "")
            End If
            If e.KeyCode = Keys.N Then
                BTNNew_Click(sender, e)
            End If
            ' Ctrl+D and Ctrl+R work only while the Delete or Reprint button is visible, which
            ' BTNSearch_Click turns on after loading an existing bill.
            If BTNDELETE.Visible = True Then
                If e.KeyCode = Keys.D Then
                    BTNDELETE_Click(sender, e)
                End If
            End If
            If BTNReprint.Visible = True Then
                If e.KeyCode = Keys.R Then
                    BTNReprint_Click(sender, e)
                End If
            End If
            If e.KeyCode = Keys.L Then
                BTNCancel_Click(sender, e)
            End If
        End If
        If e.KeyCode = Keys.F2 Then
            TDate_Click(sender, e)
        End If
        If e.KeyCode = Keys.F3 Then
            ' F3 toggles between the "Creditcard" account and none.
            If TAccount.Text.ToLower = "creditcard" Then
                Call Accountinfor("")
            Else
                Call Accountinfor("Creditcard")
            End If
        End If
        If e.KeyCode = Keys.F12 Then
            Call LastBill()
        End If
        If e.KeyCode = Keys.F9 Then
            LDiscount_II_Click(sender, e)
        End If
        If e.KeyCode = Keys.F8 Then
            ' For ADMIN users, F8 adds up Quantity × (SalesRate − PurchaseRate) over rows sold
            ' above purchase rate; loss rows add nothing. For example, 3 units at 12 with a
            ' purchase rate of 10 add 6. Rows whose values fail to convert are skipped by the
            ' Catch.
            If MAINFORM.Usertype.Text = "ADMIN" Then
                Dim TotalProfit As Decimal = 0.0
                For ROW = 0 To PGrid.RowCount - 1
                    Try
                        Dim Qty As New Decimal(Val(PGrid.Rows(ROW).Cells("Quantity").Value))
                        If Val(PGrid.Rows(ROW).Cells("SalesRate").Value) > Val(PGrid.Rows(ROW).Cells("PurchaseRate").Value) Then
                            Dim Profit As New Decimal((Val(PGrid.Rows(ROW).Cells("SalesRate").Value) - Val(PGrid.Rows(ROW).Cells("PurchaseRate").Value)))
                            TotalProfit += (Qty * Profit)
                        End If
                    Catch ex As Exception

                    End Try

                Next
                MsgBox(TotalProfit)
            End If
        End If
        If e.KeyCode = Keys.F7 Then
            Call Creditaccount_Click(sender, e)
        End If
        If e.KeyCode = Keys.F1 Then
            Call Message_Click(sender, e)
        End If
        ' These lines run after every key press, whatever the key, so the main form always records
        ' this screen as the current sales grid.
        MAINFORM.Current_Grid_Form = "SALES"
        MAINFORM.SalesFNO = Me.Tag
        TAB_Enter_By = False
    End Sub

    Private Sub Creditaccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LAccount.Click
        Using AccountSearch = New SEARCHDIALOG()
            AccountSearch.Tag = "ACCOUNT"
            AccountSearch.TITLELabel.Text = "CREDIT CUSTOMER"
            ' This clause is added to the search so the dialog lists only accounts of type 3.
            AccountSearch.AccessibleDescription = " AND accounttype IN (3)"
            If AccountSearch.ShowDialog() = DialogResult.OK Then
                ' An Id of 0 means the chosen name is not in Master_Account, so EDIT_ACCOUNT is
                ' called for a new type 3 customer. Otherwise the name and its Id are placed in
                ' TAccount.
                If SingleInteger("Select Id from Master_Account Where Name='" & SqlText(AccountSearch.SEARCHTXT.Text) & "'", False) = 0 Then
                    EDIT_ACCOUNT(TAccount, 0, "customer", 3, AccountSearch.SEARCHTXT.Text)
                Else
                    TAccount.Text = AccountSearch.SEARCHTXT.Text
                    TAccount.Tag = SingleInteger("Select Id from Master_Account Where Name='" & SqlText(AccountSearch.SEARCHTXT.Text) & "'", False)
                End If
                ' Account details are refreshed before PRICELIST_DISCOUNT runs.
                Call Accountinfo()
                Call PRICELIST_DISCOUNT()
                PGrid.Focus()
            End If
        End Using
    End Sub
    Sub Accountinfo()
        LAcccountinformation.Text = SingleString("Select Name from Master_Account Where ID='" & SqlText(TAccount.Tag) & "'") & vbCrLf
        LAcccountinformation.Text += SingleString("Select FullName from Master_Account Where ID='" & SqlText(TAccount.Tag) & "'") & vbCrLf
        LAcccountinformation.Text += SingleString("Select Address1 from Master_Account Where ID='" & SqlText(TAccount.Tag) & "'") & vbCrLf
        LAcccountinformation.Text += SingleString("Select City from Master_Account Where ID='" & SqlText(TAccount.Tag) & "'")
        ' PRICELIST and DISCOUNT are appended to TAccount's AccessibleName and
        ' AccessibleDescription, not assigned, so earlier contents stay in front.
        TAccount.AccessibleName += SingleString("Select PRICELIST from Master_Account Where ID='" & SqlText(TAccount.Tag) & "'")
        TAccount.AccessibleDescription += SingleString("Select DISCOUNT from Master_Account Where ID='" & SqlText(TAccount.Tag) & "'")
    End Sub

    Private Sub BTNNetcharges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNNetcharges.Click
        Dim ChargesDialog As New MASTER_NETCHARGES()
        ChargesDialog.TVNo.Text = TInvoice.Text
        ChargesDialog.Tag = Salestype.Text
        ' The dialog gets the charges stored for this voucher, or the pending in-memory string
        ' when none are stored yet.
        ChargesDialog.NetchargeLBL.AccessibleDescription = Load_Netcharges()
        If ChargesDialog.ShowDialog() = DialogResult.OK Then
            NetchargeLBL.AccessibleDescription = ""
            ' The loop stops before the grid's last row. Each row is encoded as type, account Id,
            ' amount and remarks fields separated by backticks and ended by "~", the same layout
            ' Save_Netcharges splits.
            For Roww = 0 To ChargesDialog.DGV.RowCount - 2
                NetchargeLBL.AccessibleDescription &= ChargesDialog.DGV.Rows(Roww).Cells("type").Value & "`" & ChargesDialog.DGV.Rows(Roww).Cells("Account").Tag & "`" & ChargesDialog.DGV.Rows(Roww).Cells("Amount").Value & "`" & ChargesDialog.DGV.Rows(Roww).Cells("Remarks1").Value & "`" & ChargesDialog.DGV.Rows(Roww).Cells("Remarks2").Value & "`" & ChargesDialog.DGV.Rows(Roww).Cells("Remarks3").Value & "`" & ChargesDialog.DGV.Rows(Roww).Cells("Remarks4").Value & "`" & ChargesDialog.DGV.Rows(Roww).Cells("Remarks5").Value & "`" & ChargesDialog.DGV.Rows(Roww).Cells("Remarks5").Value & "~"
            Next
            ' The total comes from the dialog's label, and Summations is called so the bill totals
            ' include it.
            NetchargeLBL.Text = Val(ChargesDialog.NetchargeLBL.Text)
            Call Summations("")
        End If
        ChargesDialog.Close()
        ChargesDialog.Dispose()
    End Sub
    Sub Save_Netcharges(ByVal acttype As Integer)
        Dim Saved As Boolean = True
        Try
            Dim Query As String
            Begin_Save()
            If Not NetchargeLBL.AccessibleDescription = "" Then
                ' Rows for the voucher are deleted before inserting, so saving again replaces the
                ' charges instead of adding duplicates.
                Cmd_Execute("Delete from Netcharges_Body Where VNo='" & SqlText(TInvoice.Text) & "'")
                Query = " Insert Into Netcharges_Body(VNo,Contra,Account,Type,Debit,Credit,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6,Date)"
                Dim Y() As String = NetchargeLBL.AccessibleDescription.Split("~")
                ' Length − 2 skips the empty element after the trailing "~". For example,
                ' "Add`12`50`a`b`c`d`e`e~" splits into two parts, and only the first is saved.
                For Roww = 0 To Y.Length - 2
                    Dim Value As String = " Values ('" & SqlText(TInvoice.Text) & "','" & SqlText(Salestype.Tag) & "'"
                    Dim x() As String = Y(Roww).Split("`")
                    Value += "," & "'" & SqlText(x(1)) & "'" & "," & "'" & SqlText(x(0)) & "'"
                    ' Sign rule: for purchase returns an "add" charge goes to Credit, and for
                    ' other tables a "less" charge goes to Credit. Every other type goes to Debit,
                    ' and the other column gets 0.
                    If TABLE.ToLower = "purchasereturn" Then
                        If x(0).ToLower = "add" Then
                            Value += ",'" & "0" & "'"
                            Value += ",'" & SqlText(x(2)) & "'"
                        Else
                            Value += ",'" & SqlText(x(2)) & "'"
                            Value += ",'" & "0" & "'"
                        End If
                    Else
                        If x(0).ToLower = "less" Then
                            Value += ",'" & "0" & "'"
                            Value += ",'" & SqlText(x(2)) & "'"
                        Else
                            Value += ",'" & SqlText(x(2)) & "'"
                            Value += ",'" & "0" & "'"
                        End If
                    End If
                    Value += ",'" & SqlText(x(2)) & "'"
                    ' Every field after the amount fills a Remarks column in order. The VALUES
                    ' list matches the fourteen named columns only when an entry has exactly six
                    ' such fields.
                    For Ii = 3 To x.Length - 1
                        Value += ",'" & SqlText(x(Ii)) & "'"
                    Next
                    Value += ",'" & Format(DateValue, "MM/dd/yyyy") & "'"
                    Saved = Cmd_Execute(Query + Value + ")") And Saved
                Next
            Else
                Cmd_Execute("Delete from Netcharges_Body Where VNo='" & SqlText(TInvoice.Text) & "'")
            End If
            ' End_Save gets the combined flag of all the writes. After success the pending string
            ' is cleared, so the stored rows become the source for later loads.
            If Not End_Save(Saved) Then MsgBox(TInvoice.Text & " net charges storing failed, please check the error") : Exit Sub
            NetchargeLBL.AccessibleDescription = ""
        Catch ex As Exception
            ' Any exception still closes the save with End_Save(False) before the user is told.
            End_Save(False)
            MsgBox(TInvoice.Text & " net charges storing failed, please check the error")
        Finally

        End Try
    End Sub
    Function Load_Netcharges() As String
        Load_Netcharges = ""
        Try
            Dim DtTable As New DataTable
            ' Each row is encoded with a backtick after every column and a "~" after the row.
            DtTable = Get_Datatable("Select Type,Account,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6 From Netcharges_Body Where Vno='" & SqlText(TInvoice.Text) & "'")
            For Roww = 0 To DtTable.Rows.Count - 1
                For col = 0 To DtTable.Columns.Count - 1
                    Load_Netcharges &= DtTable.Rows(Roww)(col) & "`"
                Next
                Load_Netcharges += "~"
            Next
            ' If the voucher has no stored rows, the pending string is returned instead. If an
            ' exception occurs, whatever was built so far is returned.
            If DtTable.Rows.Count = 0 Then Return NetchargeLBL.AccessibleDescription
        Catch ex As Exception
        Finally

        End Try
    End Function

    Private Sub BTN_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Refresh.Click
        MASTER_SALES_AGENCY_Load(sender, e)
    End Sub

    Private Sub BTNSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal Search As String = "") Handles BTNSearch.Click
        ' A row count of exactly one is taken as an empty bill, so an unsaved entry is never
        ' overwritten by a search.
        If PGrid.RowCount <> 1 Then
            LStatus.Text = "Cancel/Save Current Records!, Can't Search"
            Exit Sub
        End If
        Mode = "EDIT"
        Using InvoiceSearch = New SEARCHDIALOG
            InvoiceSearch.Table_Name = TABLE + "_HEADER"
            InvoiceSearch.Tag = "INVOICE"
            ' When the DATESEARCH option is 1, the search is limited to bills dated on the form's
            ' current date.
            If MAINFORM.GENERAL_OPTIONS_1("DATESEARCH") = 1 Then InvoiceSearch.AccessibleDescription = " AND DATE='" & Format(DateValue, "MM/dd/yyyy") & "'"
            If InvoiceSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' AccessibleName is "VIEW" only while Goto_Edit loads the chosen bill, and is
                ' cleared afterwards.
                Me.AccessibleName = "VIEW"
                Mode = "VIEW"
                Me.AccessibleDescription = InvoiceSearch.SEARCHTXT.Text
                TInvoice.Text = InvoiceSearch.SEARCHTXT.Text
                Goto_Edit(sender, e)
                BTNReprint.Visible = True
                BTNDELETE.Visible = True
                Me.AccessibleName = ""
            End If
        End Using
    End Sub


    Private Sub BTNBarcodePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNBarcodePrint.Click
        Using BarcodeDialog = New BARCODE_PRINT
            ' The dialog gets the live item grid itself, not a copy of its rows.
            BarcodeDialog.DGV = PGrid
            BarcodeDialog.TITLELabel.Text = Salestype.Text
            If BarcodeDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            End If
        End Using
    End Sub


    Private Sub MASTER_SALES_AGENCY_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Focus moves to the item grid once the form is shown, so typing starts there.
        PGrid.Focus()
    End Sub


End Class

Partial Public Class MASTER_SALES_RETAIL
    Inherits System.Windows.Forms.Form

    Private Sub MASTER_SALES_RETAIL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PGrid.AllowUserToAddRows = True : FRMCLOSED = False
        DateValue = Now : TDate.Text = Format(DateValue, "dddd, dd,MMMM,yyyy")
        Template()
        Setfont() : Clear()
        PGrid.RowTemplate.Height = MAINFORM.GENERAL_OPTIONS_1("GRID_ROW_HEIGHT")
        Goto_Edit(sender, e)
    End Sub

    Private Sub MASTER_SALES_RETAIL_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        PGrid.Focus()
    End Sub

    ''' <summary>Enter goes to the grid; Ctrl+N starts a new bill, F7 picks the customer, F9 the invoice discount.</summary>
    Private Sub MASTER_SALES_RETAIL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then PGrid.Focus()
        If My.Computer.Keyboard.CtrlKeyDown And e.KeyCode = Keys.N Then BTNNew_Click(sender, e)
        If e.KeyCode = Keys.F7 Then Creditaccount_Click(sender, e)
        If e.KeyCode = Keys.F9 Then LDiscount_II_Click(sender, e)
        MAINFORM.Current_Grid_Form = "SALES"
        MAINFORM.SalesFNO = Me.Tag
        TAB_Enter_By = False
    End Sub

    Private Sub BTNNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNNew.Click
        DateValue = Now : TDate.Text = Format(DateValue, "dddd, dd,MMMM,yyyy")
        ' The invoice discount of the last bill is not the new one's.
        Mode = "NEW" : LDiscount_II.Tag = 0 : LDiscount_II.Text = "0.00" : LDiscount_II.AccessibleName = ""
        Call Clear()
    End Sub

    Public Sub ViewDataInfo()
        ViewData = False
        VIEWRowAdd(TABLE, TInvoice.Text, "")
    End Sub

    ''' <summary>
    ''' The invoice discount (Disc_II): a percentage ("5%") or an amount, up to the SUPERDISCOUNT
    ''' percentage; Summations keeps the percentage in LDiscount_II.Tag.
    ''' </summary>
    Private Sub LDiscount_II_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LDiscount_II.Click, Label4.Click
        Try
            If MAINFORM.Usertype.Text <> "ADMIN" Then If CStr(MAINFORM.GENERAL_OPTIONS_1("SET_DISABLE_USERDISCOUNT_ONLY_CASHIER")) = "1" Then Exit Sub
            If LDiscount_II.AccessibleName = "" Then LDiscount_II.AccessibleName = "%"
            Dim discount As Decimal = Val(If(LDiscount_II.AccessibleName.Contains("%"), LDiscount_II.Tag, LDiscount_II.Text) & "")
            Dim Response As String = InputBox("ENTER DISCOUNT:", "DISCOUNT", Math.Round(discount, 2) & LDiscount_II.AccessibleName)
            If Response = "" Then Exit Sub
            Dim dis As Decimal = Val(Response)
            Dim Superdiscount As Decimal = Val(MAINFORM.GENERAL_OPTIONS_1("SUPERDISCOUNT") & "")
            If Response.Contains("%") Then
                LDiscount_II.AccessibleName = "%"
            Else
                ' An amount is kept as the percentage of the net amount it comes to.
                If Val(LNetAmount.Text) = 0 Then Exit Sub
                Dim percent As Decimal = dis / Val(LNetAmount.Text) * 100
                If percent < 0 Or percent > Superdiscount Then Exit Sub
                LDiscount_II.AccessibleName = "" : LDiscount_II.Text = dis : dis = percent
            End If
            If dis >= 0 And dis <= Superdiscount Then LDiscount_II.Tag = dis : Summations("")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The customer of the bill (F7): a credit customer, cash or bank; a new name makes a customer.</summary>
    Private Sub Creditaccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LAccount.Click
        Using CustomerSearch As New SEARCHDIALOG
            CustomerSearch.Tag = "ACCOUNT"
            CustomerSearch.TITLELabel.Text = "CREDIT CUSTOMER"
            CustomerSearch.AccessibleDescription = " AND accounttype IN (3,1,5)"
            If CustomerSearch.ShowDialog() = DialogResult.OK Then
                If Val(CustomerSearch.SEARCHTXT.Tag & "") = 0 Then
                    EDIT_ACCOUNT(TAccount, 0, "customer", 3, CustomerSearch.SEARCHTXT.Text)
                Else
                    TAccount.Text = CustomerSearch.SEARCHTXT.Text : TAccount.Tag = Val(CustomerSearch.SEARCHTXT.Tag)
                End If
                Accountinfo()
                PGrid.Focus()
            End If
        End Using
    End Sub

    ''' <summary>The customer's name, full name, address and city, price list (STANDARD when it names none) and balance.</summary>
    Public Sub Accountinfo()
        Dim Account As DataTable = Get_Datatable("Select Name,FullName,Address1,City,PRICELIST From Master_Account Where ID=@id", "@id", CInt(Val(TAccount.Tag & "")))
        LAcccountinformation.Text = "" : TPricelist.Text = "STANDARD"
        If Account.Rows.Count = 0 Then Exit Sub
        LAcccountinformation.Text = String.Join(vbCrLf, Account.Rows(0).ItemArray.Take(4).Select(AddressOf C_String))
        If C_String(Account.Rows(0)("PRICELIST")) <> "" Then TPricelist.Text = C_String(Account.Rows(0)("PRICELIST"))
        Balanceinfo()
    End Sub

    ''' <summary>Puts the cash account on the bill (strName is not read: this bill has no other default party).</summary>
    Sub Accountinfor(Optional ByVal strName As String = "")
        TAccount.Tag = CInt(Val(Get_List("Select Min(ID) From Master_Account Where AccountType=1 And IsGroup=0").FirstOrDefault & ""))
        TAccount.Text = Get_List("Select Name From Master_Account Where ID=@id", "@id", TAccount.Tag).FirstOrDefault
        Accountinfo()
    End Sub

    ''' <summary>The balance a party owes (its ledger's debits less credits); none for cash.</summary>
    Public Sub Balanceinfo()
        Dim ID As Integer = CInt(Val(TAccount.Tag & ""))
        LBalance.Text = "0.00"
        If Get_List("Select AccountType From Master_Account Where ID=@id", "@id", ID).Contains("1") Then Exit Sub
        LBalance.Text = Format(Val(Get_List("Select Sum(IsNull(Debit,0)-IsNull(Credit,0)) From S_B_AccountLedger Where Account=@id", "@id", ID).FirstOrDefault & ""), "0.00")
    End Sub

    ''' <summary>The stored charges of the bill, records ending in "~" with fields split by "`" (type, account ID, amount, Remarks1 to Remarks6).</summary>
    Function Load_Netcharges() As String
        Load_Netcharges = ""
        For Each R As DataRow In Get_Datatable("Select Type,Account,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6 From Netcharges_Body Where VNo=@vno", "@vno", TInvoice.Text).Rows
            Load_Netcharges &= String.Join("`", R.ItemArray.Select(AddressOf C_String)) & "~"
        Next
    End Function

    ''' <summary>Keeps the grid's layout for the voucher type in GridAdjustment: each column's width, caption, visibility and place.</summary>
    Private Sub SaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        Dim Inserted As Boolean = Cmd_Execute("Delete From GridAdjustment Where GridName=@grid", "@grid", Salestype.Text)
        For Each C As DataGridViewColumn In PGrid.Columns
            Inserted = Inserted And Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at) Values (@grid,@field,@width,@label,@visible,@at)",
                "@grid", Salestype.Text, "@field", C.Name, "@width", C.Width, "@label", C.HeaderText, "@visible", C.Visible, "@at", C.DisplayIndex)
        Next
        If Inserted = True Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub

    ''' <summary>
    ''' Lays the grid out as saved for the voucher type in GridAdjustment: only the saved columns
    ''' show, with their captions, places and widths (in Fill mode also their shares of the grid).
    ''' </summary>
    Sub Template()
        For Each C As DataGridViewColumn In PGrid.Columns
            C.Visible = False
        Next
        For Each R As DataRow In Get_Datatable("Select Field,Width,IsNull(Visiblity,'True') As Visiblity,LabelName,Display_At From GridAdjustment Where GridName=@grid Order By Display_At", "@grid", Salestype.Text).Rows
            ' Each row is applied alone, so a saved field that names no column is passed over.
            Try
                With PGrid.Columns(C_String(R("Field")))
                    .Visible = R("Visiblity")
                    .HeaderText = C_String(R("LabelName"))
                    .DisplayIndex = Val(C_String(R("Display_At")))
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .Width = Val(C_String(R("Width")))
                    .FillWeight = Val(C_String(R("Width")))
                End With
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub BTNBarcodePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNBarcodePrint.Click
        Using BarcodePrint As New BARCODE_PRINT
            BarcodePrint.DGV = PGrid
            BarcodePrint.TITLELabel.Text = Salestype.Text
            BarcodePrint.ShowDialog()
        End Using
    End Sub

    Private Sub CMSDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMSDelete.Click
        Try
            PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub EditProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditProduct.Click, EditBatch.Click
        Try
            If PGrid.NewRowIndex = PGrid.CurrentRow.Index Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
        ' One handler serves both menu items; the sender's name picks the editor.
        If sender.Name = "EditProduct" Then
            Goto_Info("EditProduct", PGrid.CurrentRow.Cells("Product").Value, Val(MAINFORM.Username.Tag))
        ElseIf sender.Name = "EditBatch" Then
            Goto_Info("EditBatch", PGrid.CurrentRow.Cells("BatchNo").Value, Val(MAINFORM.Username.Tag))
        End If
    End Sub

    Private Sub PGrid_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PGrid.MouseEnter
        HeaderIn = False
        MAINFORM.Current_Grid_Form = "SALES"
        MAINFORM.SalesFNO = Me.Tag
    End Sub

    Private Sub PGrid_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles PGrid.UserDeletingRow
        ' Yes lets the deletion go ahead; any other answer cancels it.
        If MsgBox("Confirm To Delete This Row?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Exit Sub
        e.Cancel = True
    End Sub

End Class

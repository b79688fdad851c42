Partial Public Class MASTER_SALES_AGENCY
    Inherits System.Windows.Forms.Form

    Private Sub MASTER_SALES_AGENCY_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PGrid.AllowUserToAddRows = True : FRMCLOSED = False
        Template()
        PGrid.RowTemplate.Height = MAINFORM.GENERAL_OPTIONS_1("GRID_ROW_HEIGHT")
        Goto_Edit(sender, e)
    End Sub

    ''' <summary>Opens the bill the search picked (AccessibleName VIEW, its number in AccessibleDescription), else a new one.</summary>
    Public Sub Goto_Edit(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.AccessibleName = "VIEW" Then
            TInvoice.Text = Me.AccessibleDescription
            Mode = "VIEW"
            ViewDataInfo()
        Else
            BTNNew_Click(sender, e)
        End If
    End Sub

    ''' <summary>A new bill: today's date, an empty grid, the next number and the cash account with its price list.</summary>
    Private Sub BTNNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNNew.Click
        Mode = "NEW" : LStatus.Text = ""
        DateValue = Now : TDate.Text = Format(DateValue, "dddd, dd,MMMM,yyyy")
        Clear()
        PRICELIST_DISCOUNT()
    End Sub

    Private Sub BTNCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNCancel.Click
        BTNNew_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Saves the bill (Home, Ctrl+S) and prints it when PRINT is "PRINT" (End, Print), texts its party and
    ''' starts a new bill.
    ''' </summary>
    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal PRINT As String = "") Handles BTNSave.Click
        If Check_Relationship() = False Then Exit Sub
        If SaveHeader() = False Then Exit Sub
        Send_sms(Salestype.Text, Action, TInvoice.Text)
        If PRINT = "PRINT" Then Set_PrintInfo(Salestype.Text, TInvoice.Text, False)
        BTNNew_Click(sender, e)
    End Sub

    Private Sub BTNPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNPrint.Click
        BTNSave_Click(sender, e, "PRINT")
    End Sub

    ''' <summary>
    ''' Deletes the bill loaded (the button or Ctrl+D) with its lines and charges, on the password of
    ''' an ADMIN or MANAGER user and the user's yes.
    ''' </summary>
    Private Sub BTNDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click
        If BTNDELETE.Visible = False Then Exit Sub
        Using Password As New PASSWORDFORM
            If Password.ShowDialog <> DialogResult.OK Then Exit Sub
            If Get_List("Select ID From Master_User Where UserType In ('ADMIN','MANAGER') And Password=@password", "@password", Password.TextBox1.Text).Count = 0 Then
                MsgBox("Wrong Password! Can't Delete It") : BTNNew_Click(sender, e) : Exit Sub
            End If
        End Using
        If MsgBox("Confirm To Delete This " & TInvoice.Text & " Voucher?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        For Each Table_Name As String In {"Netcharges_Body", TABLE & "_Body", TABLE & "_Header"}
            Cmd_Execute("Delete From " & Table_Name & " Where VNo=@vno", "@vno", TInvoice.Text)
        Next
        Action = "delete"
        Send_sms(Salestype.Text, Action, TInvoice.Text)
        BTNNew_Click(sender, e)
    End Sub

    ''' <summary>Prints the bill loaded again, as a duplicate (the button or Ctrl+R).</summary>
    Private Sub BTNReprint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTNReprint.Click
        If BTNReprint.Visible = False Then Exit Sub
        If Get_List("Select VNo From " & TABLE & "_Header Where VNo=@vno", "@vno", TInvoice.Text).Count = 0 Then MsgBox("Bill No Not Available For Reprint?") : Exit Sub
        Set_PrintInfo(Salestype.Text, TInvoice.Text, True)
    End Sub

    ''' <summary>The bill's date (F2), picked in the calendar.</summary>
    Private Sub TDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TDate.Click
        Using Calendar As New DATESEARCH
            If Calendar.ShowDialog <> DialogResult.OK Then Exit Sub
            DateValue = Calendar.MCalender.SelectionStart.Date
        End Using
        TDate.Text = Format(DateValue, "dddd, dd,MMMM,yyyy")
    End Sub

    ''' <summary>
    ''' The invoice discount (F9, Disc_II): "5%" a percentage, 50 an amount, which Summations keeps as
    ''' the percentage of the net amount (LDiscount_II.Tag); more than SUPERDISCOUNT percent is refused.
    ''' </summary>
    Private Sub LDiscount_II_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LDiscount_II.Click, Label1.Click
        Dim Percent As Boolean = LDiscount_II.AccessibleName = "%"
        Dim Response As String = InputBox("ENTER DISCOUNT:", "DISCOUNT", Math.Round(Val(If(Percent, LDiscount_II.Tag, LDiscount_II.Text) & ""), 2) & LDiscount_II.AccessibleName)
        If Response = "" Or Val(LNetAmount.Text) = 0 Then Exit Sub
        Percent = Response.Contains("%")
        Dim Rate As Decimal = If(Percent, Val(Response), Val(Response) / Val(LNetAmount.Text) * 100)
        If Rate < 0 Or Rate > Val(MAINFORM.GENERAL_OPTIONS_1("SUPERDISCOUNT") & "") Then Exit Sub
        LDiscount_II.AccessibleName = If(Percent, "%", "")
        LDiscount_II.Tag = Rate : LDiscount_II.Text = Math.Round(Val(LNetAmount.Text) * Rate / 100, 2)
        Summations("")
    End Sub

    ''' <summary>The bill's message (F1), printed with it.</summary>
    Private Sub Message_Click(ByVal sender As Object, ByVal e As EventArgs)
        TMessage.Text = InputBox("Enter Message:", "Message", TMessage.Text)
    End Sub

    ''' <summary>Puts the cash account on the bill (strName "Creditcard": the CREDITCARD account).</summary>
    Sub Accountinfor(Optional ByVal strName As String = "")
        Dim ID As String = ""
        If strName = "Creditcard" Then ID = Get_List("Select Min(ID) From Master_Account Where Name='CREDITCARD'").FirstOrDefault
        If Val(ID) = 0 Then ID = Get_List("Select Min(ID) From Master_Account Where AccountType=1 And IsGroup=0").FirstOrDefault
        TAccount.Tag = CInt(Val(ID))
        TAccount.Text = Get_List("Select Name From Master_Account Where ID=@id", "@id", TAccount.Tag).FirstOrDefault
        Accountinfo()
    End Sub

    ''' <summary>
    ''' The bill takes its party's price list (STANDARD when it names none), which prices the lines
    ''' entered after, and its party's discount as the invoice discount percentage.
    ''' </summary>
    Sub PRICELIST_DISCOUNT()
        TPricelist.Text = "STANDARD" : LDiscount_II.Tag = 0 : LDiscount_II.AccessibleName = "%"
        For Each A As DataRow In Get_Datatable("Select IsNull(PRICELIST,'') As PRICELIST,IsNull(DISCOUNT,0) As DISCOUNT From Master_Account Where ID=@id", "@id", CInt(Val(TAccount.Tag & ""))).Rows
            If C_String(A("PRICELIST")) <> "" Then TPricelist.Text = C_String(A("PRICELIST"))
            LDiscount_II.Tag = A("DISCOUNT")
        Next
        Summations("")
    End Sub

    Private Sub CMSDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMSDelete.Click
        If PGrid.CurrentRow Is Nothing OrElse PGrid.CurrentRow.IsNewRow Then Exit Sub
        PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index)
    End Sub

    ''' <summary>Opens the editor of the row's product or of its batch, as the menu item names it.</summary>
    Private Sub EditProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditProduct.Click, EditBatch.Click
        If PGrid.CurrentRow Is Nothing OrElse PGrid.CurrentRow.IsNewRow Then Exit Sub
        Goto_Info(sender.Name, PGrid.CurrentRow.Cells(If(sender Is EditBatch, "BatchNO", "Product")).Value, Val(MAINFORM.Username.Tag))
    End Sub

End Class

Partial Public Class Master_Sales
    Inherits System.Windows.Forms.Form

    ' The header fields as the template names them (the box is "T" + field, its panel "P" + field,
    ' its label "L" + field).
    Private ReadOnly Header_Fields() As String = {"Date", "Account", "Pricelist", "Doctor", "Patient", "Towardsvno", "Invoice", "Salesman", "BatchNo", "Quantity", "Rate", "MRP", "Discount"}

    Private Sub Master_Sales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If MAINFORM.Usertype.Text <> "ADMIN" Then
                If MAINFORM.GENERAL_OPTIONS_1("DISABLE_SEARCH_EXCEPT_ADMIN") = 1 Then BTNSearch.Enabled = False
            End If
        Catch ex As Exception
        End Try
        BTN_Local_UserID.Tag = Val(MAINFORM.Username.Tag) : BTN_Local_UserID.Text = MAINFORM.Username.Text
        PGrid.AllowUserToAddRows = True : FRMCLOSED = False
        ' PGrid_CellENTER adds this to the line's salesman lookup ("group" standing for the line's
        ' product); empty, every salesman is listed.
        Salesman.Tag = ""
        ' The template's header part sizes, shows and names these panels and labels.
        For Each Field As String In Header_Fields
            HeaderControls("P" & Field) = Controls.Find("P" & Field, True)(0)
            HeaderControls("L" & Field) = Controls.Find("L" & Field, True)(0)
        Next
        Template()
        Load_Tempsettings()
        PGrid.RowTemplate.Height = MAINFORM.GENERAL_OPTIONS_1("GRID_ROW_HEIGHT")
        Goto_Edit(sender, e)
    End Sub

    Private Sub Master_Sales_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If PGrid.RowCount = 1 Then
            FRMCLOSED = True
        Else
            e.Cancel = True
            MsgBox("Please data not cleared in " & Me.Text)
            PGrid.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A new bill: an empty header, grid and totals, the next number of the voucher type, and
    ''' today's date unless the date is unlocked (Ctrl+I).
    ''' </summary>
    Private Sub NewSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal End_Of_Sales As Boolean = True) Handles BTNNew.Click
        Mode = "NEW" : HeaderBox = Nothing
        Footerclear()
        HeaderClear()
        TPricelist.Text = "" : TTowardsvno.Text = "" : ErrorLable.Text = "" : PointsIDLbl.Text = "" : PointsInfoLBL.Text = ""
        For Each Box As TextBox In {TBatchNo, TQuantity, TRate, TMRP, TDiscount}
            Box.Clear()
        Next
        If Not dontchangeDATE Then TDate.Value = Today
        TInvoice.Text = InvoiceID(SalesType.Text, TABLE & "_Header", Val(BTN_Local_UserID.Tag), "", CInt(Val(TAccount.Tag)), Format(TDate.Value, "dd/MM/yy"), "")
        ENABLE("NEW")
        Accountinfor()
    End Sub

    ''' <summary>The buttons of the mode: a loaded bill can be edited or deleted, else saved.</summary>
    Public Sub ENABLE(ByVal OPT As String)
        BTNSave.Visible = OPT <> "VIEW" : BTNPrint.Visible = BTNSave.Visible
        BTNEdit.Visible = OPT = "VIEW" : BTNDELETE.Visible = BTNEdit.Visible
        ENABLE()
    End Sub

    ''' <summary>The header, the quick entry and the grid take input unless a bill is only viewed.</summary>
    Public Sub ENABLE()
        PGrid.ReadOnly = Mode = "VIEW"
        TopPNL1.Enabled = Mode <> "VIEW" : TopPNL2.Enabled = TopPNL1.Enabled
    End Sub

    ''' <summary>Opens the bill the search picked (AccessibleName VIEW, its number in AccessibleDescription), else a new one.</summary>
    Public Sub Goto_Edit(ByVal sender As Object, ByVal e As System.EventArgs)
        HeaderBox = Nothing
        If Me.AccessibleName = "VIEW" Then
            TInvoice.Text = Me.AccessibleDescription
            Mode = "VIEW"
            ViewDataInfo()
        Else
            NewSales_Click(sender, e, True)
        End If
    End Sub

    ''' <summary>Empties row RN, its values, IDs and error, for a saved line to be read into it.</summary>
    Sub Grid_Row_Clear(ByVal RN As Integer)
        For Each C As DataGridViewCell In PGrid.Rows(RN).Cells
            C.Value = Nothing : C.Tag = Nothing : C.ToolTipText = ""
        Next
        PGrid.Rows(RN).ErrorText = ""
    End Sub

    ''' <summary>
    ''' The party's name, address and balance, and whether it is a cash or a credit bill; its
    ''' balance and credit limit are what CreditLimit checks a new bill against.
    ''' </summary>
    Sub Accountinfor()
        LFullName.Text = "" : LAddress.Text = "" : LBalance.Text = "" : LCredit.Text = ""
        Ac_balance = 0 : Ac_creditlimit = 0
        For Each A As DataRow In Get_Datatable("Select FullName,IsNull(Address1,'')+' '+IsNull(City,'') As Address,AccountType,IsNull(CreditLimit,0) As CreditLimit,(Select IsNull(Debit,0)-IsNull(Credit,0) From S_B_AccountLedger Where Account=MA.ID) As Balance From Master_Account MA Where ID=@id", "@id", CInt(Val(TAccount.Tag & ""))).Rows
            LFullName.Text = A("FullName") & ""
            LAddress.Text = A("Address") & ""
            Ac_balance = Val(A("Balance") & "") : Ac_creditlimit = A("CreditLimit")
            LBalance.Text = Format(Ac_balance, "0.00")
            LCredit.Text = If(Val(A("AccountType") & "") = 1, "Cash Bill", "Credit Bill")
        Next
    End Sub

    ''' <summary>A line taken out (the row menu's DELETE or the Delete key) is taken out of the totals.</summary>
    Private Sub PGrid_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles PGrid.RowsRemoved
        Summations("")
    End Sub

    ''' <summary>
    ''' A quantity, rate or amount typed in a line works the line out again (from a typed net amount
    ''' or inclusive rate backwards, as RowSummations does for those columns), and the totals.
    ''' </summary>
    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        If PGrid.Rows(e.RowIndex).IsNewRow Then Exit Sub
        RowSummations(e.RowIndex, PGrid.Columns(e.ColumnIndex).Name)
        Summations("")
    End Sub

End Class

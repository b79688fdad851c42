''' <summary>
''' The cash dialog shown after a bill INVOICETEXT is saved (options SALESCASHDIALOG and
''' PURCHASECASHDIALOG). It rounds the bill amount (LBillAmount) to the whole amount that the header
''' keeps as InvoiceValue (LRoundedNetamount) and takes the cash. A cash party's bill (Account, the
''' party's account type, is 1) is paid in full by its save, so the cash only shows the change to
''' give back. For any other party the cash is recorded on the bill's header (Tag is the table
''' prefix): CashReceipt, and CashAccount the first cash account, which the saves keep on an edit and
''' the bill balances read as paid.
''' </summary>
Public Class INVOICE_BILL

    ' The party's account type; the screens set it on the type before they make the dialog.
    Public Shared Account As Integer
    Public Local_UserID As Integer

    Private Sub INVOICE_BILL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = Me.AccessibleName & ""
            LRoundedNetamount.Text = Format(Math.Round(CDec(Val(LBillAmount.Text)), 0), "0.00")
            If Account = 1 Then
                TCash.Text = LRoundedNetamount.Text
            Else
                ' An edited bill shows what was received before.
                Dim Header As DataTable = Get_Datatable("Select IsNull(CashReceipt,0) From " & Me.Tag & "_Header Where VNo=@vno", "@vno", INVOICETEXT.Text)
                TCash.Text = Format(If(Header.Rows.Count = 0, 0D, CDec(Header.Rows(0)(0))), "0.00")
            End If
            TCash.SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TCash_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TCash.TextChanged
        LBalance.Text = Format(Val(TCash.Text) - Val(LRoundedNetamount.Text), "0.00")
    End Sub

    ''' <summary>The receipt recorded is the cash up to the rounded bill amount; more is change.</summary>
    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        Try
            If Account <> 1 Then
                Dim Receipt As Decimal = Math.Max(0D, Math.Min(CDec(Val(TCash.Text)), CDec(Val(LRoundedNetamount.Text))))
                Dim CashAccount As Integer = 0
                If Receipt <> 0 Then CashAccount = SingleInteger("Select Min(ID) From Master_Account Where AccountType=1 and isgroup=0", False)
                Cmd_Execute("Update " & Me.Tag & "_Header Set CashAccount=NullIf(@cash,0),CashReceipt=@receipt Where VNo=@vno", "@cash", CashAccount, "@receipt", Receipt, "@vno", INVOICETEXT.Text)
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
        End Try
    End Sub

End Class

''' <summary>
''' Picks the bills that the return TVNo (of TBILLAMOUNT) is set against. PARTICULAR is the bills'
''' table prefix, whose return header (PARTICULAR + "Return_Header") gives the party, and MODES the
''' side the adjustments are kept on. PGrid lists the party's bills with a balance left, as the bill
''' clearing reads it from Balancevoucher less what earlier returns adjusted; Amount takes what this
''' return settles of each bill, none more than its balance and all together no more than the return.
''' </summary>
Public Class MASTER_RETURNADJUSTMENTS

    Public PARTICULAR As String = ""
    Public MODES As String = ""

    Private Sub MASTER_RETURNADJUSTMENTS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim Party As DataTable = Get_Datatable("Select Account From " & PARTICULAR & "Return_Header Where VNo=@vno", "@vno", TVNo.Text)
            If Party.Rows.Count = 0 Then Exit Sub
            Dim Bills As DataTable = Get_Datatable("Select bv.VNo,Min(bv.Date) As Date,Sum(bv.InvoiceValue) As InvoiceValue,Sum(bv.Balance)-IsNull((Select Sum(r.Amount) From ReturnBillAdjustment_Body r Where r.TowardsVNo=bv.VNo And r.Mode=@mode),0) As Balance" & _
                " From Balancevoucher bv Where bv.Account=@account And bv.VNo In (Select VNo From " & PARTICULAR & "_Header) Group By bv.VNo Order By Min(bv.Date),bv.VNo", "@mode", MODES, "@account", Party.Rows(0)("Account"))
            For Each R As DataRow In Bills.Rows
                If CDec(R("Balance")) > 0 Then PGrid.Rows.Add(R("VNo"), If(IsDBNull(R("Date")), "", Format(R("Date"), "dd/MM/yyyy")), R("InvoiceValue"), R("Balance"))
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Function Adjusted() As Decimal
        For Each Row As DataGridViewRow In PGrid.Rows
            Adjusted += CDec(Val(Row.Cells("Amount").Value & ""))
        Next
        LAdjusted.Text = Format(Adjusted, "0.00")
    End Function

    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        Adjusted()
    End Sub

    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        Try
            PGrid.EndEdit()
            For Each Row As DataGridViewRow In PGrid.Rows
                Dim Adjust As Decimal = CDec(Val(Row.Cells("Amount").Value & ""))
                If Adjust < 0 OrElse Adjust > CDec(Row.Cells("Balance").Value) Then
                    MsgBox("Bill " & Row.Cells("VNo").Value & " has a balance of " & Format(Row.Cells("Balance").Value, "0.00"))
                    PGrid.CurrentCell = Row.Cells("Amount")
                    Exit Sub
                End If
            Next
            If Adjusted() > CDec(Val(TBILLAMOUNT.Text)) Then
                MsgBox("The adjustments come to more than " & TBILLAMOUNT.Text)
                Exit Sub
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
        End Try
    End Sub

End Class

''' <summary>
''' Picks a loyalty (points) customer, a customer account, by name into TPOINTSID; the names are
''' offered as they are typed. A name that is no customer's is not taken.
''' </summary>
Public Class POINTSCUSTOMER

    Private Sub POINTSCUSTOMER_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each row As DataRow In Get_Datatable("Select Name From Master_Account Where AccountType = 3 Order By Name").Rows
            TPOINTSID.AutoCompleteCustomSource.Add(row(0).ToString)
        Next
    End Sub

    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        If Get_Datatable("Select ID From Master_Account Where AccountType = 3 And Name = @name", "@name", TPOINTSID.Text.Trim).Rows.Count = 0 Then
            DialogResult = DialogResult.None
            TPOINTSID.Focus()
        End If
    End Sub

End Class

''' <summary>
''' Lists the rows of Query (ID, Name ...) and gives the ID of the row picked in QuotaID.
''' </summary>
Public Class frmSEARCH

    Public Query As String = ""
    Public QuotaID As Object = 0

    Private Sub frmSEARCH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SGrid.DataSource = Get_Datatable(Query)
    End Sub

    Private Sub SGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles SGrid.CellDoubleClick
        If e.RowIndex >= 0 Then BTNOK.PerformClick()
    End Sub

    ' With no row there is nothing to pick.
    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        If SGrid.CurrentRow Is Nothing Then DialogResult = DialogResult.None : Exit Sub
        QuotaID = SGrid.CurrentRow.Cells(0).Value
    End Sub

End Class

''' <summary>
''' Picks a user name (Tag "Username", from Master_User) or a company name (Tag "Companyname",
''' from Master_Company) for the screens' local user and company. The list follows what is typed;
''' OK gives the name in SEARCHTXT.
''' </summary>
Public Class Logon_Search

    Private Names As New List(Of String)

    Private Sub Logon_Search_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim table As String = If(C_String(Tag) = "Companyname", "Master_Company", "Master_User")
        For Each row As DataRow In Get_Datatable("Select Name From " & table & " Order By Name").Rows
            Names.Add(row(0).ToString)
        Next
        Text = C_String(Tag).ToUpper
        SEARCHTXT_TextChanged(sender, e)
    End Sub

    Private Sub SEARCHTXT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SEARCHTXT.TextChanged
        LList.DataSource = Names.Where(Function(n) n.IndexOf(SEARCHTXT.Text.Trim, StringComparison.OrdinalIgnoreCase) >= 0).ToList
    End Sub

    Private Sub SEARCHTXT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SEARCHTXT.KeyDown
        If e.KeyCode = Keys.Down And LList.SelectedIndex < LList.Items.Count - 1 Then LList.SelectedIndex += 1 : e.Handled = True
        If e.KeyCode = Keys.Up And LList.SelectedIndex > 0 Then LList.SelectedIndex -= 1 : e.Handled = True
    End Sub

    Private Sub LList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LList.DoubleClick
        BTNOK.PerformClick()
    End Sub

    ' The name picked in the list is the one given; with no name in the list there is no pick.
    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        If LList.SelectedItem Is Nothing Then DialogResult = DialogResult.None : Exit Sub
        SEARCHTXT.Text = LList.SelectedItem.ToString
    End Sub

End Class

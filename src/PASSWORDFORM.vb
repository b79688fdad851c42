''' <summary>
''' The password prompt the screens show (through its default instance) before a delete, an edit
''' or a date change; they check TextBox1 against Master_User themselves.
''' </summary>
Public Class PASSWORDFORM

    ' Each showing starts empty, so the last password typed is not offered again.
    Private Sub PASSWORDFORM_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then TextBox1.Clear() : TextBox1.Focus()
    End Sub

End Class

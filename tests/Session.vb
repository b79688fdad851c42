''' <summary>
''' The program as a test meets it: MAINFORM's default instance, shown and logged in as the seeded
''' ADMIN user, as the program starts. Call on the Desk thread.
''' </summary>
Public Module Session

    Public ReadOnly Property Main As Global.cynetra.MAINFORM
        Get
            Return Global.cynetra.My.MyProject.Forms.MAINFORM
        End Get
    End Property

    ''' <summary>Shows the main window and logs in as ADMIN, unless that is done.</summary>
    Public Sub LogIn()
        If Not Main.Visible Then Main.Show()
        If Main.PLogin.Visible Then
            Main.TUser.Text = "ADMIN"
            Main.TPassword.Text = "ADMIN"
            Main.BTNLogin.PerformClick()
        End If
    End Sub

End Module

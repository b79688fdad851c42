Imports cynetra

Public Class MainformTests

    <Fact>
    Public Sub Start_shows_the_main_window_and_logs_in_with_the_user_company_and_options()
        Desk.Run(Sub()
                     ' LogIn leaves the login panel hidden and the menu enabled; the assertions
                     ' below check that the user, company, machine and server labels were filled
                     ' and that the option tables were loaded.
                     LogIn()
                     Assert.True(Main.IsMdiContainer)
                     Assert.False(Main.PLogin.Visible)
                     Assert.True(Main.MenuStrip1.Enabled)
                     Assert.Equal("ADMIN", Main.Username.Text)
                     ' The user label's Tag holds the user's database ID, which the UList entry
                     ' checked below joins with the name and type using "~".
                     Assert.Equal(SingleInteger("Select ID From Master_User Where Name='ADMIN'"), CInt(Main.Username.Tag))
                     Assert.Equal("ADMIN", Main.Usertype.Text)
                     Assert.Equal("CYNETRA", Main.CompanyName.Text)
                     Assert.Equal(1, CInt(Main.CompanyName.Tag))
                     Assert.Equal(Environment.MachineName, Main.Systemname.Text)
                     Assert.Equal("localhost", Main.SERVERNAME.Text)
                     Assert.Equal("50", Main.GENERAL_OPTIONS_1("TOPSEARCH"))
                     Assert.Equal("Microsoft Sans Serif,9,0", Main.GENERAL_OPTIONS_1("gridbodyfont"))
                     Assert.Equal("100", Main.GENERAL_OPTIONS_2("POINTS"))
                     Assert.Equal("SPOTPOINTDISCOUNT", Main.GENERAL_OPTIONS_4("POINTS"))
                     Assert.Contains(Main.Username.Tag.ToString & "~ADMIN~ADMIN", Main.UList.Cast(Of String))
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_wrong_password_is_refused()
        Desk.Run(Sub()
                     ' A separate MAINFORM is shown, so the refused login leaves Main as it is;
                     ' this form is closed at the end.
                     Dim other As New MAINFORM
                     other.Show()
                     other.TUser.Text = "ADMIN"
                     other.TPassword.Text = "WRONG"
                     other.BTNLogin.PerformClick()
                     ' A refused login raises exactly this one message, keeps the login panel
                     ' visible, leaves the menu disabled and shows no user name.
                     Assert.Equal({"Wrong user name or password"}, Desk.Messages)
                     Assert.True(other.PLogin.Visible)
                     Assert.False(other.MenuStrip1.Enabled)
                     Assert.Equal("", other.Username.Text)
                     other.Close()
                 End Sub)
    End Sub

End Class

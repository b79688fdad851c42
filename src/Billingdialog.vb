''' <summary>
''' A modal billing dialog that collects two account codes and customer details (name, phone, place,
''' address, GST number). When a code box is left, its FullName and ID are looked up in
''' Master_Account rows with AccountType 6. The name goes to a label and the ID into the box's Tag.
''' Enter moves between fields, and the focused field turns orange. OK only accepts once both Tags
''' hold nonzero IDs.
''' </summary>
Public Class Billingdialog

    
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Entry starts at SManID so the first lookup field gets the keyboard as soon as the dialog
    ''' appears.
    ''' </summary>
    Private Sub Billingdialog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            Me.SManID.Focus()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The sender is used late-bound, so one handler colours whichever field gained focus;
    ''' AManID_LostFocus turns it back to white.
    ''' </summary>
    Private Sub SManID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AManID.GotFocus, SManID.GotFocus, CName.GotFocus, CPhone.GotFocus, CPlace.GotFocus, CAddress.GotFocus, CGSTNO.GotFocus
        Try
            sender.Backcolor = Color.Orange
        Catch ex As Exception
        End Try
    End Sub
    Private Sub SManID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SManID.Leave
        Try
            ' Doubling single quotes keeps the typed code inside the SQL literal, so O'Neil is
            ' sent as O''Neil.
            SMan.Text = SingleString("Select FullName  from Master_Account where AccountType =6 And Name='" & Replace(Me.SManID.Text, "'", "''") & "'")
            Me.SManID.Tag = SingleString("Select ID  from Master_Account where AccountType =6 And Name='" & Replace(Me.SManID.Text, "'", "''") & "'")
            Me.AManID.Focus()

        Catch ex As Exception
        End Try
    End Sub
    Private Sub AManID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AManID.KeyDown, SManID.KeyDown, CName.KeyDown, CPhone.KeyDown, CPlace.KeyDown, CAddress.KeyDown, CGSTNO.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                SendKeys.Send("{TAB}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This is the same lookup as SManID_Leave, except that focus is left wherever the user sent
    ''' it.
    ''' </summary>
    Private Sub AManID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles AManID.Leave
        Try
            AName.Text = SingleString("Select FullName  from Master_Account where AccountType =6 And Name='" & Replace(Me.AManID.Text, "'", "''") & "'")
            Me.AManID.Tag = SingleString("Select ID  from Master_Account where AccountType =6 And Name='" & Replace(Me.AManID.Text, "'", "''") & "'")

        Catch ex As Exception
        End Try
    End Sub

    Private Sub AManID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AManID.LostFocus, SManID.LostFocus, CAddress.LostFocus, CName.LostFocus, CPhone.LostFocus, CPlace.LostFocus, CGSTNO.LostFocus
        sender.Backcolor = Color.White
    End Sub

    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        Try
            ' Setting DialogResult on a modal form closes it, so if either ID is zero the dialog
            ' simply stays open.
            If (Val(Me.SManID.Tag) <> 0) And (Val(Me.AManID.Tag) <> 0) Then
                DialogResult = System.Windows.Forms.DialogResult.OK

            End If
        Catch ex As Exception
        End Try
    End Sub
End Class

Imports System.Data.SqlClient
Imports System.ComponentModel

Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These three labels are shared with the save code. TPricelist is stored with the header and
    ''' each line and is cycled by F6. LTERM holds CASH, CREDIT or CREDITCARD, which SaveHeader uses
    ''' to split cash and bank.
    ''' </summary>
    Private WithEvents LAcccountinformation As System.Windows.Forms.Label
    Private WithEvents TPricelist As System.Windows.Forms.Label
    Private WithEvents LTERM As System.Windows.Forms.Label

    ''' <summary>
    ''' Each key test is an independent If, so a single key event can trigger more than one action.
    ''' Enter focuses the grid; End saves and prints.
    ''' </summary>
    Private Sub Master_Product_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then PGrid.Focus()
        If e.KeyCode = Keys.End Then BTNSave_Click(sender, e, "PRINT")

        ' F3 cycles the payment term. For a cash account (type 1) it toggles between CASH and
        ' CREDITCARD, and CREDIT goes back to CASH. For other accounts it runs CASH to CREDIT to
        ' CREDITCARD to CASH. And binds tighter than Or in the third test.
        If e.KeyCode = Keys.F3 Then
            Dim AcType As Integer = SingleInteger("Select accounttype from Master_Account Where ID='" & TAccount.Tag & "'", False)
            If AcType = 1 And LTERM.Text <> "CASH" Then
                LTERM.Text = "CASH"
            ElseIf AcType <> 1 And LTERM.Text = "CASH" Then
                LTERM.Text = "CREDIT"
            ElseIf LTERM.Text = "CREDIT" Or AcType = 1 And LTERM.Text = "CASH" Then
                LTERM.Text = "CREDITCARD"
            Else
                LTERM.Text = "CASH"
            End If
        End If

        If My.Computer.Keyboard.CtrlKeyDown Then
            If e.KeyCode = Keys.I Then btnincentives_Click(sender, e)
            If e.KeyCode = Keys.E Then TaxType()
            If e.KeyCode = Keys.O Then
                Try
                    ' Grid editing is unlocked only when the Allow_Edit_Sales option is 1. A
                    ' missing option throws, and the exception is ignored.
                    If MAINFORM.GENERAL_OPTIONS_1("Allow_Edit_Sales") = 1 Then PGrid.ReadOnly = False
                Catch ex As Exception
                End Try
            End If
            If Sales_Attendar_Must_Enter = 1 Then
                ' Ctrl+X reopens the billing dialog pre-filled with the current customer details,
                ' salesman and attender names read from Master_Account. OK writes back the same
                ' fields that the save-time dialog sets.
                If e.KeyCode = Keys.X Then
                    Try
                        Dim detailsDialog As New Billingdialog
                        detailsDialog.CName.Text = CName
                        detailsDialog.CAddress.Text = CAddres
                        detailsDialog.CPhone.Text = CPhone
                        detailsDialog.CPlace.Text = CPlace
                        detailsDialog.CGSTNO.Text = cgstno
                        detailsDialog.SManID.Text = SingleString("Select Name from Master_Account Where ID='" & Val(LSalesman.Tag) & "'")
                        detailsDialog.SMan.Text = SingleString("Select FullName from Master_Account Where ID='" & Val(LSalesman.Tag) & "'")

                        detailsDialog.AManID.Text = SingleString("Select Name from Master_Account Where ID='" & AManID & "'")
                        detailsDialog.AName.Text = SingleString("Select FullName from Master_Account Where ID='" & AManID & "'")
                        If detailsDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            CName = detailsDialog.CName.Text
                            CAddres = detailsDialog.CAddress.Text
                            CPhone = detailsDialog.CPhone.Text
                            CPlace = detailsDialog.CPlace.Text
                            cgstno = detailsDialog.CGSTNO.Text
                            AManID = Val(detailsDialog.AManID.Tag)
                            LSalesman.Tag = Val(detailsDialog.SManID.Tag)
                            LSalesman.Text = detailsDialog.SManID.Text & " " & detailsDialog.SMan.Text
                        End If
                        detailsDialog.Dispose()
                    Catch ex As Exception
                    End Try

                End If
            End If

            If e.KeyCode = Keys.H And BTNSearch.Enabled Then BTNSearch_Click(sender, e, "")
        End If

        If My.Computer.Keyboard.CtrlKeyDown Then
            If e.KeyCode = Keys.Enter Then PGrid.Focus()

            ' Ctrl+1 to Ctrl+9 open hold slots 1 to 9, and Ctrl+0 opens slot 10.
            If e.KeyCode = Keys.D1 Then HOLDCLICK_Click(Me.hold1, e)
            If e.KeyCode = Keys.D2 Then HOLDCLICK_Click(Me.hold2, e)
            If e.KeyCode = Keys.D3 Then HOLDCLICK_Click(Me.hold3, e)
            If e.KeyCode = Keys.D4 Then HOLDCLICK_Click(Me.hold4, e)
            If e.KeyCode = Keys.D5 Then HOLDCLICK_Click(Me.hold5, e)
            If e.KeyCode = Keys.D6 Then HOLDCLICK_Click(Me.hold6, e)
            If e.KeyCode = Keys.D7 Then HOLDCLICK_Click(Me.hold7, e)
            If e.KeyCode = Keys.D8 Then HOLDCLICK_Click(Me.hold8, e)
            If e.KeyCode = Keys.D9 Then HOLDCLICK_Click(Me.hold9, e)
            If e.KeyCode = Keys.D0 Then HOLDCLICK_Click(Me.hold10, e)

        End If

        If My.Computer.Keyboard.CtrlKeyDown Then
            ' Ctrl+S saves without printing and Ctrl+P saves and prints, through the same handler
            ' as the End key.
            If e.KeyCode = Keys.S Then BTNSave_Click(sender, e, "")
            If e.KeyCode = Keys.T Then TDate_Click(sender, e)
            If e.KeyCode = Keys.P Then BTNSave_Click(sender, e, "PRINT")
            If e.KeyCode = Keys.N Then BTNNew_Click(sender, e)
            If e.KeyCode = Keys.D Then BTNDelete_click(sender, e)

            If BTNReprint.Visible Then If e.KeyCode = Keys.R Then BTNReprint_Click(sender, e)
            If e.KeyCode = Keys.L Then BTNCancel_Click(sender, e)
        End If

        If e.KeyCode = Keys.F3 Then
        End If

        If e.KeyCode = Keys.F4 Then
            Pointscustomer_Click(sender, e)
        End If

        If My.Computer.Keyboard.CtrlKeyDown Then
            ' Ctrl+U calls Loadinfo(0), which moves billing to the next user in the list.
            If e.KeyCode = Keys.U Then Loadinfo(0)
        End If

        If My.Computer.Keyboard.AltKeyDown Then
            If e.KeyCode = Keys.R Then BTN_Refresh_Click(sender, e)
        End If

        If e.KeyCode = Keys.F9 Then LDiscount_II_Click(sender, e)

        If e.KeyCode = Keys.F11 Then Salesman_Click(sender, e)

        ' For ADMIN users only, F8 shows the margin total: quantity times (sales rate minus
        ' purchase rate), summed over rows where the sales rate is higher. Quantity 3 at 12
        ' against 10 adds 6; loss rows add nothing. This loop includes the final grid row.
        If e.KeyCode = Keys.F8 Then
            Select Case MAINFORM.Usertype.Text
                Case "ADMIN"
                    Dim MarginTotal As New Decimal
                    Dim Qty As Decimal
                    For i = 0 To PGrid.RowCount - 1
                        Try : Qty = Val(PGrid.Rows(i).Cells("Quantity").Value) : If Val(PGrid.Rows(i).Cells("SalesRate").Value) > Val(PGrid.Rows(i).Cells("PurchaseRate").Value) Then MarginTotal = MarginTotal + (Qty * (CDec(Val(PGrid.Rows(i).Cells("SalesRate").Value) - Val(PGrid.Rows(i).Cells("PurchaseRate").Value))))
                        Catch ex As Exception : End Try
                    Next
                    MsgBox(MarginTotal)
            End Select
        End If

        If e.KeyCode = Keys.F7 Then Creditaccount_Click(sender, e)

        If e.KeyCode = Keys.F1 Then Message_Click(sender, e)

        If e.KeyCode = Keys.F12 Then
            Try
                Set_PrintInfo(Salestype.Text, LastBill, False)
            Catch ex As Exception
            End Try
        End If

        If e.KeyCode = Keys.F10 Then
            Try
                System.Diagnostics.Process.Start("calc")
            Catch ex As Exception
            End Try
        End If

        If e.KeyCode = Keys.F5 Then
            Try
                If PGrid.RowCount = 1 Then
                    ' Works only while the grid has a single row. The entry is converted to
                    ' Integer, so "7.6" becomes 8. Cancelling (an empty string) or entering a
                    ' negative value leaves the label unchanged.
                    Dim S As String = InputBox("Additional Sales % ", "Additional?", Val(LAdditional.Text))
                    Dim P As Integer = Val(S)
                    If S <> "" And P >= 0 Then LAdditional.Text = P
                End If
            Catch ex As Exception
            End Try
        End If

        ' Allowed on an empty bill, or at any time when NEWBILL_PRICELIST_CHANGE is 0. F6 steps
        ' STANDARD, PRICE1 and onward up to PRICEn, where n is PRICELIST_COUNT (1 to 4), then
        ' wraps to STANDARD. With a count of 0, or a name outside the cycle, the label stays as it
        ' is.
        If PGrid.RowCount = 1 Or NEWBILL_PRICELIST_CHANGE = 0 Then
            If e.KeyCode = Keys.F6 Then
                If PRICELIST_COUNT = 0 Then
                    If TPricelist.Text = "STANDARD" Then TPricelist.Text = "STANDARD"
                ElseIf PRICELIST_COUNT = 1 Then
                    If TPricelist.Text = "STANDARD" Then TPricelist.Text = "PRICE1" Else If TPricelist.Text = "PRICE1" Then TPricelist.Text = "STANDARD"
                ElseIf PRICELIST_COUNT = 2 Then
                    If TPricelist.Text = "STANDARD" Then TPricelist.Text = "PRICE1" Else If TPricelist.Text = "PRICE1" Then TPricelist.Text = "PRICE2" Else If TPricelist.Text = "PRICE2" Then TPricelist.Text = "STANDARD"
                ElseIf PRICELIST_COUNT = 3 Then
                    If TPricelist.Text = "STANDARD" Then TPricelist.Text = "PRICE1" Else If TPricelist.Text = "PRICE1" Then TPricelist.Text = "PRICE2" Else If TPricelist.Text = "PRICE2" Then TPricelist.Text = "PRICE3" Else If TPricelist.Text = "PRICE3" Then TPricelist.Text = "STANDARD"
                ElseIf PRICELIST_COUNT = 4 Then
                    If TPricelist.Text = "STANDARD" Then TPricelist.Text = "PRICE1" Else If TPricelist.Text = "PRICE1" Then TPricelist.Text = "PRICE2" Else If TPricelist.Text = "PRICE2" Then TPricelist.Text = "PRICE3" Else If TPricelist.Text = "PRICE3" Then TPricelist.Text = "PRICE4" Else If TPricelist.Text = "PRICE4" Then TPricelist.Text = "STANDARD"
                End If
            End If
        End If

        ' Every key press ends by registering this form, with its Tag, as the current sales grid
        ' form.
        MAINFORM.Current_Grid_Form = "SALES"
        MAINFORM.SalesFNO = Me.Tag
        TAB_Enter_By = False

    End Sub

    ''' <summary>
    ''' Applies only to non-admin users in multi-user billing. With c = 1 the current user is kept
    ''' and the invoice prefix before the first "-" is taken. Otherwise the next "id~name~type"
    ''' entry of UList becomes the user, wrapping to index 0: with 3 users and NextUserIndex 3,
    ''' entry 0 is used and the index becomes 1.
    ''' </summary>
    Public Sub Loadinfo(Optional ByVal c As Integer = 0)
        If MULTIUSER_BILLING = 1 And MAINFORM.Usertype.Text <> "ADMIN" Then
            Dim Rotate_User As Boolean = True
            If c = 1 Then
                Try
                    TInvoice.Tag = TInvoice.Text.Split("-")(0)
                    Rotate_User = False
                Catch ex As Exception
                End Try
            End If
            If Rotate_User Then
                If MAINFORM.UList.Count > NextUserIndex Then
                    BTN_Username.Text = MAINFORM.UList(NextUserIndex)
                    BTN_Username.Tag = MAINFORM.UList(NextUserIndex).ToString.Split("~")(0)
                    MAINFORM.Username.Tag = MAINFORM.UList(NextUserIndex).ToString.Split("~")(0)
                    MAINFORM.Username.Text = MAINFORM.UList(NextUserIndex).ToString.Split("~")(1)
                    MAINFORM.Usertype.Text = MAINFORM.UList(NextUserIndex).ToString.Split("~")(2)
                    BTN_Username.AccessibleDescription = MAINFORM.Usertype.Text
                    BTN_Username.AccessibleName = MAINFORM.Username.Text
                    NextUserIndex = NextUserIndex + 1
                Else
                    NextUserIndex = 0
                    BTN_Username.Text = MAINFORM.UList(NextUserIndex)
                    BTN_Username.Tag = MAINFORM.UList(NextUserIndex).ToString.Split("~")(0)
                    MAINFORM.Username.Tag = MAINFORM.UList(NextUserIndex).ToString.Split("~")(0)
                    MAINFORM.Username.Text = MAINFORM.UList(NextUserIndex).ToString.Split("~")(1)
                    MAINFORM.Usertype.Text = MAINFORM.UList(NextUserIndex).ToString.Split("~")(2)
                    BTN_Username.AccessibleDescription = MAINFORM.Usertype.Text
                    BTN_Username.AccessibleName = MAINFORM.Username.Text
                    NextUserIndex = NextUserIndex + 1
                End If
            End If
            ' A fresh invoice number is generated for whichever user is now active, and its prefix
            ' is stored in TInvoice.Tag.
            TInvoice.Text = InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), "")
            Try : TInvoice.Tag = TInvoice.Text.Split("-")(0) : Catch ex As Exception : End Try
        End If
    End Sub

    ''' <summary>
    ''' When the global user differs from the user stored on the button, the global id, type and
    ''' name are restored from the button, and the invoice number is regenerated with the current
    ''' prefix.
    ''' </summary>
    Public Sub Check_Update()
        If MULTIUSER_BILLING = 1 And MAINFORM.Usertype.Text <> "ADMIN" Then
            Dim USERNAME As Integer = Val(MAINFORM.Username.Tag)
            If Val(BTN_Username.Tag) <> USERNAME Then
                MAINFORM.Username.Tag = Val(BTN_Username.Tag)
                MAINFORM.Usertype.Text = BTN_Username.AccessibleDescription
                MAINFORM.Username.Text = BTN_Username.AccessibleName
                TInvoice.Text = InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The search is limited to account types 3, 1 and 5. A name with no matching account is passed
    ''' to EDIT_ACCOUNT with type 3. Any non-cash account sets the term to CREDIT, and Accountinfo
    ''' sets CASH for type 1.
    ''' </summary>
    Private Sub Creditaccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LAccount.Click
        Using accountSearch As New SEARCHDIALOG
            accountSearch.Tag = "ACCOUNT"
            accountSearch.TITLELabel.Text = "CREDIT CUSTOMER"
            accountSearch.AccessibleDescription = " AND accounttype IN (3,1,5)"
            If accountSearch.ShowDialog() = Windows.Forms.DialogResult.OK Then

                If SingleInteger("Select Id from Master_Account Where Name='" & accountSearch.SEARCHTXT.Text.Replace("'", "''") & "'", False) = 0 Then
                    EDIT_ACCOUNT(TAccount, 0, "customer", 3, accountSearch.SEARCHTXT.Text)
                Else
                    TAccount.Text = accountSearch.SEARCHTXT.Text
                    TAccount.Tag = SingleInteger("Select Id from Master_Account Where Name='" & accountSearch.SEARCHTXT.Text.Replace("'", "''") & "'", False)
                End If
                If SingleInteger("Select accounttype from Master_Account Where ID='" & TAccount.Tag & "'", False) <> 1 Then LTERM.Text = "CREDIT"
                Accountinfo()
                PGrid.Focus()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Builds the four-line account label from separate single-value queries. The PRICELIST and
    ''' DISCOUNT values are appended to whatever TAccount's accessible name and description already
    ''' hold.
    ''' </summary>
    Public Sub Accountinfo()
        LAcccountinformation.Text = SingleString("Select Name from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
        LAcccountinformation.Text = LAcccountinformation.Text & SingleString("Select FullName from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
        LAcccountinformation.Text = LAcccountinformation.Text & SingleString("Select Address1 from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
        LAcccountinformation.Text = LAcccountinformation.Text & SingleString("Select City from Master_Account Where ID='" & TAccount.Tag & "'")
        TAccount.AccessibleName = TAccount.AccessibleName & SingleString("Select PRICELIST from Master_Account Where ID='" & TAccount.Tag & "'")
        TPricelist.Text = SingleString("Select PRICELIST from Master_Account Where ID='" & TAccount.Tag & "'")
        TAccount.AccessibleDescription = TAccount.AccessibleDescription & SingleString("Select DISCOUNT from Master_Account Where ID='" & TAccount.Tag & "'")
        Balanceinfo()
        If SingleInteger("Select accounttype from Master_Account Where ID='" & TAccount.Tag & "'", False) = 1 Then LTERM.Text = "CASH"
    End Sub

End Class

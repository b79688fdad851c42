' Resets and totals a cash-clearing form whose grid PGrid holds rows with AMOUNT, NETAMOUNT, PAID
' and BALANCE cells. Clear resets the header fields and grid. Shortnetamount spreads an amount
' over a range of rows and calls Rowsummary on each changed row to recompute its BALANCE.
' Shortsummary writes the sums of a row range into the row just after it, and Summary totals the
' whole grid into the labels. Rowsummary and Summary act only on rows whose VNO cell Tag is "".
' Setfont applies a grid font read from an option string.
Partial Public Class MASTER_AGENCYCASHCLEAR
    Inherits System.Windows.Forms.Form

    Public WithEvents Label82 As System.Windows.Forms.Label
    Private WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents PGrid As MyDataGridView

    Public Sub Clear(Optional ByVal Str As String = "")
        ' CashierPreset records whether TAccount was filled from the CREDITCASHIER account; it
        ' decides both whether TAccount is reset and which step runs at the end.
        Dim CashierPreset As Integer = 0
        TVNo.Text = General_Class.InvoiceID("BILLAMOUNT_31", "CASH_HEADER", "", "", 0, "", "")
        If MAINFORM.Usertype.Text = "CREDITCASHIER" Then
            If Str = "CC" Then
                ' MIN(id) reduces the matching type-3 accounts named CREDITCASHIER to a single
                ' one.
                TAccount.Tag = General_Class.SingleInteger("Select MIN(id) From Master_Account Where AccountType=3 And NAME='CREDITCASHIER'", False)
                TAccount.Text = General_Class.SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")
                CashierPreset = 1
            End If
        End If
        If CashierPreset = 0 Then
            TAccount.Tag = 0
            TAccount.Text = "Search Account"
        End If
        PGrid.Rows.Clear()
        LPaid.Text = 0
        LCash.Text = 0
        LBank.Text = 0
        LBalance.Text = 0
        LDebit.Text = 0
        LCredit.Text = 0
        LNetAmount.Text = 0
        ' TDate text and DateValue are both set to today's date.
        TDate.Text = Format(Now.Date, "dd/MM/yyyy")
        DateValue = Now.Date
        If CashierPreset = 1 Then

            SetBalanceInfo()

        Else
            ' The lowest ID whose AccountType is in the list held in SalesType.Tag becomes the
            ' default, used only when Accountxt.Tag is 0 or not numeric, since Val then gives 0.
            Dim ID1 As Integer = General_Class.SingleInteger("Select Min(ID) From Master_Account Where  AccountType IN (" & SalesType.Tag & ") ", False)
            If Val(Accountxt.Tag) = 0 Then
                set_accounttxt(ID1)
            Else
                set_accounttxt(Accountxt.Tag)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The display text is built by four separate queries, joining name, full name, address and
    ''' city with no separator between them, while Tag keeps the id.
    ''' </summary>
    Public Sub set_accounttxt(ByVal id As Integer)
        Accountxt.Tag = id
        Accountxt.Text = ""
        Accountxt.Text = Accountxt.Text & General_Class.SingleString("Select Name From Master_Account Where  ID= '" & id & "' ")
        Accountxt.Text = Accountxt.Text & General_Class.SingleString("Select Fullname From Master_Account Where  ID= '" & id & "' ")
        Accountxt.Text = Accountxt.Text & General_Class.SingleString("Select Address1 From Master_Account Where  ID= '" & id & "' ")
        Accountxt.Text = Accountxt.Text & General_Class.SingleString("Select City From Master_Account Where  ID= '" & id & "' ")
    End Sub
    ''' <summary>
    ''' Rows whose VNO Tag is not "" are left untouched. With VA = "NO", BALANCE is restored from
    ''' its Tag; otherwise BALANCE = AMOUNT - NETAMOUNT - PAID, e.g. 1000 - 300 - 200 = 500.
    ''' </summary>
    Public Sub Rowsummary(ByVal Index As Integer, Optional ByVal VA As String = "")
        If PGrid.Rows(Index).Cells(VNO.Name).Tag = "" Then
            If VA = "NO" Then
                PGrid.Rows(Index).Cells("BALANCE").Value = PGrid.Rows(Index).Cells("BALANCE").Tag
            Else
                Dim totalbalance As Decimal
                totalbalance = (Val(PGrid.Rows(Index).Cells("AMOUNT").Value) - Val(PGrid.Rows(Index).Cells("Netamount").Value)) _
                - Val(PGrid.Rows(Index).Cells("PAID").Value)
                PGrid.Rows(Index).Cells("BALANCE").Value = totalbalance
            End If

        End If
    End Sub
    ''' <summary>
    ''' Sums rows k to n-1 whose MODE Tag is "Credit" and writes the four sums into row n, so row n
    ''' must exist; any exception, such as an index out of range, is swallowed. k = n = 0 returns at
    ''' once.
    ''' </summary>
    Public Sub Shortsummary(ByVal k As Integer, ByVal n As Integer)
        Try
            If k = 0 And n = 0 Then Exit Sub
            Dim Balance_Sum As Decimal = 0
            Dim Paid_Sum As Decimal = 0
            Dim Cash_Sum As Decimal = 0
            Dim Bank_Sum As Decimal = 0
            Dim totalnetamount As Decimal = 0
            Dim totalamount As Decimal = 0
            Dim totalbalance_sum As Decimal = 0

            Dim Credit_Sum As Decimal = 0
            Dim Debit_Sum As Decimal = 0

            For i As Integer = k To n - 1
                If PGrid.Rows(i).Cells("MODE").Tag = "Credit" Then
                    totalnetamount += Val(PGrid.Rows(i).Cells("NETAMOUNT").Value)
                    totalamount += Val(PGrid.Rows(i).Cells(AMOUNT.Name).Value)
                    totalbalance_sum += Val(PGrid.Rows(i).Cells("BALANCE").Value)
                    Paid_Sum += Val(PGrid.Rows(i).Cells("PAID").Value)
                End If

            Next i

            PGrid.Rows(n).Cells("NETAMOUNT").Value = totalnetamount
            PGrid.Rows(n).Cells(AMOUNT.Name).Value = totalamount

            PGrid.Rows(n).Cells("BALANCE").Value = totalbalance_sum
            PGrid.Rows(n).Cells("PAID").Value = Paid_Sum
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Allocates t_amount in row order over rows k to n-1, capping each row at its BALANCE Tag:
    ''' caps 400 and 300 with 500 give NETAMOUNT 400, then 100. Rows with a zero cap are skipped;
    ''' once t_amount reaches 0, later non-zero rows get NETAMOUNT 0. Each changed row's BALANCE is
    ''' then recomputed by Rowsummary.
    ''' </summary>
    Public Sub Shortnetamount(ByVal k As Integer, ByVal n As Integer, ByVal t_amount As Decimal)

        For i As Integer = k To n - 1
            Dim value As Decimal = Val(PGrid.Rows(i).Cells("BALANCE").Tag)

            If value <> 0 Then
                If Val(value) >= t_amount Then
                    PGrid.Rows(i).Cells("NETAMOUNT").Value = t_amount
                    t_amount = 0
                ElseIf Val(value) < t_amount Then
                    PGrid.Rows(i).Cells("NETAMOUNT").Value = value
                    t_amount = t_amount - value
                End If
                Rowsummary(i, "")
            End If
        Next i

    End Sub
    ''' <summary>
    ''' NETAMOUNT goes to LCredit when the MODE value is "credit" in any case, otherwise to LDebit.
    ''' Cash and bank sums stay 0. The labels are written only after the loop, so an exception
    ''' leaves them unchanged.
    ''' </summary>
    Public Sub Summary()
        Try
            Dim Balance_Sum As Decimal = 0
            Dim Paid_Sum As Decimal = 0
            Dim Cash_Sum As Decimal = 0
            Dim Bank_Sum As Decimal = 0
            Dim totalnetamount As Decimal = 0
            Dim totalbalance_sum As Decimal = 0

            Dim Credit_Sum As Decimal = 0
            Dim Debit_Sum As Decimal = 0

            For i As Integer = 0 To PGrid.Rows.Count - 1
                If PGrid.Rows(i).Cells(VNO.Name).Tag = "" Then
                    totalnetamount += Val(PGrid.Rows(i).Cells("NETAMOUNT").Value)
                    totalbalance_sum += Val(PGrid.Rows(i).Cells("BALANCE").Value)
                    Paid_Sum += Val(PGrid.Rows(i).Cells("PAID").Value)
                    If PGrid.Rows(i).Cells("MODE").Value.ToString.ToLower = "credit" Then
                        Credit_Sum = Credit_Sum + Val(PGrid.Rows(i).Cells("NETAMOUNT").Value)
                    Else
                        Debit_Sum = Debit_Sum + Val(PGrid.Rows(i).Cells("NETAMOUNT").Value)
                    End If
                End If

            Next i
            LNetAmount.Text = totalnetamount
            LCash.Text = Cash_Sum
            LBank.Text = Bank_Sum
            LCredit.Text = Credit_Sum
            LDebit.Text = Debit_Sum
            LBalance.Text = totalbalance_sum
            LPaid.Text = Paid_Sum
        Catch ex As Exception
        End Try
    End Sub
    Public Sub Setfont()
        Dim GridFont As System.Drawing.Font

        Try
            ' GRIDBODYFONT is read as "name,size,style", with style as a numeric FontStyle value;
            ' any other part count or a parse error leaves the current fonts.
            Dim str() As String = MAINFORM.GENERAL_OPTIONS_1.Item("GRIDBODYFONT").ToString.Split(",")
            If str.Length = 3 Then
                Dim FontName As String = str(0)
                Dim FontSize As Single = Val(str(1))
                Dim Style As FontStyle = Val(str(2))
                GridFont = New System.Drawing.Font(FontName, FontSize, Style)
            Else
                GridFont = Nothing
            End If

        Catch ex As Exception
            GridFont = Nothing
        End Try
        ' The font is applied to the grid default style, the Description column and the row
        ' default style.
        If GridFont IsNot Nothing Then
            PGrid.DefaultCellStyle.Font = GridFont
            Description.DefaultCellStyle.Font = GridFont
            PGrid.RowsDefaultCellStyle.Font = GridFont
        End If
    End Sub

End Class

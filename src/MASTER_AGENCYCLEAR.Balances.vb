' Loads the open balances of the chosen account into a grid and keeps the row and footer totals in
' step. Clear resets the form. It either picks a default contra account or, for a credit cashier
' opening with "CC", presets the cashier account and goes on to SetBalanceInfo. SetBalanceInfo
' saves the account and calls Clear, then restores it. It then fills one grid row per voucher
' group that still has a balance. Each row's stored balance passes through Rowsummary, and Summary
' then totals every row into the labels.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Math
Partial Public Class MASTER_AGENCYCLEAR
    Inherits System.Windows.Forms.Form

    Public WithEvents Label82 As System.Windows.Forms.Label
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents PGrid As cynetra.MyDataGridView

    ''' <summary>
    ''' Str only matters when the main form's user type is CREDITCASHIER. In that case "CC" presets
    ''' TAccount to the lowest-ID account of type 3 named CREDITCASHIER.
    ''' </summary>
    Public Sub Clear(Optional ByVal Str As String = "")
        Dim CashierPreset As Integer = 0
        TVNo.Text = InvoiceID("BILLAMOUNT_31", "CASH_HEADER")


        If MAINFORM.Usertype.Text = "CREDITCASHIER" Then
            If Str = "CC" Then
                TAccount.Tag = SingleInteger("Select MIN(id) From Master_Account Where AccountType=3 And NAME='CREDITCASHIER'")
                TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")
                CashierPreset = 1
            End If
        End If
        ' Without the preset, the account falls back to tag 0 and its placeholder text.
        If CashierPreset = 0 Then
            TAccount.Tag = 0
            TAccount.Text = "Search Account"
        End If
        PGrid.Rows.Clear()
        LPaid.Text = 0
        LCash.Text = 0
        LBank.Text = 0
        TBatchNo.Text = ""
        LBalance.Text = 0
        LDebit.Text = 0
        LCredit.Text = 0
        LNetAmount.Text = 0
        Accountxt.Text = ""

            TDate.Text = Format(Now.Date, "dd/MM/yyyy")
        Me.DateValue = Now.Date
        If CashierPreset = 1 Then
            SetBalanceInfo()
        Else
            Dim DefaultContraID As Integer
            ' The default contra is the lowest ID among the account types in SalesType.Tag, which
            ' is pasted straight into the IN list.
            DefaultContraID = SingleInteger("Select Min(ID) From Master_Account Where  AccountType IN (" & SalesType.Tag & ") ")
            set_accounttxt(DefaultContraID)
        End If
    End Sub
    ''' <summary>
    ''' Name, full name, first address line and city are appended to whatever Accountxt already
    ''' holds, with no separator. Clear empties it before calling.
    ''' </summary>
    Sub set_accounttxt(ByVal id As Integer)
        Accountxt.Tag = id
        Accountxt.Text = Accountxt.Text & SingleString("Select Name From Master_Account Where  ID= '" & id & "' ")
        Accountxt.Text = Accountxt.Text & SingleString("Select Fullname From Master_Account Where  ID= '" & id & "' ")
        Accountxt.Text = Accountxt.Text & SingleString("Select Address1 From Master_Account Where  ID= '" & id & "' ")
        Accountxt.Text = Accountxt.Text & SingleString("Select City From Master_Account Where  ID= '" & id & "' ")
    End Sub
    ''' <summary>
    ''' With any VA other than "NO", the balance is AMOUNT minus Netamount minus PAID, for example
    ''' 1000 − 200 − 300 = 500. With "NO", the balance held in the cell's Tag is copied back
    ''' instead.
    ''' </summary>
    Sub Rowsummary(ByVal Index As Integer, Optional ByVal VA As String = "")
        Dim TBalance As Decimal = 0
        If VA <> "NO" Then
            TBalance = Val(PGrid.Rows(Index).Cells("AMOUNT").Value) - Val(PGrid.Rows(Index).Cells("Netamount").Value) - Val(PGrid.Rows(Index).Cells("PAID").Value)
            PGrid.Rows(Index).Cells("BALANCE").Value = TBalance
        Else

            PGrid.Rows(Index).Cells("BALANCE").Value = PGrid.Rows(Index).Cells("BALANCE").Tag

        End If

    End Sub
    Sub Summary()
        Dim TCash, TBank, TBalance, TCredit, TDebit, TNet, TPAID As Decimal
        TCash = 0 : TBank = 0 : TBalance = 0 : TCredit = 0 : TDebit = 0 : TNet = 0 : TPAID = 0
        ' Rows whose MODE reads "credit" in any letter case add their NETAMOUNT to the credit
        ' total, and every other mode adds to debit.
        For I As Integer = 0 To PGrid.Rows.Count - 1
            TNet = TNet + Val(PGrid.Rows(I).Cells("NETAMOUNT").Value)
            TBalance = TBalance + Val(PGrid.Rows(I).Cells("BALANCE").Value)
            TPAID = TPAID + Val(PGrid.Rows(I).Cells("PAID").Value)
            If PGrid.Rows(I).Cells("MODE").Value.ToString.ToLower = "credit" Then
                TCredit = TCredit + Val(PGrid.Rows(I).Cells("NETAMOUNT").Value)
            Else
                TDebit = TDebit + Val(PGrid.Rows(I).Cells("NETAMOUNT").Value)
            End If

        Next
        LNetAmount.Text = TNet
        LCash.Text = TCash
        LBank.Text = TBank
        LCredit.Text = TCredit
        LDebit.Text = TDebit
        LBalance.Text = TBalance
        LPaid.Text = TPAID
    End Sub
    ''' <summary>
    ''' GRIDBODYFONT is read as "family,size,style", with style as the numeric FontStyle value. Any
    ''' other part count or a parse error leaves the grid fonts as they were.
    ''' </summary>
    Sub Setfont()
        Dim GridFont As Font
        Try

            Dim tmpstring() As String
            tmpstring = MAINFORM.GENERAL_OPTIONS_1.Item("GRIDBODYFONT").ToString.Split(",")
            If tmpstring.Length = 3 Then
                GridFont = New Font(tmpstring(0), CSng(Val(tmpstring(1))), CType(Val(tmpstring(2)), FontStyle))
            Else
                GridFont = Nothing
            End If
        Catch ex As Exception
            GridFont = Nothing
        End Try
        If Not GridFont Is Nothing Then
            PGrid.DefaultCellStyle.Font = GridFont

            Description.DefaultCellStyle.Font = GridFont
            PGrid.RowsDefaultCellStyle.Font = GridFont

        End If
    End Sub
    Sub SetBalanceInfo()
        Dim SavedTag, SavedText
        ' Tag and text are saved here because Clear resets them.
        SavedTag = TAccount.Tag : SavedText = TAccount.Text
        ' Clear is called with no argument, so it does not loop back into this method. It also
        ' sets Accountxt to the default contra used for the rows below.
        Clear()
        TAccount.Tag = SavedTag : TAccount.Text = SavedText


        Dim TDtTable As New DataTable
        PGrid.Rows.Clear()
        ' Accounts whose parent or own name equals the TAccount text are included, with quotes
        ' doubled. Groups summing to a zero balance are dropped. Rows are ordered by the account's
        ' LineSNo (null as 0), then account, earliest date and voucher.
        TDtTable = Get_Datatable("Select Mode,VNo,Account,(Select Name from Master_account where id=bv.Account) as Accountname,Sum(InvoiceValue) as Invoicevalue,Sum(Paid) as Paid,Sum(Balance) As Balance FROM Balancevoucher bv where account in (Select Id from master_account where parent='" & Replace(TAccount.Text, "'", "''") & "' Or name='" & Replace(TAccount.Text, "'", "''") & "' )  Group by Mode,Account,VNo Having Sum(Balance)<>0 Order By (Select isnull(LineSNo,0) from Master_account where id=bv.Account),Account,Min(Date),VNo")

        For I As Integer = 0 To TDtTable.Rows.Count - 1
            PGrid.Rows.Add()
            PGrid.Rows(I).Cells("MODE").Value = TDtTable.Rows(I).Item("MODE")
            ' Credit rows put the voucher's account in Contra and the default account in Account,
            ' and other modes swap them.
            If PGrid.Rows(I).Cells("MODE").Value.ToString.ToLower = "credit" Then
                PGrid.Rows(I).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & TDtTable.Rows(I).Item("Account") & "'")
                PGrid.Rows(I).Cells("Contra").Tag = TDtTable.Rows(I).Item("Account")

                PGrid.Rows(I).Cells("Account").Tag = Accountxt.Tag
                PGrid.Rows(I).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & Accountxt.Tag & "'")
            Else
                PGrid.Rows(I).Cells("Contra").Value = SingleString("Select Name from Master_Account Where ID='" & Accountxt.Tag & "'")
                PGrid.Rows(I).Cells("Contra").Tag = Accountxt.Tag

                PGrid.Rows(I).Cells("Account").Tag = TDtTable.Rows(I).Item("Account")
                PGrid.Rows(I).Cells("Account").Value = SingleString("Select Name from Master_Account Where ID='" & TDtTable.Rows(I).Item("Account") & "'")

            End If

            Dim TmpDate As String = ""
            Try
                ' This is the earliest date among process 1 and 6 entries for the voucher. If the
                ' lookup or formatting fails, the date part stays empty.
                TmpDate = Format(Get_Datatable("Select Min(Date) from balancevoucher Where Process in (1,6) And VNo='" & TDtTable.Rows(I).Item("VNo") & "'").Rows(0).Item(0), "d/M/yy")
            Catch ex As Exception

            End Try
            ' This gives the account name followed by voucher and date, for example
            ' "Name(105.3/7/24)".
            PGrid.Rows(I).Cells("Description").Value = SingleString("Select Name from Master_Account Where ID='" & TDtTable.Rows(I).Item("Account") & "'") & "(" & TDtTable.Rows(I).Item("VNo") & "." & TmpDate & ")"

            PGrid.Rows(I).Cells("VNO").Value = TDtTable.Rows(I).Item("VNo")
            PGrid.Rows(I).Cells("AMOUNT").Value = TDtTable.Rows(I).Item("InvoiceValue")
            PGrid.Rows(I).Cells("PAID").Value = TDtTable.Rows(I).Item("PAID")
            PGrid.Rows(I).Cells("BALANCE").Tag = TDtTable.Rows(I).Item("BALANCE")
            ' The tag was set just above, so "NO" shows the stored balance rather than recomputing
            ' it.
            Rowsummary(I, "NO")

        Next
        Summary()

        Try
            ' This focuses the first row's Netamount. An empty grid makes Rows(0) throw, and that
            ' error is ignored.
            PGrid.CurrentCell = PGrid.Rows(0).Cells("Netamount")
        Catch ex As Exception

        End Try

    End Sub
End Class

Imports cynetra

''' <summary>
''' Send_sms as the voucher screens call it after a save, on rows inserted as their SaveHeader
''' inserts them. The messages go to the SMS gateway stand-in that test.sh starts, which writes
''' "number TAB text" lines to sms.txt beside the tests.
''' </summary>
Public Class SmsTests

    Private Shared Sub Save_Sales(ByVal vno As String, ByVal account As Integer)
        ' The header columns that Master_Sales's SaveHeader fills (Master_Sales.Save.vb:58).
        Assert.True(Cmd_Execute("INSERT INTO Sales_Header(VNo, Account, Contra, Date, NetAmount, RoundedPaise, InvoiceValue, Status) VALUES ('" & vno & "', " & account & ", 1, '03/05/2024', '117.6', '0.4', '118', 1)"))
    End Sub

    Private Shared Function Sent(ByVal vno As String) As String()
        Return IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sms.txt")).Where(Function(line) line.Contains(" " & vno & " ")).ToArray()
    End Function

    <Fact>
    Public Sub A_saved_bill_sends_its_number_and_amount_to_the_party()
        Save_Sales("SMS-1", NewCustomer("SMSCUSTOMER", "9876543210"))
        Send_sms("SALES_1", "insert", "SMS-1")
        Dim messages As String() = Sent("SMS-1")
        Assert.Equal(1, messages.Length)
        Assert.StartsWith("9876543210" & vbTab & "Dear SMSCUSTOMER,", messages(0))
        Assert.Contains("dated 05/03/2024 for Rs.118.00 has been saved.", messages(0))
    End Sub

    <Fact>
    Public Sub A_bill_of_a_party_without_a_number_sends_nothing()
        Save_Sales("SMS-2", NewCustomer("SMSNOPHONE"))
        Send_sms("SALES_1", "insert", "SMS-2")
        Assert.Empty(Sent("SMS-2"))
    End Sub

    <Fact>
    Public Sub A_bank_receipt_tells_the_party_of_its_lines_and_not_the_bank()
        Dim bank As Integer = NewCustomer("SMSBANK", "1111111111")
        Dim payer As Integer = NewCustomer("SMSPAYER", "2222222222")
        ' The rows MASTER_CASH's save inserts (MASTER_CASH.vb:554, 586): a receipt's lines credit
        ' the party (Contra) and debit the header's bank account.
        Assert.True(Cmd_Execute("INSERT INTO Cash_Header(Date,Type,VNo,Contra,Account,AccountType,NetAmount,Remarks,Username,Company) VALUES ('03/06/2024','BANKRECEIPT','SMS-3','0','" & bank & "','','250','','1','1')"))
        For Each amount As String In {"200", "50"}
            Assert.True(Cmd_Execute("INSERT INTO Cash_Body(VNo,Contra,Type,Account,AccountType,Amount,NetAmount) VALUES ('SMS-3','" & payer & "','BANKRECEIPT','" & bank & "','','" & amount & "','" & amount & "')"))
        Next
        Send_sms("BANKRECEIPT_1", "update", "SMS-3")
        Dim messages As String() = Sent("SMS-3")
        Assert.Equal(1, messages.Length)
        Assert.StartsWith("2222222222" & vbTab, messages(0))
        Assert.Contains("dated 06/03/2024 for Rs.250.00 has been updated.", messages(0))
    End Sub

End Class

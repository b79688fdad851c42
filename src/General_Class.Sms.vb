Imports System.Configuration
Imports System.Net

Partial Module General_Class

    ''' <summary>
    ''' Tells the party of voucher vno by SMS that it was saved, updated or deleted (action "insert",
    ''' "update" or "delete" as the screens pass it), with the voucher's number, date and amount.
    ''' Each party with a number in Master_Account.Phone1 gets one message through the gateway of
    ''' the SmsGateway setting (App.config), a URL in which {0} stands for the number and {1} for the
    ''' text; without the setting nothing is sent. A party without a number gets none. A gateway that
    ''' fails is reported on stderr only, so the save it follows goes on. The screens delete a
    ''' voucher's rows before they call this, so a deleted voucher finds no party and sends nothing.
    ''' </summary>
    Public Sub Send_sms(ByVal voucherType As String, ByVal action As String, ByVal vno As String)
        Dim gateway As String = ConfigurationManager.AppSettings("SmsGateway")
        If String.IsNullOrEmpty(gateway) Then Exit Sub
        Dim done As String = "saved"
        If action = "update" Then done = "updated"
        If action = "delete" Then done = "deleted"
        Try
            For Each party As DataRow In Sms_Parties(vno).Rows
                Dim number As String = C_String(party("Phone1")).Trim()
                If number = "" Then Continue For
                Dim text As String = "Dear " & C_String(party("Name")) & ", " & voucherType & " No. " & vno & " dated " & Format(party("Date"), "dd/MM/yyyy") & " for Rs." & Format(CDec(party("Amount")), "0.00") & " has been " & done & "."
                Dim request As WebRequest = WebRequest.Create(String.Format(gateway, Uri.EscapeDataString(number), Uri.EscapeDataString(text)))
                request.Timeout = 5000
                request.GetResponse().Close()
            Next
        Catch ex As Exception
            Console.Error.WriteLine("SMS not sent: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Name, Phone1, Date and Amount of each party of voucher vno. The voucher type does not name
    ''' the voucher's table (the screens' opener sets TABLE), so the number finds it: a cash or bank
    ''' voucher (Cash_Header) has as parties the accounts of its lines other than its own cash or
    ''' bank account, each with the sum of its lines; any other voucher is in the &lt;TABLE&gt;_Header
    ''' table that holds the number, with its Account as the party and its InvoiceValue.
    ''' </summary>
    Private Function Sms_Parties(ByVal vno As String) As DataTable
        Dim parties As DataTable = Get_Datatable("SELECT a.Name, a.Phone1, h.Date, ISNULL(SUM(b.NetAmount), 0) AS Amount FROM Cash_Header h JOIN Cash_Body b ON b.VNo = h.VNo JOIN Master_Account a ON (a.ID = b.Account OR a.ID = b.Contra) AND a.ID <> ISNULL(h.Account, 0) WHERE h.VNo = @vno GROUP BY a.ID, a.Name, a.Phone1, h.Date", "@vno", vno)
        If parties.Rows.Count > 0 Then Return parties
        For Each table As DataRow In Get_Datatable("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(COLUMN_NAME) = 'INVOICEVALUE' AND UPPER(TABLE_NAME) LIKE '%HEADER'").Rows
            parties = Get_Datatable("SELECT a.Name, a.Phone1, h.Date, ISNULL(h.InvoiceValue, 0) AS Amount FROM " & C_String(table(0)) & " h JOIN Master_Account a ON a.ID = h.Account WHERE h.VNo = @vno", "@vno", vno)
            If parties.Rows.Count > 0 Then Exit For
        Next
        Return parties
    End Function

End Module

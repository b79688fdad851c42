Imports System.Data.Common

''' <summary>
''' The MDI main window. It logs the user in against Master_User, holds the user, the company and
''' the option tables that every screen reads through the default instance, and opens the screens
''' from its menu.
''' </summary>
Public Class MAINFORM

    ' Option values by key, for the four value columns of the option rows (General_Options). Keys
    ' are compared without regard to case, as the screens spell them both ways.
    Public GENERAL_OPTIONS_1 As New Hashtable(StringComparer.OrdinalIgnoreCase)
    Public GENERAL_OPTIONS_2 As New Hashtable(StringComparer.OrdinalIgnoreCase)
    Public GENERAL_OPTIONS_3 As New Hashtable(StringComparer.OrdinalIgnoreCase)
    Public GENERAL_OPTIONS_4 As New Hashtable(StringComparer.OrdinalIgnoreCase)

    ' The users that may bill on this machine, each "userid~username~usertype".
    Public UList As New ArrayList
    Public Current_Grid_Form As String = ""
    ' The window number (Me.Tag) of the last voucher screen of each kind.
    Public SalesFNO As Object
    Public InventoryFNO As Object
    Public PurchaseFNO As Object
    Public CashFNO As Object
    ' Milliseconds added to the sales screens' option SALES_THREAD_SLEEP.
    Public Timeout As Integer = 0
    ' The number of the last window opened; each screen keeps its own in its Tag.
    Private WindowNumber As Integer = 0

    Private Sub BTNLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNLogin.Click
        Dim user As DataTable = Get_Datatable("Select ID, Name, UserType From Master_User Where Name = @name And Password = @password", "@name", TUser.Text.Trim, "@password", TPassword.Text)
        If user.Rows.Count = 0 Then
            TPassword.Clear()
            MsgBox("Wrong user name or password", MsgBoxStyle.Exclamation)
            TPassword.Focus()
            Exit Sub
        End If
        Username.Tag = user.Rows(0)("ID")
        Username.Text = user.Rows(0)("Name").ToString
        Usertype.Text = user.Rows(0)("UserType").ToString
        Dim company As DataTable = Get_Datatable("Select TOP(1) ID, Name From Master_Company Order By ID")
        If company.Rows.Count > 0 Then
            CompanyName.Tag = company.Rows(0)("ID")
            CompanyName.Text = company.Rows(0)("Name").ToString
        End If
        Dim sets() As Hashtable = {GENERAL_OPTIONS_1, GENERAL_OPTIONS_2, GENERAL_OPTIONS_3, GENERAL_OPTIONS_4}
        For Each row As DataRow In Get_Datatable("Select Description, Value1, Value2, Value3, Value4 From General_Options").Rows
            For i As Integer = 0 To 3
                sets(i)(row("Description").ToString) = C_String(row(i + 1))
            Next
        Next
        UList.Clear()
        For Each row As DataRow In Get_Datatable("Select ID, Name, UserType From Master_User Order By ID").Rows
            UList.Add(row("ID").ToString & "~" & row("Name").ToString & "~" & row("UserType").ToString)
        Next
        Systemname.Text = Environment.MachineName
        Using cn As DbConnection = Connect()
            SERVERNAME.Text = cn.DataSource
        End Using
        TPassword.Clear()
        PLogin.Visible = False
        ' The login button is the accept button only while the login shows: under Mono an MDI
        ' parent's accept button takes every Enter pressed in its screens' boxes.
        AcceptButton = Nothing
        MenuStrip1.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows a voucher screen, set up by the menu entry that made it, as a window of this one,
    ''' numbered in its Tag.
    ''' </summary>
    Private Sub Open(ByVal screen As Form)
        WindowNumber += 1
        screen.Tag = WindowNumber
        screen.MdiParent = Me
        screen.Show()
    End Sub

    Private Sub ProductionMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductionMenu.Click
        Open(New Master_Manufacture_II)
    End Sub

    ' The bill-clearing receipts. SalesType.Text is the voucher type (Cash_Header.Type, the grid
    ' layout's and the print layout's key), SalesType.Tag the account types of the counter account.
    Private Sub CashClearMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CashClearMenu.Click
        Dim screen As New MASTER_CASHCLEAR
        screen.SalesType.Text = "CASHCLEAR" : screen.SalesType.Tag = "1"
        Open(screen)
    End Sub

    Private Sub BillClearMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BillClearMenu.Click
        Dim screen As New MASTER_BILLCLEAR
        screen.SalesType.Text = "BILLCLEAR" : screen.SalesType.Tag = "1"
        Open(screen)
    End Sub

    Private Sub AgencyClearMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgencyClearMenu.Click
        Dim screen As New MASTER_AGENCYCLEAR
        screen.SalesType.Text = "AGENCYCLEAR" : screen.SalesType.Tag = "1"
        Open(screen)
    End Sub

    ' The agency clearing by cash, or by bank (Text BANK), whose counter account is a bank (type 5).
    Private Sub AgencyCashClearMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgencyCashClearMenu.Click, AgencyBankClearMenu.Click
        Dim screen As New MASTER_AGENCYCASHCLEAR
        screen.Text = If(sender Is AgencyBankClearMenu, "BANK", "CASH")
        screen.SalesType.Text = "AGENCY" & screen.Text & "CLEAR" : screen.SalesType.Tag = If(screen.Text = "BANK", "5", "1")
        Open(screen)
    End Sub

    ''' <summary>
    ''' Opens the cash and bank voucher screen for the voucher kind in the menu entry's Tag: the kind
    ''' is its number series and type, the counter account is the first bank account for the bank
    ''' kinds and the first cash account for the others, and the header account is picked from the
    ''' account types of the kind (407 and 410 are the hidden header accounts of the journal and
    ''' of the opening balances).
    ''' </summary>
    Private Sub CashVoucherMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CashReceiptMenu.Click, BankReceiptMenu.Click, CashPaymentMenu.Click, BankPaymentMenu.Click, CreditNoteMenu.Click, DebitNoteMenu.Click, JournalEntryMenu.Click, CreditBalanceMenu.Click, DebitBalanceMenu.Click
        Dim kind As String = CStr(DirectCast(sender, ToolStripMenuItem).Tag)
        Dim screen As New MASTER_CASH
        screen.TSType.Text = kind
        screen.BTN_Type.Text = kind
        screen.BTN_Type.Tag = SingleInteger("Select MIN(ID) From Master_Account Where AccountType = " & If(kind.StartsWith("BANK"), 5, 1))
        Select Case kind
            Case "CASHRECEIPT", "CASHPAYMENT" : screen.TAccount.AccessibleName = "1"
            Case "BANKRECEIPT", "BANKPAYMENT" : screen.TAccount.AccessibleName = "5"
            Case "CREDITNOTE", "DEBITNOTE" : screen.TAccount.AccessibleName = "16"
            Case "JOURNALENTRY" : screen.TAccount.AccessibleName = "407"
            Case Else : screen.TAccount.AccessibleName = "410"
        End Select
        Open(screen)
    End Sub

    ' The supermarket counter bill: its vouchers are kept under the prefix SALES, numbered in the
    ' series of the voucher type SUPERMART, against the sales account.
    Private Sub SupermartMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupermartMenu.Click
        Dim screen As New MASTER_SALES_SUPERMART
        screen.TABLE = "SALES"
        screen.ORIGINALTABLE = "SALES"
        screen.Salestype.Text = "SUPERMART"
        screen.Salestype.Tag = Get_Datatable("Select Min(ID) From Master_Account Where Name = @name", "@name", "SALES").Rows(0)(0)
        Open(screen)
    End Sub

    Private Sub PrintLayoutMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintLayoutMenu.Click
        Dim layout As New CUI_Voucher
        layout.MdiParent = Me
        layout.Show()
    End Sub

    ''' <summary>
    ''' The fullest retail bill, for sales (TABLE SALES) or sales returns (SALESRETURN): its voucher
    ''' type names its number series, grid layout and print layout; the Tag is the bills' counter
    ''' account (Contra), 1.
    ''' </summary>
    Private Sub RetailSmartagentMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetailSmartagentMenu.Click, RetailSmartagentReturnMenu.Click
        Dim screen As New MASTER_SALES_RETAIL_SMARTAGENT
        screen.TABLE = If(sender Is RetailSmartagentReturnMenu, "SALESRETURN", "SALES")
        screen.Salestype.Text = screen.TABLE & "_SMARTRETAIL"
        screen.Salestype.Tag = 1
        screen.Text = If(screen.TABLE = "SALES", "SALES", "SALES RETURN")
        Open(screen)
    End Sub

    ''' <summary>
    ''' The smart-agent bill, for sales (TABLE SALES, numbers SA-n) or sales returns (SALESRETURN,
    ''' SAR-n): its voucher type names its number series, grid layout and print layout; the Tag is
    ''' the bills' counter account (Contra), 1.
    ''' </summary>
    Private Sub SmartagentMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmartagentMenu.Click, SmartagentReturnMenu.Click
        Dim screen As New MASTER_SALES_SMARTAGENT
        screen.TABLE = If(sender Is SmartagentReturnMenu, "SALESRETURN", "SALES")
        screen.Salestype.Text = screen.TABLE & "_SMARTAGENT"
        screen.Salestype.Tag = 1
        screen.TInvoice.Tag = If(screen.TABLE = "SALES", "SA", "SAR")
        screen.Text = If(screen.TABLE = "SALES", "SALES", "SALES RETURN")
        Open(screen)
    End Sub

    ''' <summary>
    ''' The retail bill (TABLE SALES, voucher type SALES_RETAIL numbering RT-n), which enters and
    ''' totals a bill's lines; "saved..." first picks a sales bill, which it opens (AccessibleName VIEW,
    ''' AccessibleDescription its number).
    ''' </summary>
    Private Sub RetailMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetailMenu.Click, RetailViewMenu.Click
        Dim screen As New MASTER_SALES_RETAIL
        screen.TABLE = "SALES"
        screen.Salestype.Text = "SALES_RETAIL"
        screen.TInvoice.Tag = "RT"
        screen.Text = "SALES"
        If sender Is RetailViewMenu Then
            Using search As New SEARCHDIALOG
                search.Table_Name = screen.TABLE & "_HEADER"
                search.Tag = "INVOICE"
                If search.ShowDialog <> DialogResult.OK Then screen.Dispose() : Exit Sub
                screen.AccessibleName = "VIEW"
                screen.AccessibleDescription = search.SEARCHTXT.Text
            End Using
        End If
        Open(screen)
    End Sub

    ''' <summary>The stock count: Master_Physicalstock on PhysicalStock_Header/_Body, with no contra account.</summary>
    Private Sub PhysicalstockMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhysicalstockMenu.Click
        Dim screen As New Master_Physicalstock
        screen.TABLE = "PHYSICALSTOCK"
        screen.Salestype.Text = "PHYSICALSTOCK"
        screen.Salestype.Tag = "Null"
        screen.Text = "PHYSICAL STOCK"
        Open(screen)
    End Sub

    ''' <summary>
    ''' The supermarket purchase (GRN, numbers PI-n) and purchase return (PR-n): Master_Purchase_SUPERMART
    ''' on the table of the same name, with the account of that name as contra.
    ''' </summary>
    Private Sub PurchaseSupermartMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseSupermartMenu.Click, PurchaseReturnSupermartMenu.Click
        Dim Kind As String = If(sender Is PurchaseSupermartMenu, "PURCHASE", "PURCHASERETURN")
        Dim screen As New Master_Purchase_SUPERMART
        screen.TABLE = Kind
        screen.Salestype.Text = Kind
        For Each account As DataRow In Get_Datatable("Select ID From Master_Account Where Name = @name", "@name", Kind).Rows
            screen.Salestype.Tag = account("ID")
        Next
        screen.TInvoice.Tag = If(Kind = "PURCHASE", "PI", "PR")
        screen.Text = If(Kind = "PURCHASE", "PURCHASE", "PURCHASE RETURN")
        Open(screen)
    End Sub

    ''' <summary>
    ''' The purchase voucher and purchase return voucher: Master_Purchase on the table of the same
    ''' name, numbered in the series of that voucher type (PI-n, PR-n), with the account of that
    ''' name as contra.
    ''' </summary>
    Private Sub PurchaseVoucherMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseVoucherMenu.Click, PurchaseReturnVoucherMenu.Click
        Dim Kind As String = If(sender Is PurchaseVoucherMenu, "PURCHASE", "PURCHASERETURN")
        Dim screen As New Master_Purchase
        screen.TABLE = Kind
        screen.SalesType.Text = Kind
        screen.SalesType.Tag = Get_Datatable("Select Min(ID) From Master_Account Where Name = @name", "@name", Kind).Rows(0)(0)
        screen.Text = If(Kind = "PURCHASE", "PURCHASE VOUCHER", "PURCHASE RETURN VOUCHER")
        Open(screen)
    End Sub

    ''' <summary>
    ''' The general sales bill (Master_Sales) for sales (TABLE SALES, voucher type SALES_BILL, numbers
    ''' SB-n, which takes in sales orders and delivery notes) or sales returns (SALESRETURN,
    ''' SALESRETURN_BILL, SR-n): the voucher type names its number series, grid and header layout and
    ''' print layout; the Tag is the bills' counter account (Contra), the account of the table's name.
    ''' </summary>
    Private Sub SalesBillMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesBillMenu.Click, SalesBillReturnMenu.Click
        Dim screen As New Master_Sales
        screen.TABLE = If(sender Is SalesBillReturnMenu, "SALESRETURN", "SALES")
        screen.SalesType.Text = screen.TABLE & "_BILL"
        screen.SalesType.Tag = Get_Datatable("Select Min(ID) From Master_Account Where Name = @name", "@name", screen.TABLE).Rows(0)(0)
        screen.Text = If(screen.TABLE = "SALES", "SALES", "SALES RETURN")
        Open(screen)
    End Sub

    ''' <summary>
    ''' The inventory sales voucher and its return (MASTER_INVENTORY) on the tables SALES and
    ''' SALESRETURN, numbered in the series of their voucher types (IS-n, ISR-n), against the account
    ''' of the table's name; BTN_Type.Tag (sales or salesreturn) makes the bill a debit or a credit
    ''' of the party.
    ''' </summary>
    Private Sub InventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InventoryMenu.Click, InventoryReturnMenu.Click
        Dim Kind As String = If(sender Is InventoryMenu, "SALES", "SALESRETURN")
        Dim screen As New MASTER_INVENTORY
        screen.TABLE = Kind
        screen.SalesType.Text = Kind & "_INVENTORY"
        screen.SalesType.Tag = Get_Datatable("Select Min(ID) From Master_Account Where Name = @name", "@name", Kind).Rows(0)(0)
        screen.BTN_Type.Text = Kind
        screen.BTN_Type.Tag = Kind.ToLower
        screen.Text = If(Kind = "SALES", "SALES", "SALES RETURN")
        Open(screen)
    End Sub

    ''' <summary>
    ''' The agency sales bill (MASTER_SALES_AGENCY) on the table SALES, numbered in the series of its
    ''' voucher type SALES_AGENCY (AG-n), which also names its grid and print layout; the Tag is the
    ''' bills' counter account (Contra), 1.
    ''' </summary>
    Private Sub AgencyMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgencyMenu.Click
        Dim screen As New MASTER_SALES_AGENCY
        screen.TABLE = "SALES"
        screen.Salestype.Text = "SALES_AGENCY"
        screen.Salestype.Tag = 1
        screen.Text = "AGENCY SALES"
        Open(screen)
    End Sub

    Private Sub ExitMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenu.Click
        Close()
    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MAINFORM
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Username = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Usertype = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CompanyName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Systemname = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SERVERNAME = New System.Windows.Forms.ToolStripStatusLabel()
        Me.VouchersMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CashMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CashReceiptMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.BankReceiptMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CashPaymentMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.BankPaymentMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreditNoteMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebitNoteMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.JournalEntryMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreditBalanceMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebitBalanceMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearingMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CashClearMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.BillClearMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgencyClearMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgencyCashClearMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgencyBankClearMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupermartMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetailSmartagentMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetailSmartagentReturnMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmartagentMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmartagentReturnMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetailMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetailViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesBillMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesBillReturnMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventoryMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventoryReturnMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgencyMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseSupermartMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseReturnSupermartMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseVoucherMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseReturnVoucherMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductionMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhysicalstockMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintLayoutMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PLogin = New System.Windows.Forms.Panel()
        Me.LUser = New System.Windows.Forms.Label()
        Me.TUser = New System.Windows.Forms.TextBox()
        Me.LPassword = New System.Windows.Forms.Label()
        Me.TPassword = New System.Windows.Forms.TextBox()
        Me.BTNLogin = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.PLogin.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Enabled = False
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VouchersMenu, Me.PrintLayoutMenu, Me.ExitMenu})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1024, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Username, Me.Usertype, Me.CompanyName, Me.Systemname, Me.SERVERNAME})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 706)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1024, 22)
        Me.StatusStrip1.TabIndex = 1
        '
        'Username
        '
        Me.Username.Name = "Username"
        '
        'Usertype
        '
        Me.Usertype.Name = "Usertype"
        '
        'CompanyName
        '
        Me.CompanyName.Name = "CompanyName"
        '
        'Systemname
        '
        Me.Systemname.Name = "Systemname"
        '
        'SERVERNAME
        '
        Me.SERVERNAME.Name = "SERVERNAME"
        '
        'VouchersMenu
        '
        Me.VouchersMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CashMenu, Me.ClearingMenu, Me.SalesMenu, Me.PurchaseMenu, Me.StockMenu})
        Me.VouchersMenu.Name = "VouchersMenu"
        Me.VouchersMenu.Text = "&Vouchers"
        '
        'CashMenu
        '
        Me.CashMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CashReceiptMenu, Me.BankReceiptMenu, Me.CashPaymentMenu, Me.BankPaymentMenu, Me.CreditNoteMenu, Me.DebitNoteMenu, Me.JournalEntryMenu, Me.CreditBalanceMenu, Me.DebitBalanceMenu})
        Me.CashMenu.Name = "CashMenu"
        Me.CashMenu.Text = "&Cash and bank"
        '
        'CashReceiptMenu
        '
        Me.CashReceiptMenu.Name = "CashReceiptMenu"
        Me.CashReceiptMenu.Tag = "CASHRECEIPT"
        Me.CashReceiptMenu.Text = "Cash &receipt"
        '
        'BankReceiptMenu
        '
        Me.BankReceiptMenu.Name = "BankReceiptMenu"
        Me.BankReceiptMenu.Tag = "BANKRECEIPT"
        Me.BankReceiptMenu.Text = "&Bank receipt"
        '
        'CashPaymentMenu
        '
        Me.CashPaymentMenu.Name = "CashPaymentMenu"
        Me.CashPaymentMenu.Tag = "CASHPAYMENT"
        Me.CashPaymentMenu.Text = "Cash &payment"
        '
        'BankPaymentMenu
        '
        Me.BankPaymentMenu.Name = "BankPaymentMenu"
        Me.BankPaymentMenu.Tag = "BANKPAYMENT"
        Me.BankPaymentMenu.Text = "Ban&k payment"
        '
        'CreditNoteMenu
        '
        Me.CreditNoteMenu.Name = "CreditNoteMenu"
        Me.CreditNoteMenu.Tag = "CREDITNOTE"
        Me.CreditNoteMenu.Text = "&Credit note"
        '
        'DebitNoteMenu
        '
        Me.DebitNoteMenu.Name = "DebitNoteMenu"
        Me.DebitNoteMenu.Tag = "DEBITNOTE"
        Me.DebitNoteMenu.Text = "&Debit note"
        '
        'JournalEntryMenu
        '
        Me.JournalEntryMenu.Name = "JournalEntryMenu"
        Me.JournalEntryMenu.Tag = "JOURNALENTRY"
        Me.JournalEntryMenu.Text = "&Journal entry"
        '
        'CreditBalanceMenu
        '
        Me.CreditBalanceMenu.Name = "CreditBalanceMenu"
        Me.CreditBalanceMenu.Tag = "CREDITBALANCE"
        Me.CreditBalanceMenu.Text = "Opening balance, cr&edit"
        '
        'DebitBalanceMenu
        '
        Me.DebitBalanceMenu.Name = "DebitBalanceMenu"
        Me.DebitBalanceMenu.Tag = "DEBITBALANCE"
        Me.DebitBalanceMenu.Text = "Opening balance, deb&it"
        '
        'ClearingMenu
        '
        Me.ClearingMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CashClearMenu, Me.BillClearMenu, Me.AgencyClearMenu, Me.AgencyCashClearMenu, Me.AgencyBankClearMenu})
        Me.ClearingMenu.Name = "ClearingMenu"
        Me.ClearingMenu.Text = "&Bill clearing"
        '
        'CashClearMenu
        '
        Me.CashClearMenu.Name = "CashClearMenu"
        Me.CashClearMenu.Text = "&Cash clearing (bill barcode)"
        '
        'BillClearMenu
        '
        Me.BillClearMenu.Name = "BillClearMenu"
        Me.BillClearMenu.Text = "&Bill clearing"
        '
        'AgencyClearMenu
        '
        Me.AgencyClearMenu.Name = "AgencyClearMenu"
        Me.AgencyClearMenu.Text = "&Agency clearing (route order)"
        '
        'AgencyCashClearMenu
        '
        Me.AgencyCashClearMenu.Name = "AgencyCashClearMenu"
        Me.AgencyCashClearMenu.Text = "Agency clearing by ca&sh"
        '
        'AgencyBankClearMenu
        '
        Me.AgencyBankClearMenu.Name = "AgencyBankClearMenu"
        Me.AgencyBankClearMenu.Text = "Agency clearing by ba&nk"
        '
        'SalesMenu
        '
        Me.SalesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupermartMenu})
        Me.SalesMenu.Name = "SalesMenu"
        Me.SalesMenu.Text = "&Sales"
        Me.SalesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RetailSmartagentMenu, Me.RetailSmartagentReturnMenu})
        '
        'RetailSmartagentMenu
        '
        Me.RetailSmartagentMenu.Name = "RetailSmartagentMenu"
        Me.RetailSmartagentMenu.Text = "Smart &retail bill"
        '
        'RetailSmartagentReturnMenu
        '
        Me.RetailSmartagentReturnMenu.Name = "RetailSmartagentReturnMenu"
        Me.RetailSmartagentReturnMenu.Text = "Smart retail bill r&eturn"
        Me.SalesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SmartagentMenu, Me.SmartagentReturnMenu})
        '
        'SmartagentMenu
        '
        Me.SmartagentMenu.Name = "SmartagentMenu"
        Me.SmartagentMenu.Text = "Smart &agent bill"
        '
        'SmartagentReturnMenu
        '
        Me.SmartagentReturnMenu.Name = "SmartagentReturnMenu"
        Me.SmartagentReturnMenu.Text = "Smart agent bill re&turn"
        Me.SalesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RetailMenu, Me.RetailViewMenu})
        '
        'RetailMenu
        '
        Me.RetailMenu.Name = "RetailMenu"
        Me.RetailMenu.Text = "Retail &bill"
        '
        'RetailViewMenu
        '
        Me.RetailViewMenu.Name = "RetailViewMenu"
        Me.RetailViewMenu.Text = "Retail bill, &saved..."
        Me.SalesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesBillMenu, Me.SalesBillReturnMenu})
        '
        'SalesBillMenu
        '
        Me.SalesBillMenu.Name = "SalesBillMenu"
        Me.SalesBillMenu.Text = "&General sales bill"
        '
        'SalesBillReturnMenu
        '
        Me.SalesBillReturnMenu.Name = "SalesBillReturnMenu"
        Me.SalesBillReturnMenu.Text = "General sales bill retur&n"
        Me.SalesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InventoryMenu, Me.InventoryReturnMenu})
        '
        'InventoryMenu
        '
        Me.InventoryMenu.Name = "InventoryMenu"
        Me.InventoryMenu.Text = "&Inventory sales voucher"
        '
        'InventoryReturnMenu
        '
        Me.InventoryReturnMenu.Name = "InventoryReturnMenu"
        Me.InventoryReturnMenu.Text = "Inventory sales retur&n voucher"
        Me.SalesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AgencyMenu})
        '
        'AgencyMenu
        '
        Me.AgencyMenu.Name = "AgencyMenu"
        Me.AgencyMenu.Text = "&Agency sales bill"
        '
        'SupermartMenu
        '
        Me.SupermartMenu.Name = "SupermartMenu"
        Me.SupermartMenu.Text = "Supermarket &counter bill"
        '
        'PurchaseMenu
        '
        Me.PurchaseMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PurchaseSupermartMenu, Me.PurchaseReturnSupermartMenu, Me.PurchaseVoucherMenu, Me.PurchaseReturnVoucherMenu})
        Me.PurchaseMenu.Name = "PurchaseMenu"
        Me.PurchaseMenu.Text = "&Purchase"
        '
        'PurchaseSupermartMenu
        '
        Me.PurchaseSupermartMenu.Name = "PurchaseSupermartMenu"
        Me.PurchaseSupermartMenu.Text = "Supermarket &purchase (GRN)"
        '
        'PurchaseReturnSupermartMenu
        '
        Me.PurchaseReturnSupermartMenu.Name = "PurchaseReturnSupermartMenu"
        Me.PurchaseReturnSupermartMenu.Text = "Supermarket purchase &return"
        '
        'PurchaseVoucherMenu
        '
        Me.PurchaseVoucherMenu.Name = "PurchaseVoucherMenu"
        Me.PurchaseVoucherMenu.Text = "Purchase &voucher"
        '
        'PurchaseReturnVoucherMenu
        '
        Me.PurchaseReturnVoucherMenu.Name = "PurchaseReturnVoucherMenu"
        Me.PurchaseReturnVoucherMenu.Text = "Purchase return v&oucher"
        '
        'StockMenu
        '
        Me.StockMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProductionMenu, Me.PhysicalstockMenu})
        Me.StockMenu.Name = "StockMenu"
        Me.StockMenu.Text = "S&tock"
        '
        'ProductionMenu
        '
        Me.ProductionMenu.Name = "ProductionMenu"
        Me.ProductionMenu.Text = "P&roduction"
        '
        'PhysicalstockMenu
        '
        Me.PhysicalstockMenu.Name = "PhysicalstockMenu"
        Me.PhysicalstockMenu.Text = "&Physical stock"
        '
        'PrintLayoutMenu
        '
        Me.PrintLayoutMenu.Name = "PrintLayoutMenu"
        Me.PrintLayoutMenu.Text = "Print &Layout"
        '
        'ExitMenu
        '
        Me.ExitMenu.Name = "ExitMenu"
        Me.ExitMenu.Text = "E&xit"
        '
        'PLogin
        '
        Me.PLogin.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PLogin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PLogin.Controls.Add(Me.LUser)
        Me.PLogin.Controls.Add(Me.TUser)
        Me.PLogin.Controls.Add(Me.LPassword)
        Me.PLogin.Controls.Add(Me.TPassword)
        Me.PLogin.Controls.Add(Me.BTNLogin)
        Me.PLogin.Location = New System.Drawing.Point(362, 280)
        Me.PLogin.Name = "PLogin"
        Me.PLogin.Size = New System.Drawing.Size(300, 130)
        Me.PLogin.TabIndex = 2
        '
        'LUser
        '
        Me.LUser.AutoSize = True
        Me.LUser.Location = New System.Drawing.Point(20, 23)
        Me.LUser.Name = "LUser"
        Me.LUser.Text = "User name"
        '
        'TUser
        '
        Me.TUser.Location = New System.Drawing.Point(110, 20)
        Me.TUser.Name = "TUser"
        Me.TUser.Size = New System.Drawing.Size(170, 20)
        Me.TUser.TabIndex = 0
        '
        'LPassword
        '
        Me.LPassword.AutoSize = True
        Me.LPassword.Location = New System.Drawing.Point(20, 53)
        Me.LPassword.Name = "LPassword"
        Me.LPassword.Text = "Password"
        '
        'TPassword
        '
        Me.TPassword.Location = New System.Drawing.Point(110, 50)
        Me.TPassword.Name = "TPassword"
        Me.TPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TPassword.Size = New System.Drawing.Size(170, 20)
        Me.TPassword.TabIndex = 1
        '
        'BTNLogin
        '
        Me.BTNLogin.Location = New System.Drawing.Point(205, 85)
        Me.BTNLogin.Name = "BTNLogin"
        Me.BTNLogin.Size = New System.Drawing.Size(75, 25)
        Me.BTNLogin.TabIndex = 2
        Me.BTNLogin.Text = "Login"
        '
        'MAINFORM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 728)
        Me.AcceptButton = Me.BTNLogin
        Me.Controls.Add(Me.PLogin)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MAINFORM"
        Me.Text = "cynetra"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.PLogin.ResumeLayout(False)
        Me.PLogin.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Username As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Usertype As System.Windows.Forms.ToolStripStatusLabel
    Friend Shadows WithEvents CompanyName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Systemname As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SERVERNAME As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents VouchersMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CashMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CashReceiptMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BankReceiptMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CashPaymentMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BankPaymentMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreditNoteMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DebitNoteMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JournalEntryMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreditBalanceMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DebitBalanceMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearingMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CashClearMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BillClearMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgencyClearMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgencyCashClearMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgencyBankClearMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupermartMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetailSmartagentMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetailSmartagentReturnMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SmartagentMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SmartagentReturnMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetailMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetailViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesBillMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesBillReturnMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InventoryMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InventoryReturnMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgencyMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseSupermartMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseReturnSupermartMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseVoucherMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseReturnVoucherMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProductionMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhysicalstockMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintLayoutMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PLogin As System.Windows.Forms.Panel
    Friend WithEvents LUser As System.Windows.Forms.Label
    Friend WithEvents TUser As System.Windows.Forms.TextBox
    Friend WithEvents LPassword As System.Windows.Forms.Label
    Friend WithEvents TPassword As System.Windows.Forms.TextBox
    Friend WithEvents BTNLogin As System.Windows.Forms.Button
End Class

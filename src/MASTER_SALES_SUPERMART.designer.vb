Partial Class MASTER_SALES_SUPERMART
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle74 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle79 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle96 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle97 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle98 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle102 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle105 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle106 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle83 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle107 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle87 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle85 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle99 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle82 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle100 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle103 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle104 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle88 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle89 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle86 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle101 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle90 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle91 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle80 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle92 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle93 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle94 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle95 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle72 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle73 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle75 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.CenterPanel = New System.Windows.Forms.Panel
        Me.PGrid = New MyDataGridView
        Me.CID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Company = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Barcode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BENEFIT = New cynetra.NoEnterColumn
        Me.Product = New cynetra.NoEnterColumn
        Me.BatchNO = New cynetra.NoEnterColumn
        Me.Unit = New cynetra.NoEnterColumn
        Me.Quantity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PRICELIST = New cynetra.NoEnterColumn
        Me.UnitQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PurchaseRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LOCATION = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BALANCEQTY = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CODE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SalesRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Inclrate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MRPRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Package = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FreeProduct = New cynetra.NoEnterColumn
        Me.FreeProductQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DiscountRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DiscountAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Weight = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Weightscale = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ExDuty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ExDutyAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Variance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OrderDeliveryVNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Gross = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Othercostrate1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.othercostrate2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Othercostamount1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.othercostamount2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TAX = New cynetra.NoEnterColumn
        Me.TAXAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NetAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Salesman = New cynetra.NoEnterColumn
        Me.BSize = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BColor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BStyle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BPattern = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Remarks1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BWeight = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BTNSaveTemplate = New System.Windows.Forms.ToolStripMenuItem
        Me.BTNFill = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel42 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LAcccountinformation = New System.Windows.Forms.Label
        Me.Panel36 = New System.Windows.Forms.Panel
        Me.TAccount = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.Panel43 = New System.Windows.Forms.Panel
        Me.LBalancepoint = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Panel40 = New System.Windows.Forms.Panel
        Me.Label80 = New System.Windows.Forms.Label
        Me.Panel35 = New System.Windows.Forms.Panel
        Me.LIssuedpoints = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.Panel34 = New System.Windows.Forms.Panel
        Me.LCurrentpoints = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Panel33 = New System.Windows.Forms.Panel
        Me.LEditpoints = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Panel32 = New System.Windows.Forms.Panel
        Me.LOldpoints = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Panel31 = New System.Windows.Forms.Panel
        Me.TPricelist = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Panel30 = New System.Windows.Forms.Panel
        Me.Salestype = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Panel24 = New System.Windows.Forms.Panel
        Me.LCompanyname = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Panel29 = New System.Windows.Forms.Panel
        Me.hold11 = New System.Windows.Forms.Label
        Me.hold10 = New System.Windows.Forms.Label
        Me.hold9 = New System.Windows.Forms.Label
        Me.hold8 = New System.Windows.Forms.Label
        Me.hold7 = New System.Windows.Forms.Label
        Me.hold6 = New System.Windows.Forms.Label
        Me.hold5 = New System.Windows.Forms.Label
        Me.hold4 = New System.Windows.Forms.Label
        Me.hold3 = New System.Windows.Forms.Label
        Me.hold2 = New System.Windows.Forms.Label
        Me.hold1 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Panel28 = New System.Windows.Forms.Panel
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Panel27 = New System.Windows.Forms.Panel
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Panel26 = New System.Windows.Forms.Panel
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Panel25 = New System.Windows.Forms.Panel
        Me.LLastInvoice = New System.Windows.Forms.Label
        Me.LLastBill = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Panel22 = New System.Windows.Forms.Panel
        Me.TDate = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Panel21 = New System.Windows.Forms.Panel
        Me.LBalance = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Panel20 = New System.Windows.Forms.Panel
        Me.LRefund = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Panel39 = New System.Windows.Forms.Panel
        Me.Label82 = New System.Windows.Forms.Label
        Me.Panel19 = New System.Windows.Forms.Panel
        Me.TCashreceipt = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Panel18 = New System.Windows.Forms.Panel
        Me.LInvoicevalue = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Panel23 = New System.Windows.Forms.Panel
        Me.LInvoiceamount = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.LDiscount_II = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.LNetamount = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.LMrpValue = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.LTax = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.LFreeQty = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.LDiscount = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.LUnitQty = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.LQty = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.TopPanel = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.LStatus = New System.Windows.Forms.Label
        Me.BTN_Refresh = New System.Windows.Forms.Label
        Me.BTNCancel = New System.Windows.Forms.Label
        Me.BTNReprint = New System.Windows.Forms.Label
        Me.BTNPrint = New System.Windows.Forms.Label
        Me.BTNDELETE = New System.Windows.Forms.Label
        Me.BTNSave = New System.Windows.Forms.Label
        Me.BTNNew = New System.Windows.Forms.Label
        Me.Panel41 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.BTNSearch = New System.Windows.Forms.Label
        Me.Panel37 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.ErrorLable = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Panel38 = New System.Windows.Forms.Panel
        Me.TBatchNo = New System.Windows.Forms.TextBox
        Me.TLQty = New System.Windows.Forms.Label
        Me.TQuantity = New System.Windows.Forms.TextBox
        Me.TLRate = New System.Windows.Forms.Label
        Me.TRate = New System.Windows.Forms.TextBox
        Me.TLDisc = New System.Windows.Forms.Label
        Me.TDiscount = New System.Windows.Forms.TextBox
        Me.TLMRP = New System.Windows.Forms.Label
        Me.TMrp = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.LPointscustomerdetails = New System.Windows.Forms.Label
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.TInvoice = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.LPointsCustomer = New System.Windows.Forms.Label
        Me.LPoint1 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CenterPanel.SuspendLayout()
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel42.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel36.SuspendLayout()
        Me.Panel43.SuspendLayout()
        Me.Panel40.SuspendLayout()
        Me.Panel35.SuspendLayout()
        Me.Panel34.SuspendLayout()
        Me.Panel33.SuspendLayout()
        Me.Panel32.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.Panel30.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.Panel28.SuspendLayout()
        Me.Panel27.SuspendLayout()
        Me.Panel26.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel39.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel41.SuspendLayout()
        Me.Panel37.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel38.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'CenterPanel
        '
        Me.CenterPanel.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.CenterPanel.AutoSize = True
        Me.CenterPanel.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.CenterPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CenterPanel.Controls.Add(Me.PGrid)
        Me.CenterPanel.Controls.Add(Me.Panel42)
        Me.CenterPanel.Controls.Add(Me.Panel4)
        Me.CenterPanel.Controls.Add(Me.Panel3)
        Me.CenterPanel.Controls.Add(Me.Panel1)
        Me.CenterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CenterPanel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CenterPanel.Location = New System.Drawing.Point(0, 98)
        Me.CenterPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.CenterPanel.Name = "CenterPanel"
        Me.CenterPanel.Size = New System.Drawing.Size(1194, 644)
        Me.CenterPanel.TabIndex = 3
        '
        'PGrid
        '
        Me.PGrid.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.PGrid.AllowUserToAddRows = False
        DataGridViewCellStyle66.BackColor = System.Drawing.Color.LightYellow
        Me.PGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle66
        Me.PGrid.BackgroundColor = System.Drawing.Color.Bisque
        Me.PGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle74.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle74.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle74.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle74.ForeColor = System.Drawing.Color.Brown
        DataGridViewCellStyle74.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle74.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle74.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle74
        Me.PGrid.ColumnHeadersHeight = 33
        Me.PGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CID, Me.PID, Me.Company, Me.Barcode, Me.BENEFIT, Me.Product, Me.BatchNO, Me.Unit, Me.Quantity, Me.PRICELIST, Me.UnitQty, Me.PurchaseRate, Me.LOCATION, Me.BALANCEQTY, Me.CODE, Me.SalesRate, Me.Inclrate, Me.MRPRate, Me.Package, Me.FreeProduct, Me.FreeProductQty, Me.DiscountRate, Me.DiscountAmount, Me.Weight, Me.Weightscale, Me.Description, Me.ExDuty, Me.ExDutyAmount, Me.Variance, Me.OrderDeliveryVNo, Me.Gross, Me.Othercostrate1, Me.othercostrate2, Me.Othercostamount1, Me.othercostamount2, Me.TAX, Me.TAXAmount, Me.NetAmount, Me.Salesman, Me.BSize, Me.BColor, Me.BStyle, Me.BPattern, Me.Remarks1, Me.BDescription, Me.BWeight})
        Me.PGrid.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PGrid.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PGrid.GridColor = System.Drawing.Color.SteelBlue
        Me.PGrid.Location = New System.Drawing.Point(5, 0)
        Me.PGrid.Name = "PGrid"
        Me.PGrid.ReadOnly = True
        Me.PGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle79.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle79.BackColor = System.Drawing.Color.Azure
        DataGridViewCellStyle79.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle79.ForeColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle79.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle79.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle79.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle79
        Me.PGrid.RowHeadersWidth = 50
        DataGridViewCellStyle67.BackColor = System.Drawing.Color.LightCyan
        Me.PGrid.RowsDefaultCellStyle = DataGridViewCellStyle67
        Me.PGrid.RowTemplate.Height = 28
        Me.PGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PGrid.Size = New System.Drawing.Size(853, 639)
        Me.PGrid.TabIndex = 129
        '
        'CID
        '
        DataGridViewCellStyle59.ForeColor = System.Drawing.Color.Black
        Me.CID.DefaultCellStyle = DataGridViewCellStyle59
        Me.CID.HeaderText = "CID"
        Me.CID.Name = "CID"
        Me.CID.ReadOnly = True
        Me.CID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CID.Visible = False
        '
        'PID
        '
        DataGridViewCellStyle96.ForeColor = System.Drawing.Color.Black
        Me.PID.DefaultCellStyle = DataGridViewCellStyle96
        Me.PID.HeaderText = "PID"
        Me.PID.Name = "PID"
        Me.PID.ReadOnly = True
        Me.PID.Visible = False
        '
        'Company
        '
        DataGridViewCellStyle97.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle97.ForeColor = System.Drawing.Color.Black
        Me.Company.DefaultCellStyle = DataGridViewCellStyle97
        Me.Company.HeaderText = "COMPANY"
        Me.Company.Name = "Company"
        Me.Company.ReadOnly = True
        Me.Company.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Company.Width = 20
        '
        'Barcode
        '
        DataGridViewCellStyle98.ForeColor = System.Drawing.Color.Black
        Me.Barcode.DefaultCellStyle = DataGridViewCellStyle98
        Me.Barcode.HeaderText = "BARCODE"
        Me.Barcode.Name = "Barcode"
        Me.Barcode.ReadOnly = True
        Me.Barcode.Width = 21
        '
        'BENEFIT
        '
        DataGridViewCellStyle102.ForeColor = System.Drawing.Color.Black
        Me.BENEFIT.DefaultCellStyle = DataGridViewCellStyle102
        Me.BENEFIT.HeaderText = "BENEFIT"
        Me.BENEFIT.Name = "BENEFIT"
        Me.BENEFIT.ReadOnly = True
        Me.BENEFIT.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BENEFIT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.BENEFIT.Width = 20
        '
        'Product
        '
        DataGridViewCellStyle105.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle105.ForeColor = System.Drawing.Color.Black
        Me.Product.DefaultCellStyle = DataGridViewCellStyle105
        Me.Product.HeaderText = "PRODUCT"
        Me.Product.Name = "Product"
        Me.Product.ReadOnly = True
        Me.Product.Width = 20
        '
        'BatchNO
        '
        DataGridViewCellStyle106.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle106.ForeColor = System.Drawing.Color.Black
        Me.BatchNO.DefaultCellStyle = DataGridViewCellStyle106
        Me.BatchNO.HeaderText = "BATCH"
        Me.BatchNO.Name = "BatchNO"
        Me.BatchNO.ReadOnly = True
        Me.BatchNO.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BatchNO.Width = 21
        '
        'Unit
        '
        DataGridViewCellStyle83.ForeColor = System.Drawing.Color.Black
        Me.Unit.DefaultCellStyle = DataGridViewCellStyle83
        Me.Unit.HeaderText = "UNIT"
        Me.Unit.Name = "Unit"
        Me.Unit.ReadOnly = True
        Me.Unit.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Unit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Unit.Width = 20
        '
        'Quantity
        '
        Me.Quantity.DataPropertyName = "1"
        DataGridViewCellStyle84.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle84.ForeColor = System.Drawing.Color.Black
        Me.Quantity.DefaultCellStyle = DataGridViewCellStyle84
        Me.Quantity.HeaderText = "QTY"
        Me.Quantity.Name = "Quantity"
        Me.Quantity.ReadOnly = True
        Me.Quantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Quantity.Width = 20
        '
        'PRICELIST
        '
        DataGridViewCellStyle107.ForeColor = System.Drawing.Color.Black
        Me.PRICELIST.DefaultCellStyle = DataGridViewCellStyle107
        Me.PRICELIST.HeaderText = "PRICELIST"
        Me.PRICELIST.Name = "PRICELIST"
        Me.PRICELIST.ReadOnly = True
        Me.PRICELIST.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PRICELIST.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.PRICELIST.Width = 21
        '
        'UnitQty
        '
        Me.UnitQty.DataPropertyName = "1"
        DataGridViewCellStyle87.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle87.ForeColor = System.Drawing.Color.Black
        Me.UnitQty.DefaultCellStyle = DataGridViewCellStyle87
        Me.UnitQty.HeaderText = "UNITQTY"
        Me.UnitQty.Name = "UnitQty"
        Me.UnitQty.ReadOnly = True
        Me.UnitQty.Width = 20
        '
        'PurchaseRate
        '
        Me.PurchaseRate.DataPropertyName = "1"
        DataGridViewCellStyle85.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle85.ForeColor = System.Drawing.Color.Black
        Me.PurchaseRate.DefaultCellStyle = DataGridViewCellStyle85
        Me.PurchaseRate.HeaderText = "PurchaseRate"
        Me.PurchaseRate.Name = "PurchaseRate"
        Me.PurchaseRate.ReadOnly = True
        Me.PurchaseRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PurchaseRate.Visible = False
        '
        'LOCATION
        '
        DataGridViewCellStyle99.ForeColor = System.Drawing.Color.Black
        Me.LOCATION.DefaultCellStyle = DataGridViewCellStyle99
        Me.LOCATION.HeaderText = "LOCATION"
        Me.LOCATION.Name = "LOCATION"
        Me.LOCATION.ReadOnly = True
        Me.LOCATION.Width = 20
        '
        'BALANCEQTY
        '
        DataGridViewCellStyle82.ForeColor = System.Drawing.Color.Black
        Me.BALANCEQTY.DefaultCellStyle = DataGridViewCellStyle82
        Me.BALANCEQTY.HeaderText = "BALANCE"
        Me.BALANCEQTY.Name = "BALANCEQTY"
        Me.BALANCEQTY.ReadOnly = True
        Me.BALANCEQTY.Width = 20
        '
        'CODE
        '
        DataGridViewCellStyle100.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle100.ForeColor = System.Drawing.Color.Black
        Me.CODE.DefaultCellStyle = DataGridViewCellStyle100
        Me.CODE.HeaderText = "CODE"
        Me.CODE.Name = "CODE"
        Me.CODE.ReadOnly = True
        Me.CODE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CODE.Width = 21
        '
        'SalesRate
        '
        Me.SalesRate.DataPropertyName = "1"
        DataGridViewCellStyle103.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle103.ForeColor = System.Drawing.Color.Black
        Me.SalesRate.DefaultCellStyle = DataGridViewCellStyle103
        Me.SalesRate.HeaderText = "RATE"
        Me.SalesRate.Name = "SalesRate"
        Me.SalesRate.ReadOnly = True
        Me.SalesRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SalesRate.Width = 20
        '
        'Inclrate
        '
        Me.Inclrate.HeaderText = "Inclrate"
        Me.Inclrate.Name = "Inclrate"
        Me.Inclrate.ReadOnly = True
        Me.Inclrate.Width = 20
        '
        'MRPRate
        '
        Me.MRPRate.DataPropertyName = "1"
        DataGridViewCellStyle104.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle104.ForeColor = System.Drawing.Color.Black
        Me.MRPRate.DefaultCellStyle = DataGridViewCellStyle104
        Me.MRPRate.HeaderText = "MRP"
        Me.MRPRate.Name = "MRPRate"
        Me.MRPRate.ReadOnly = True
        Me.MRPRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.MRPRate.Width = 21
        '
        'Package
        '
        DataGridViewCellStyle88.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle88.ForeColor = System.Drawing.Color.Black
        Me.Package.DefaultCellStyle = DataGridViewCellStyle88
        Me.Package.HeaderText = "PACKAGE"
        Me.Package.Name = "Package"
        Me.Package.ReadOnly = True
        Me.Package.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Package.Width = 20
        '
        'FreeProduct
        '
        DataGridViewCellStyle89.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle89.ForeColor = System.Drawing.Color.Black
        Me.FreeProduct.DefaultCellStyle = DataGridViewCellStyle89
        Me.FreeProduct.HeaderText = "FREEPRODUCT"
        Me.FreeProduct.Name = "FreeProduct"
        Me.FreeProduct.ReadOnly = True
        Me.FreeProduct.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FreeProduct.Width = 20
        '
        'FreeProductQty
        '
        Me.FreeProductQty.DataPropertyName = "0"
        DataGridViewCellStyle86.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle86.ForeColor = System.Drawing.Color.Black
        Me.FreeProductQty.DefaultCellStyle = DataGridViewCellStyle86
        Me.FreeProductQty.HeaderText = "FREE"
        Me.FreeProductQty.Name = "FreeProductQty"
        Me.FreeProductQty.ReadOnly = True
        Me.FreeProductQty.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.FreeProductQty.Width = 21
        '
        'DiscountRate
        '
        Me.DiscountRate.DataPropertyName = "0"
        DataGridViewCellStyle101.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle101.ForeColor = System.Drawing.Color.Black
        Me.DiscountRate.DefaultCellStyle = DataGridViewCellStyle101
        Me.DiscountRate.HeaderText = "DISC%"
        Me.DiscountRate.Name = "DiscountRate"
        Me.DiscountRate.ReadOnly = True
        Me.DiscountRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DiscountRate.Width = 20
        '
        'DiscountAmount
        '
        Me.DiscountAmount.DataPropertyName = "0"
        DataGridViewCellStyle90.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle90.ForeColor = System.Drawing.Color.Black
        Me.DiscountAmount.DefaultCellStyle = DataGridViewCellStyle90
        Me.DiscountAmount.HeaderText = "DISC"
        Me.DiscountAmount.Name = "DiscountAmount"
        Me.DiscountAmount.ReadOnly = True
        Me.DiscountAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DiscountAmount.Width = 20
        '
        'Weight
        '
        Me.Weight.HeaderText = "Weight"
        Me.Weight.Name = "Weight"
        Me.Weight.ReadOnly = True
        Me.Weight.Width = 21
        '
        'Weightscale
        '
        Me.Weightscale.HeaderText = "Weightscale"
        Me.Weightscale.Name = "Weightscale"
        Me.Weightscale.ReadOnly = True
        Me.Weightscale.Width = 20
        '
        'Description
        '
        Me.Description.HeaderText = "Description"
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        Me.Description.Width = 20
        '
        'ExDuty
        '
        Me.ExDuty.HeaderText = "ExDuty"
        Me.ExDuty.Name = "ExDuty"
        Me.ExDuty.ReadOnly = True
        Me.ExDuty.Width = 21
        '
        'ExDutyAmount
        '
        Me.ExDutyAmount.HeaderText = "ExDutyAmount"
        Me.ExDutyAmount.Name = "ExDutyAmount"
        Me.ExDutyAmount.ReadOnly = True
        Me.ExDutyAmount.Width = 20
        '
        'Variance
        '
        Me.Variance.DataPropertyName = "0"
        DataGridViewCellStyle91.ForeColor = System.Drawing.Color.Black
        Me.Variance.DefaultCellStyle = DataGridViewCellStyle91
        Me.Variance.HeaderText = "Variance"
        Me.Variance.Name = "Variance"
        Me.Variance.ReadOnly = True
        Me.Variance.Width = 20
        '
        'OrderDeliveryVNo
        '
        DataGridViewCellStyle80.ForeColor = System.Drawing.Color.Black
        Me.OrderDeliveryVNo.DefaultCellStyle = DataGridViewCellStyle80
        Me.OrderDeliveryVNo.HeaderText = "OrderVNo"
        Me.OrderDeliveryVNo.Name = "OrderDeliveryVNo"
        Me.OrderDeliveryVNo.ReadOnly = True
        Me.OrderDeliveryVNo.Width = 21
        '
        'Gross
        '
        DataGridViewCellStyle92.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle92.ForeColor = System.Drawing.Color.Black
        Me.Gross.DefaultCellStyle = DataGridViewCellStyle92
        Me.Gross.HeaderText = "GROSS"
        Me.Gross.Name = "Gross"
        Me.Gross.ReadOnly = True
        Me.Gross.ToolTipText = "0"
        Me.Gross.Width = 20
        '
        'Othercostrate1
        '
        Me.Othercostrate1.HeaderText = "Othercostrate1"
        Me.Othercostrate1.Name = "Othercostrate1"
        Me.Othercostrate1.ReadOnly = True
        Me.Othercostrate1.Width = 20
        '
        'othercostrate2
        '
        Me.othercostrate2.HeaderText = "othercostrate2"
        Me.othercostrate2.Name = "othercostrate2"
        Me.othercostrate2.ReadOnly = True
        Me.othercostrate2.Width = 21
        '
        'Othercostamount1
        '
        Me.Othercostamount1.HeaderText = "Othercostamount1"
        Me.Othercostamount1.Name = "Othercostamount1"
        Me.Othercostamount1.ReadOnly = True
        Me.Othercostamount1.Width = 20
        '
        'othercostamount2
        '
        Me.othercostamount2.HeaderText = "othercostamount2"
        Me.othercostamount2.Name = "othercostamount2"
        Me.othercostamount2.ReadOnly = True
        Me.othercostamount2.Width = 20
        '
        'TAX
        '
        DataGridViewCellStyle93.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle93.ForeColor = System.Drawing.Color.Black
        Me.TAX.DefaultCellStyle = DataGridViewCellStyle93
        Me.TAX.HeaderText = "TAX"
        Me.TAX.Name = "TAX"
        Me.TAX.ReadOnly = True
        Me.TAX.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TAX.Width = 20
        '
        'TAXAmount
        '
        Me.TAXAmount.DataPropertyName = "1"
        DataGridViewCellStyle94.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle94.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle94.ForeColor = System.Drawing.Color.Black
        Me.TAXAmount.DefaultCellStyle = DataGridViewCellStyle94
        Me.TAXAmount.HeaderText = "TAXAmount"
        Me.TAXAmount.Name = "TAXAmount"
        Me.TAXAmount.ReadOnly = True
        Me.TAXAmount.Width = 21
        '
        'NetAmount
        '
        DataGridViewCellStyle95.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle95.ForeColor = System.Drawing.Color.Black
        Me.NetAmount.DefaultCellStyle = DataGridViewCellStyle95
        Me.NetAmount.HeaderText = "NETAMOUNT"
        Me.NetAmount.Name = "NetAmount"
        Me.NetAmount.ReadOnly = True
        Me.NetAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NetAmount.Width = 20
        '
        'Salesman
        '
        Me.Salesman.HeaderText = "Salesman"
        Me.Salesman.Name = "Salesman"
        Me.Salesman.ReadOnly = True
        Me.Salesman.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Salesman.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Salesman.Width = 20
        '
        'BSize
        '
        Me.BSize.HeaderText = "Size"
        Me.BSize.Name = "BSize"
        Me.BSize.ReadOnly = True
        Me.BSize.Width = 21
        '
        'BColor
        '
        Me.BColor.HeaderText = "Color"
        Me.BColor.Name = "BColor"
        Me.BColor.ReadOnly = True
        Me.BColor.Width = 20
        '
        'BStyle
        '
        Me.BStyle.HeaderText = "Style"
        Me.BStyle.Name = "BStyle"
        Me.BStyle.ReadOnly = True
        Me.BStyle.Width = 20
        '
        'BPattern
        '
        Me.BPattern.HeaderText = "Pattern"
        Me.BPattern.Name = "BPattern"
        Me.BPattern.ReadOnly = True
        Me.BPattern.Width = 21
        '
        'Remarks1
        '
        Me.Remarks1.HeaderText = "Remarks1"
        Me.Remarks1.Name = "Remarks1"
        Me.Remarks1.ReadOnly = True
        Me.Remarks1.Width = 20
        '
        'BDescription
        '
        Me.BDescription.HeaderText = "BDescription"
        Me.BDescription.Name = "BDescription"
        Me.BDescription.ReadOnly = True
        '
        'BWeight
        '
        Me.BWeight.HeaderText = "BWeight"
        Me.BWeight.Name = "BWeight"
        Me.BWeight.ReadOnly = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BTNSaveTemplate, Me.BTNFill})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(125, 48)
        '
        'BTNSaveTemplate
        '
        Me.BTNSaveTemplate.Name = "BTNSaveTemplate"
        Me.BTNSaveTemplate.Size = New System.Drawing.Size(124, 22)
        Me.BTNSaveTemplate.Text = "Template"
        '
        'BTNFill
        '
        Me.BTNFill.Name = "BTNFill"
        Me.BTNFill.Size = New System.Drawing.Size(124, 22)
        Me.BTNFill.Text = "Fill"
        '
        'Panel42
        '
        Me.Panel42.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel42.Controls.Add(Me.Label7)
        Me.Panel42.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel42.Location = New System.Drawing.Point(0, 0)
        Me.Panel42.Name = "Panel42"
        Me.Panel42.Size = New System.Drawing.Size(5, 639)
        Me.Panel42.TabIndex = 127
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 15)
        Me.Label7.TabIndex = 56
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(858, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(5, 639)
        Me.Panel4.TabIndex = 45
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 15)
        Me.Label3.TabIndex = 56
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 639)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(863, 5)
        Me.Panel3.TabIndex = 43
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label12.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(0, 15)
        Me.Label12.TabIndex = 56
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = My.Resources.Resources.mnu_back_3
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.LAcccountinformation)
        Me.Panel1.Controls.Add(Me.Panel36)
        Me.Panel1.Controls.Add(Me.Panel43)
        Me.Panel1.Controls.Add(Me.Panel40)
        Me.Panel1.Controls.Add(Me.Panel35)
        Me.Panel1.Controls.Add(Me.Panel34)
        Me.Panel1.Controls.Add(Me.Panel33)
        Me.Panel1.Controls.Add(Me.Panel32)
        Me.Panel1.Controls.Add(Me.Panel31)
        Me.Panel1.Controls.Add(Me.Panel30)
        Me.Panel1.Controls.Add(Me.Panel24)
        Me.Panel1.Controls.Add(Me.Panel29)
        Me.Panel1.Controls.Add(Me.Panel28)
        Me.Panel1.Controls.Add(Me.Panel27)
        Me.Panel1.Controls.Add(Me.Panel26)
        Me.Panel1.Controls.Add(Me.Panel25)
        Me.Panel1.Controls.Add(Me.Panel22)
        Me.Panel1.Controls.Add(Me.Panel21)
        Me.Panel1.Controls.Add(Me.Panel20)
        Me.Panel1.Controls.Add(Me.Panel39)
        Me.Panel1.Controls.Add(Me.Panel19)
        Me.Panel1.Controls.Add(Me.Panel18)
        Me.Panel1.Controls.Add(Me.Panel23)
        Me.Panel1.Controls.Add(Me.Panel17)
        Me.Panel1.Controls.Add(Me.Panel15)
        Me.Panel1.Controls.Add(Me.Panel14)
        Me.Panel1.Controls.Add(Me.Panel13)
        Me.Panel1.Controls.Add(Me.Panel16)
        Me.Panel1.Controls.Add(Me.Panel12)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(863, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(331, 644)
        Me.Panel1.TabIndex = 40
        '
        'LAcccountinformation
        '
        Me.LAcccountinformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LAcccountinformation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LAcccountinformation.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LAcccountinformation.ForeColor = System.Drawing.Color.Black
        Me.LAcccountinformation.Location = New System.Drawing.Point(0, 552)
        Me.LAcccountinformation.Name = "LAcccountinformation"
        Me.LAcccountinformation.Size = New System.Drawing.Size(331, 87)
        Me.LAcccountinformation.TabIndex = 119
        Me.LAcccountinformation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel36
        '
        Me.Panel36.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel36.Controls.Add(Me.TAccount)
        Me.Panel36.Controls.Add(Me.Label78)
        Me.Panel36.Controls.Add(Me.Label77)
        Me.Panel36.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel36.Location = New System.Drawing.Point(0, 532)
        Me.Panel36.Name = "Panel36"
        Me.Panel36.Size = New System.Drawing.Size(331, 20)
        Me.Panel36.TabIndex = 118
        '
        'TAccount
        '
        Me.TAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TAccount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAccount.ForeColor = System.Drawing.Color.White
        Me.TAccount.Location = New System.Drawing.Point(109, 0)
        Me.TAccount.Name = "TAccount"
        Me.TAccount.Size = New System.Drawing.Size(222, 20)
        Me.TAccount.TabIndex = 72
        Me.TAccount.Text = "CASH IN HAND"
        Me.TAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label78
        '
        Me.Label78.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label78.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label78.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label78.ForeColor = System.Drawing.Color.White
        Me.Label78.Location = New System.Drawing.Point(0, 0)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(109, 20)
        Me.Label78.TabIndex = 71
        Me.Label78.Text = "(F7):Customer:"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label77.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label77.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label77.ForeColor = System.Drawing.Color.White
        Me.Label77.Location = New System.Drawing.Point(0, 0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(0, 15)
        Me.Label77.TabIndex = 56
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel43
        '
        Me.Panel43.BackColor = System.Drawing.Color.Transparent
        Me.Panel43.Controls.Add(Me.LBalancepoint)
        Me.Panel43.Controls.Add(Me.Label13)
        Me.Panel43.Controls.Add(Me.Label15)
        Me.Panel43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel43.Location = New System.Drawing.Point(0, 512)
        Me.Panel43.Name = "Panel43"
        Me.Panel43.Size = New System.Drawing.Size(331, 20)
        Me.Panel43.TabIndex = 116
        '
        'LBalancepoint
        '
        Me.LBalancepoint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBalancepoint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LBalancepoint.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBalancepoint.ForeColor = System.Drawing.Color.Black
        Me.LBalancepoint.Location = New System.Drawing.Point(121, 0)
        Me.LBalancepoint.Name = "LBalancepoint"
        Me.LBalancepoint.Size = New System.Drawing.Size(210, 20)
        Me.LBalancepoint.TabIndex = 70
        Me.LBalancepoint.Text = "0.00"
        Me.LBalancepoint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label13.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(121, 20)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "Balance Point"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label15.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(0, 15)
        Me.Label15.TabIndex = 56
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel40
        '
        Me.Panel40.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel40.Controls.Add(Me.Label80)
        Me.Panel40.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel40.Location = New System.Drawing.Point(0, 639)
        Me.Panel40.Name = "Panel40"
        Me.Panel40.Size = New System.Drawing.Size(331, 5)
        Me.Panel40.TabIndex = 115
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label80.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label80.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label80.ForeColor = System.Drawing.Color.White
        Me.Label80.Location = New System.Drawing.Point(0, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(0, 15)
        Me.Label80.TabIndex = 56
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel35
        '
        Me.Panel35.BackColor = System.Drawing.Color.Transparent
        Me.Panel35.Controls.Add(Me.LIssuedpoints)
        Me.Panel35.Controls.Add(Me.Label74)
        Me.Panel35.Controls.Add(Me.Label75)
        Me.Panel35.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel35.Location = New System.Drawing.Point(0, 492)
        Me.Panel35.Name = "Panel35"
        Me.Panel35.Size = New System.Drawing.Size(331, 20)
        Me.Panel35.TabIndex = 112
        '
        'LIssuedpoints
        '
        Me.LIssuedpoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LIssuedpoints.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LIssuedpoints.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LIssuedpoints.ForeColor = System.Drawing.Color.Black
        Me.LIssuedpoints.Location = New System.Drawing.Point(121, 0)
        Me.LIssuedpoints.Name = "LIssuedpoints"
        Me.LIssuedpoints.Size = New System.Drawing.Size(210, 20)
        Me.LIssuedpoints.TabIndex = 70
        Me.LIssuedpoints.Text = "0.00"
        Me.LIssuedpoints.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label74
        '
        Me.Label74.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label74.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label74.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Location = New System.Drawing.Point(0, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(121, 20)
        Me.Label74.TabIndex = 69
        Me.Label74.Text = "Issued Point"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label75.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label75.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label75.ForeColor = System.Drawing.Color.White
        Me.Label75.Location = New System.Drawing.Point(0, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(0, 15)
        Me.Label75.TabIndex = 56
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel34
        '
        Me.Panel34.BackColor = System.Drawing.Color.Transparent
        Me.Panel34.Controls.Add(Me.LCurrentpoints)
        Me.Panel34.Controls.Add(Me.Label71)
        Me.Panel34.Controls.Add(Me.Label72)
        Me.Panel34.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel34.Location = New System.Drawing.Point(0, 472)
        Me.Panel34.Name = "Panel34"
        Me.Panel34.Size = New System.Drawing.Size(331, 20)
        Me.Panel34.TabIndex = 111
        '
        'LCurrentpoints
        '
        Me.LCurrentpoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LCurrentpoints.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LCurrentpoints.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCurrentpoints.ForeColor = System.Drawing.Color.Black
        Me.LCurrentpoints.Location = New System.Drawing.Point(121, 0)
        Me.LCurrentpoints.Name = "LCurrentpoints"
        Me.LCurrentpoints.Size = New System.Drawing.Size(210, 20)
        Me.LCurrentpoints.TabIndex = 70
        Me.LCurrentpoints.Text = "0.00"
        Me.LCurrentpoints.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label71
        '
        Me.Label71.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label71.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label71.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label71.ForeColor = System.Drawing.Color.Black
        Me.Label71.Location = New System.Drawing.Point(0, 0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(121, 20)
        Me.Label71.TabIndex = 69
        Me.Label71.Text = "Current Point"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label72.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label72.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label72.ForeColor = System.Drawing.Color.White
        Me.Label72.Location = New System.Drawing.Point(0, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(0, 15)
        Me.Label72.TabIndex = 56
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel33
        '
        Me.Panel33.BackColor = System.Drawing.Color.Transparent
        Me.Panel33.Controls.Add(Me.LEditpoints)
        Me.Panel33.Controls.Add(Me.Label68)
        Me.Panel33.Controls.Add(Me.Label69)
        Me.Panel33.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel33.Location = New System.Drawing.Point(0, 452)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Size = New System.Drawing.Size(331, 20)
        Me.Panel33.TabIndex = 110
        '
        'LEditpoints
        '
        Me.LEditpoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LEditpoints.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LEditpoints.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LEditpoints.ForeColor = System.Drawing.Color.Black
        Me.LEditpoints.Location = New System.Drawing.Point(121, 0)
        Me.LEditpoints.Name = "LEditpoints"
        Me.LEditpoints.Size = New System.Drawing.Size(210, 20)
        Me.LEditpoints.TabIndex = 70
        Me.LEditpoints.Text = "0.00"
        Me.LEditpoints.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label68
        '
        Me.Label68.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label68.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label68.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Location = New System.Drawing.Point(0, 0)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(121, 20)
        Me.Label68.TabIndex = 69
        Me.Label68.Text = "Edit Point"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label69.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label69.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label69.ForeColor = System.Drawing.Color.White
        Me.Label69.Location = New System.Drawing.Point(0, 0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(0, 15)
        Me.Label69.TabIndex = 56
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel32
        '
        Me.Panel32.BackColor = System.Drawing.Color.Transparent
        Me.Panel32.Controls.Add(Me.LOldpoints)
        Me.Panel32.Controls.Add(Me.Label65)
        Me.Panel32.Controls.Add(Me.Label66)
        Me.Panel32.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel32.Location = New System.Drawing.Point(0, 432)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(331, 20)
        Me.Panel32.TabIndex = 109
        '
        'LOldpoints
        '
        Me.LOldpoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LOldpoints.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LOldpoints.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LOldpoints.ForeColor = System.Drawing.Color.Black
        Me.LOldpoints.Location = New System.Drawing.Point(121, 0)
        Me.LOldpoints.Name = "LOldpoints"
        Me.LOldpoints.Size = New System.Drawing.Size(210, 20)
        Me.LOldpoints.TabIndex = 70
        Me.LOldpoints.Text = "0.00"
        Me.LOldpoints.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label65
        '
        Me.Label65.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label65.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label65.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label65.ForeColor = System.Drawing.Color.Black
        Me.Label65.Location = New System.Drawing.Point(0, 0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(121, 20)
        Me.Label65.TabIndex = 69
        Me.Label65.Text = "Old Point"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label66.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label66.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label66.ForeColor = System.Drawing.Color.White
        Me.Label66.Location = New System.Drawing.Point(0, 0)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(0, 15)
        Me.Label66.TabIndex = 56
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel31
        '
        Me.Panel31.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel31.Controls.Add(Me.TPricelist)
        Me.Panel31.Controls.Add(Me.Label1)
        Me.Panel31.Controls.Add(Me.Label61)
        Me.Panel31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel31.Location = New System.Drawing.Point(0, 412)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(331, 20)
        Me.Panel31.TabIndex = 108
        '
        'TPricelist
        '
        Me.TPricelist.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.TPricelist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TPricelist.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TPricelist.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TPricelist.ForeColor = System.Drawing.Color.White
        Me.TPricelist.Location = New System.Drawing.Point(41, 0)
        Me.TPricelist.Name = "TPricelist"
        Me.TPricelist.Size = New System.Drawing.Size(290, 20)
        Me.TPricelist.TabIndex = 73
        Me.TPricelist.Text = "STANDARD"
        Me.TPricelist.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 20)
        Me.Label1.TabIndex = 72
        Me.Label1.Text = "(F6)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label61.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label61.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label61.ForeColor = System.Drawing.Color.White
        Me.Label61.Location = New System.Drawing.Point(0, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(0, 15)
        Me.Label61.TabIndex = 56
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel30
        '
        Me.Panel30.BackColor = System.Drawing.Color.Transparent
        Me.Panel30.Controls.Add(Me.Salestype)
        Me.Panel30.Controls.Add(Me.Label62)
        Me.Panel30.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel30.Location = New System.Drawing.Point(0, 392)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(331, 20)
        Me.Panel30.TabIndex = 107
        '
        'Salestype
        '
        Me.Salestype.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Salestype.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Salestype.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Salestype.ForeColor = System.Drawing.Color.Black
        Me.Salestype.Location = New System.Drawing.Point(0, 0)
        Me.Salestype.Name = "Salestype"
        Me.Salestype.Size = New System.Drawing.Size(331, 20)
        Me.Salestype.TabIndex = 70
        Me.Salestype.Text = "SUPERMART"
        Me.Salestype.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label62.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label62.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label62.ForeColor = System.Drawing.Color.White
        Me.Label62.Location = New System.Drawing.Point(0, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(0, 15)
        Me.Label62.TabIndex = 56
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel24
        '
        Me.Panel24.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Panel24.Controls.Add(Me.LCompanyname)
        Me.Panel24.Controls.Add(Me.Label49)
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel24.Location = New System.Drawing.Point(0, 372)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(331, 20)
        Me.Panel24.TabIndex = 106
        '
        'LCompanyname
        '
        Me.LCompanyname.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.LCompanyname.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LCompanyname.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LCompanyname.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LCompanyname.ForeColor = System.Drawing.Color.White
        Me.LCompanyname.Location = New System.Drawing.Point(0, 0)
        Me.LCompanyname.Name = "LCompanyname"
        Me.LCompanyname.Size = New System.Drawing.Size(331, 20)
        Me.LCompanyname.TabIndex = 70
        Me.LCompanyname.Text = "Company name"
        Me.LCompanyname.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label49.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label49.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label49.ForeColor = System.Drawing.Color.White
        Me.Label49.Location = New System.Drawing.Point(0, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(0, 15)
        Me.Label49.TabIndex = 56
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel29
        '
        Me.Panel29.BackColor = System.Drawing.Color.Transparent
        Me.Panel29.Controls.Add(Me.hold11)
        Me.Panel29.Controls.Add(Me.hold10)
        Me.Panel29.Controls.Add(Me.hold9)
        Me.Panel29.Controls.Add(Me.hold8)
        Me.Panel29.Controls.Add(Me.hold7)
        Me.Panel29.Controls.Add(Me.hold6)
        Me.Panel29.Controls.Add(Me.hold5)
        Me.Panel29.Controls.Add(Me.hold4)
        Me.Panel29.Controls.Add(Me.hold3)
        Me.Panel29.Controls.Add(Me.hold2)
        Me.Panel29.Controls.Add(Me.hold1)
        Me.Panel29.Controls.Add(Me.Label63)
        Me.Panel29.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel29.Location = New System.Drawing.Point(0, 352)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(331, 20)
        Me.Panel29.TabIndex = 105
        '
        'hold11
        '
        Me.hold11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hold11.Dock = System.Windows.Forms.DockStyle.Left
        Me.hold11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hold11.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hold11.ForeColor = System.Drawing.Color.Blue
        Me.hold11.Location = New System.Drawing.Point(300, 0)
        Me.hold11.Name = "hold11"
        Me.hold11.Size = New System.Drawing.Size(30, 20)
        Me.hold11.TabIndex = 80
        Me.hold11.Text = "11"
        Me.hold11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'hold10
        '
        Me.hold10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hold10.Dock = System.Windows.Forms.DockStyle.Left
        Me.hold10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hold10.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hold10.ForeColor = System.Drawing.Color.Blue
        Me.hold10.Location = New System.Drawing.Point(270, 0)
        Me.hold10.Name = "hold10"
        Me.hold10.Size = New System.Drawing.Size(30, 20)
        Me.hold10.TabIndex = 79
        Me.hold10.Text = "10"
        Me.hold10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'hold9
        '
        Me.hold9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hold9.Dock = System.Windows.Forms.DockStyle.Left
        Me.hold9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hold9.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hold9.ForeColor = System.Drawing.Color.Blue
        Me.hold9.Location = New System.Drawing.Point(240, 0)
        Me.hold9.Name = "hold9"
        Me.hold9.Size = New System.Drawing.Size(30, 20)
        Me.hold9.TabIndex = 78
        Me.hold9.Text = "9"
        Me.hold9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'hold8
        '
        Me.hold8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hold8.Dock = System.Windows.Forms.DockStyle.Left
        Me.hold8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hold8.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hold8.ForeColor = System.Drawing.Color.Blue
        Me.hold8.Location = New System.Drawing.Point(210, 0)
        Me.hold8.Name = "hold8"
        Me.hold8.Size = New System.Drawing.Size(30, 20)
        Me.hold8.TabIndex = 77
        Me.hold8.Text = "8"
        Me.hold8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'hold7
        '
        Me.hold7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hold7.Dock = System.Windows.Forms.DockStyle.Left
        Me.hold7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hold7.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hold7.ForeColor = System.Drawing.Color.Blue
        Me.hold7.Location = New System.Drawing.Point(180, 0)
        Me.hold7.Name = "hold7"
        Me.hold7.Size = New System.Drawing.Size(30, 20)
        Me.hold7.TabIndex = 76
        Me.hold7.Text = "7"
        Me.hold7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'hold6
        '
        Me.hold6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hold6.Dock = System.Windows.Forms.DockStyle.Left
        Me.hold6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hold6.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hold6.ForeColor = System.Drawing.Color.Blue
        Me.hold6.Location = New System.Drawing.Point(150, 0)
        Me.hold6.Name = "hold6"
        Me.hold6.Size = New System.Drawing.Size(30, 20)
        Me.hold6.TabIndex = 75
        Me.hold6.Text = "6"
        Me.hold6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'hold5
        '
        Me.hold5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hold5.Dock = System.Windows.Forms.DockStyle.Left
        Me.hold5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hold5.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hold5.ForeColor = System.Drawing.Color.Blue
        Me.hold5.Location = New System.Drawing.Point(120, 0)
        Me.hold5.Name = "hold5"
        Me.hold5.Size = New System.Drawing.Size(30, 20)
        Me.hold5.TabIndex = 74
        Me.hold5.Text = "5"
        Me.hold5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'hold4
        '
        Me.hold4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hold4.Dock = System.Windows.Forms.DockStyle.Left
        Me.hold4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hold4.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hold4.ForeColor = System.Drawing.Color.Blue
        Me.hold4.Location = New System.Drawing.Point(90, 0)
        Me.hold4.Name = "hold4"
        Me.hold4.Size = New System.Drawing.Size(30, 20)
        Me.hold4.TabIndex = 73
        Me.hold4.Text = "4"
        Me.hold4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'hold3
        '
        Me.hold3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hold3.Dock = System.Windows.Forms.DockStyle.Left
        Me.hold3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hold3.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hold3.ForeColor = System.Drawing.Color.Blue
        Me.hold3.Location = New System.Drawing.Point(60, 0)
        Me.hold3.Name = "hold3"
        Me.hold3.Size = New System.Drawing.Size(30, 20)
        Me.hold3.TabIndex = 72
        Me.hold3.Text = "3"
        Me.hold3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'hold2
        '
        Me.hold2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hold2.Dock = System.Windows.Forms.DockStyle.Left
        Me.hold2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hold2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hold2.ForeColor = System.Drawing.Color.Blue
        Me.hold2.Location = New System.Drawing.Point(30, 0)
        Me.hold2.Name = "hold2"
        Me.hold2.Size = New System.Drawing.Size(30, 20)
        Me.hold2.TabIndex = 71
        Me.hold2.Text = "2"
        Me.hold2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'hold1
        '
        Me.hold1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hold1.Dock = System.Windows.Forms.DockStyle.Left
        Me.hold1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hold1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hold1.ForeColor = System.Drawing.Color.Blue
        Me.hold1.Location = New System.Drawing.Point(0, 0)
        Me.hold1.Name = "hold1"
        Me.hold1.Size = New System.Drawing.Size(30, 20)
        Me.hold1.TabIndex = 70
        Me.hold1.Text = "1"
        Me.hold1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label63.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label63.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label63.ForeColor = System.Drawing.Color.White
        Me.Label63.Location = New System.Drawing.Point(0, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(0, 15)
        Me.Label63.TabIndex = 56
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel28
        '
        Me.Panel28.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Panel28.Controls.Add(Me.Label59)
        Me.Panel28.Controls.Add(Me.Label60)
        Me.Panel28.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel28.Location = New System.Drawing.Point(0, 332)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(331, 20)
        Me.Panel28.TabIndex = 104
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label59.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label59.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label59.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label59.ForeColor = System.Drawing.Color.White
        Me.Label59.Location = New System.Drawing.Point(0, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(331, 20)
        Me.Label59.TabIndex = 70
        Me.Label59.Text = "   (F3)--> Creditcard,               (1..11)-->Hold Invoice..,"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label60.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label60.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label60.ForeColor = System.Drawing.Color.White
        Me.Label60.Location = New System.Drawing.Point(0, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(0, 15)
        Me.Label60.TabIndex = 56
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel27
        '
        Me.Panel27.BackColor = System.Drawing.Color.Transparent
        Me.Panel27.Controls.Add(Me.Label56)
        Me.Panel27.Controls.Add(Me.Label57)
        Me.Panel27.Controls.Add(Me.Label58)
        Me.Panel27.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel27.Location = New System.Drawing.Point(0, 312)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(331, 20)
        Me.Panel27.TabIndex = 103
        '
        'Label56
        '
        Me.Label56.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label56.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label56.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Location = New System.Drawing.Point(121, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(210, 20)
        Me.Label56.TabIndex = 70
        Me.Label56.Text = "0.00"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label57
        '
        Me.Label57.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label57.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label57.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label57.ForeColor = System.Drawing.Color.Black
        Me.Label57.Location = New System.Drawing.Point(0, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(121, 20)
        Me.Label57.TabIndex = 69
        Me.Label57.Text = "Last Amount:"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label58.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label58.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label58.ForeColor = System.Drawing.Color.White
        Me.Label58.Location = New System.Drawing.Point(0, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(0, 15)
        Me.Label58.TabIndex = 56
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel26
        '
        Me.Panel26.BackColor = System.Drawing.Color.Transparent
        Me.Panel26.Controls.Add(Me.Label53)
        Me.Panel26.Controls.Add(Me.Label54)
        Me.Panel26.Controls.Add(Me.Label55)
        Me.Panel26.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel26.Location = New System.Drawing.Point(0, 292)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(331, 20)
        Me.Panel26.TabIndex = 102
        '
        'Label53
        '
        Me.Label53.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label53.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label53.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(121, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(210, 20)
        Me.Label53.TabIndex = 70
        Me.Label53.Text = "0.00"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label54
        '
        Me.Label54.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label54.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label54.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Location = New System.Drawing.Point(0, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(121, 20)
        Me.Label54.TabIndex = 69
        Me.Label54.Text = "Last Time:"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label55.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label55.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label55.ForeColor = System.Drawing.Color.White
        Me.Label55.Location = New System.Drawing.Point(0, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(0, 15)
        Me.Label55.TabIndex = 56
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel25
        '
        Me.Panel25.BackColor = System.Drawing.Color.Transparent
        Me.Panel25.Controls.Add(Me.LLastInvoice)
        Me.Panel25.Controls.Add(Me.LLastBill)
        Me.Panel25.Controls.Add(Me.Label52)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel25.Location = New System.Drawing.Point(0, 272)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(331, 20)
        Me.Panel25.TabIndex = 101
        '
        'LLastInvoice
        '
        Me.LLastInvoice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LLastInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LLastInvoice.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLastInvoice.ForeColor = System.Drawing.Color.Black
        Me.LLastInvoice.Location = New System.Drawing.Point(121, 0)
        Me.LLastInvoice.Name = "LLastInvoice"
        Me.LLastInvoice.Size = New System.Drawing.Size(210, 20)
        Me.LLastInvoice.TabIndex = 70
        Me.LLastInvoice.Text = "0.00"
        Me.LLastInvoice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LLastBill
        '
        Me.LLastBill.Dock = System.Windows.Forms.DockStyle.Left
        Me.LLastBill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LLastBill.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LLastBill.ForeColor = System.Drawing.Color.Black
        Me.LLastBill.Location = New System.Drawing.Point(0, 0)
        Me.LLastBill.Name = "LLastBill"
        Me.LLastBill.Size = New System.Drawing.Size(121, 20)
        Me.LLastBill.TabIndex = 69
        Me.LLastBill.Text = "F12.Last Invocie:"
        Me.LLastBill.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label52.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label52.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label52.ForeColor = System.Drawing.Color.White
        Me.Label52.Location = New System.Drawing.Point(0, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(0, 15)
        Me.Label52.TabIndex = 56
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel22
        '
        Me.Panel22.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel22.Controls.Add(Me.TDate)
        Me.Panel22.Controls.Add(Me.Label81)
        Me.Panel22.Controls.Add(Me.Label45)
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel22.Location = New System.Drawing.Point(0, 252)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(331, 20)
        Me.Panel22.TabIndex = 100
        '
        'TDate
        '
        Me.TDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TDate.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TDate.ForeColor = System.Drawing.Color.White
        Me.TDate.Location = New System.Drawing.Point(41, 0)
        Me.TDate.Name = "TDate"
        Me.TDate.Size = New System.Drawing.Size(290, 20)
        Me.TDate.TabIndex = 72
        Me.TDate.Text = "Sunday , 17 , May , 2015"
        Me.TDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label81
        '
        Me.Label81.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label81.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label81.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label81.ForeColor = System.Drawing.Color.White
        Me.Label81.Location = New System.Drawing.Point(0, 0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(41, 20)
        Me.Label81.TabIndex = 71
        Me.Label81.Text = "(F2)"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label45.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label45.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label45.ForeColor = System.Drawing.Color.White
        Me.Label45.Location = New System.Drawing.Point(0, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(0, 15)
        Me.Label45.TabIndex = 56
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel21
        '
        Me.Panel21.BackColor = System.Drawing.Color.Transparent
        Me.Panel21.Controls.Add(Me.LBalance)
        Me.Panel21.Controls.Add(Me.Label41)
        Me.Panel21.Controls.Add(Me.Label42)
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel21.Location = New System.Drawing.Point(0, 232)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(331, 20)
        Me.Panel21.TabIndex = 99
        '
        'LBalance
        '
        Me.LBalance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBalance.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LBalance.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBalance.ForeColor = System.Drawing.Color.Black
        Me.LBalance.Location = New System.Drawing.Point(121, 0)
        Me.LBalance.Name = "LBalance"
        Me.LBalance.Size = New System.Drawing.Size(210, 20)
        Me.LBalance.TabIndex = 70
        Me.LBalance.Text = "0.00"
        Me.LBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label41.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label41.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Location = New System.Drawing.Point(0, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(121, 20)
        Me.Label41.TabIndex = 69
        Me.Label41.Text = "Balance:"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label42.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label42.ForeColor = System.Drawing.Color.White
        Me.Label42.Location = New System.Drawing.Point(0, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(0, 15)
        Me.Label42.TabIndex = 56
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel20
        '
        Me.Panel20.BackColor = System.Drawing.Color.Transparent
        Me.Panel20.Controls.Add(Me.LRefund)
        Me.Panel20.Controls.Add(Me.Label36)
        Me.Panel20.Controls.Add(Me.Label39)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel20.Location = New System.Drawing.Point(0, 212)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(331, 20)
        Me.Panel20.TabIndex = 98
        '
        'LRefund
        '
        Me.LRefund.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LRefund.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LRefund.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LRefund.ForeColor = System.Drawing.Color.Black
        Me.LRefund.Location = New System.Drawing.Point(121, 0)
        Me.LRefund.Name = "LRefund"
        Me.LRefund.Size = New System.Drawing.Size(210, 20)
        Me.LRefund.TabIndex = 70
        Me.LRefund.Text = "0.00"
        Me.LRefund.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label36.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label36.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(0, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(121, 20)
        Me.Label36.TabIndex = 69
        Me.Label36.Text = "Refund:"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label39.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label39.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(0, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(0, 15)
        Me.Label39.TabIndex = 56
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel39
        '
        Me.Panel39.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel39.Controls.Add(Me.Label82)
        Me.Panel39.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel39.Location = New System.Drawing.Point(0, 207)
        Me.Panel39.Name = "Panel39"
        Me.Panel39.Size = New System.Drawing.Size(331, 5)
        Me.Panel39.TabIndex = 97
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label82.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label82.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label82.ForeColor = System.Drawing.Color.White
        Me.Label82.Location = New System.Drawing.Point(0, 0)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(0, 15)
        Me.Label82.TabIndex = 56
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel19
        '
        Me.Panel19.BackColor = System.Drawing.Color.Transparent
        Me.Panel19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel19.Controls.Add(Me.TCashreceipt)
        Me.Panel19.Controls.Add(Me.Label37)
        Me.Panel19.Controls.Add(Me.Label38)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel19.Location = New System.Drawing.Point(0, 175)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(331, 32)
        Me.Panel19.TabIndex = 77
        '
        'TCashreceipt
        '
        Me.TCashreceipt.BackColor = System.Drawing.Color.Azure
        Me.TCashreceipt.Dock = System.Windows.Forms.DockStyle.Top
        Me.TCashreceipt.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TCashreceipt.ForeColor = System.Drawing.Color.Black
        Me.TCashreceipt.Location = New System.Drawing.Point(120, 0)
        Me.TCashreceipt.Name = "TCashreceipt"
        Me.TCashreceipt.Size = New System.Drawing.Size(209, 33)
        Me.TCashreceipt.TabIndex = 70
        '
        'Label37
        '
        Me.Label37.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label37.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label37.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(0, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(120, 30)
        Me.Label37.TabIndex = 69
        Me.Label37.Text = "Cashreceipt:"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label38.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label38.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(0, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(0, 15)
        Me.Label38.TabIndex = 56
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Panel18.Controls.Add(Me.LInvoicevalue)
        Me.Panel18.Controls.Add(Me.Label35)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel18.Location = New System.Drawing.Point(0, 140)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(331, 35)
        Me.Panel18.TabIndex = 76
        '
        'LInvoicevalue
        '
        Me.LInvoicevalue.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.LInvoicevalue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LInvoicevalue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LInvoicevalue.Font = New System.Drawing.Font("Arial Rounded MT Bold", 24.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LInvoicevalue.ForeColor = System.Drawing.Color.SeaShell
        Me.LInvoicevalue.Location = New System.Drawing.Point(0, 0)
        Me.LInvoicevalue.Name = "LInvoicevalue"
        Me.LInvoicevalue.Size = New System.Drawing.Size(331, 35)
        Me.LInvoicevalue.TabIndex = 70
        Me.LInvoicevalue.Text = "0.00"
        Me.LInvoicevalue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label35.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(0, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(0, 15)
        Me.Label35.TabIndex = 56
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel23
        '
        Me.Panel23.BackColor = System.Drawing.Color.Transparent
        Me.Panel23.Controls.Add(Me.LInvoiceamount)
        Me.Panel23.Controls.Add(Me.Label11)
        Me.Panel23.Controls.Add(Me.Label47)
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel23.Location = New System.Drawing.Point(0, 120)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(331, 20)
        Me.Panel23.TabIndex = 75
        '
        'LInvoiceamount
        '
        Me.LInvoiceamount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LInvoiceamount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LInvoiceamount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LInvoiceamount.ForeColor = System.Drawing.Color.Brown
        Me.LInvoiceamount.Location = New System.Drawing.Point(98, 0)
        Me.LInvoiceamount.Name = "LInvoiceamount"
        Me.LInvoiceamount.Size = New System.Drawing.Size(233, 20)
        Me.LInvoiceamount.TabIndex = 72
        Me.LInvoiceamount.Text = "0.00"
        Me.LInvoiceamount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 20)
        Me.Label11.TabIndex = 71
        Me.Label11.Text = "Invoicevalue:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label47.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label47.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label47.ForeColor = System.Drawing.Color.White
        Me.Label47.Location = New System.Drawing.Point(0, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(0, 15)
        Me.Label47.TabIndex = 56
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel17
        '
        Me.Panel17.BackColor = System.Drawing.Color.Transparent
        Me.Panel17.Controls.Add(Me.LDiscount_II)
        Me.Panel17.Controls.Add(Me.Label4)
        Me.Panel17.Controls.Add(Me.Label32)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel17.Location = New System.Drawing.Point(0, 100)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(331, 20)
        Me.Panel17.TabIndex = 74
        '
        'LDiscount_II
        '
        Me.LDiscount_II.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LDiscount_II.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LDiscount_II.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LDiscount_II.ForeColor = System.Drawing.Color.Blue
        Me.LDiscount_II.Location = New System.Drawing.Point(98, 0)
        Me.LDiscount_II.Name = "LDiscount_II"
        Me.LDiscount_II.Size = New System.Drawing.Size(233, 20)
        Me.LDiscount_II.TabIndex = 74
        Me.LDiscount_II.Text = "0.00"
        Me.LDiscount_II.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 20)
        Me.Label4.TabIndex = 73
        Me.Label4.Text = "(F9)    Disc_II:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label32.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(0, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(0, 15)
        Me.Label32.TabIndex = 56
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.Transparent
        Me.Panel15.Controls.Add(Me.LNetamount)
        Me.Panel15.Controls.Add(Me.Label46)
        Me.Panel15.Controls.Add(Me.Label26)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel15.Location = New System.Drawing.Point(0, 80)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(331, 20)
        Me.Panel15.TabIndex = 60
        '
        'LNetamount
        '
        Me.LNetamount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LNetamount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LNetamount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LNetamount.ForeColor = System.Drawing.Color.Black
        Me.LNetamount.Location = New System.Drawing.Point(98, 0)
        Me.LNetamount.Name = "LNetamount"
        Me.LNetamount.Size = New System.Drawing.Size(233, 20)
        Me.LNetamount.TabIndex = 72
        Me.LNetamount.Text = "0.00"
        Me.LNetamount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label46.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label46.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.Location = New System.Drawing.Point(0, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(98, 20)
        Me.Label46.TabIndex = 71
        Me.Label46.Text = "Netamount:"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label26.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(0, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(0, 15)
        Me.Label26.TabIndex = 56
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.Color.Transparent
        Me.Panel14.Controls.Add(Me.LMrpValue)
        Me.Panel14.Controls.Add(Me.Label31)
        Me.Panel14.Controls.Add(Me.Label23)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Location = New System.Drawing.Point(0, 60)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(331, 20)
        Me.Panel14.TabIndex = 59
        '
        'LMrpValue
        '
        Me.LMrpValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LMrpValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LMrpValue.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LMrpValue.ForeColor = System.Drawing.Color.Black
        Me.LMrpValue.Location = New System.Drawing.Point(98, 0)
        Me.LMrpValue.Name = "LMrpValue"
        Me.LMrpValue.Size = New System.Drawing.Size(233, 20)
        Me.LMrpValue.TabIndex = 72
        Me.LMrpValue.Text = "0.00"
        Me.LMrpValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label31.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(0, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(98, 20)
        Me.Label31.TabIndex = 71
        Me.Label31.Text = "Mrp Value:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label23.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(0, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(0, 15)
        Me.Label23.TabIndex = 56
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.Transparent
        Me.Panel13.Controls.Add(Me.LTax)
        Me.Panel13.Controls.Add(Me.Label25)
        Me.Panel13.Controls.Add(Me.Label20)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(0, 40)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(331, 20)
        Me.Panel13.TabIndex = 58
        '
        'LTax
        '
        Me.LTax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LTax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LTax.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTax.ForeColor = System.Drawing.Color.Black
        Me.LTax.Location = New System.Drawing.Point(98, 0)
        Me.LTax.Name = "LTax"
        Me.LTax.Size = New System.Drawing.Size(233, 20)
        Me.LTax.TabIndex = 72
        Me.LTax.Text = "0.00"
        Me.LTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label25.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(0, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(98, 20)
        Me.Label25.TabIndex = 71
        Me.Label25.Text = "Tax:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label20.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(0, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(0, 15)
        Me.Label20.TabIndex = 56
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.Transparent
        Me.Panel16.Controls.Add(Me.LFreeQty)
        Me.Panel16.Controls.Add(Me.Label19)
        Me.Panel16.Controls.Add(Me.LDiscount)
        Me.Panel16.Controls.Add(Me.Label22)
        Me.Panel16.Controls.Add(Me.Label29)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel16.Location = New System.Drawing.Point(0, 20)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(331, 20)
        Me.Panel16.TabIndex = 55
        '
        'LFreeQty
        '
        Me.LFreeQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LFreeQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LFreeQty.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LFreeQty.ForeColor = System.Drawing.Color.Black
        Me.LFreeQty.Location = New System.Drawing.Point(235, 0)
        Me.LFreeQty.Name = "LFreeQty"
        Me.LFreeQty.Size = New System.Drawing.Size(96, 20)
        Me.LFreeQty.TabIndex = 78
        Me.LFreeQty.Text = "0.00"
        Me.LFreeQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label19.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(194, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 20)
        Me.Label19.TabIndex = 77
        Me.Label19.Text = "Free:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LDiscount
        '
        Me.LDiscount.Dock = System.Windows.Forms.DockStyle.Left
        Me.LDiscount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LDiscount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LDiscount.ForeColor = System.Drawing.Color.Black
        Me.LDiscount.Location = New System.Drawing.Point(98, 0)
        Me.LDiscount.Name = "LDiscount"
        Me.LDiscount.Size = New System.Drawing.Size(96, 20)
        Me.LDiscount.TabIndex = 76
        Me.LDiscount.Text = "0.00"
        Me.LDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label22.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(0, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(98, 20)
        Me.Label22.TabIndex = 72
        Me.Label22.Text = "Discount:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label29.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(0, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(0, 15)
        Me.Label29.TabIndex = 56
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.Transparent
        Me.Panel12.Controls.Add(Me.LUnitQty)
        Me.Panel12.Controls.Add(Me.Label16)
        Me.Panel12.Controls.Add(Me.LQty)
        Me.Panel12.Controls.Add(Me.Label28)
        Me.Panel12.Controls.Add(Me.Label17)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(331, 20)
        Me.Panel12.TabIndex = 51
        '
        'LUnitQty
        '
        Me.LUnitQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LUnitQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LUnitQty.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LUnitQty.ForeColor = System.Drawing.Color.Black
        Me.LUnitQty.Location = New System.Drawing.Point(235, 0)
        Me.LUnitQty.Name = "LUnitQty"
        Me.LUnitQty.Size = New System.Drawing.Size(96, 20)
        Me.LUnitQty.TabIndex = 74
        Me.LUnitQty.Text = "0.00"
        Me.LUnitQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label16.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(194, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 20)
        Me.Label16.TabIndex = 73
        Me.Label16.Text = "Unit:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LQty
        '
        Me.LQty.Dock = System.Windows.Forms.DockStyle.Left
        Me.LQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LQty.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LQty.ForeColor = System.Drawing.Color.Black
        Me.LQty.Location = New System.Drawing.Point(98, 0)
        Me.LQty.Name = "LQty"
        Me.LQty.Size = New System.Drawing.Size(96, 20)
        Me.LQty.TabIndex = 72
        Me.LQty.Text = "0.00"
        Me.LQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label28.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(0, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(98, 20)
        Me.Label28.TabIndex = 71
        Me.Label28.Text = "Qty:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label17.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(0, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(0, 15)
        Me.Label17.TabIndex = 56
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TopPanel
        '
        Me.TopPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.TopPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TopPanel.Controls.Add(Me.Panel6)
        Me.TopPanel.Controls.Add(Me.Panel11)
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.TopPanel.Name = "TopPanel"
        Me.TopPanel.Size = New System.Drawing.Size(1194, 98)
        Me.TopPanel.TabIndex = 1
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.Panel5)
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(857, 98)
        Me.Panel6.TabIndex = 48
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.BackgroundImage = My.Resources.Resources.mnu_back_2
        Me.Panel5.Controls.Add(Me.LStatus)
        Me.Panel5.Controls.Add(Me.BTN_Refresh)
        Me.Panel5.Controls.Add(Me.BTNCancel)
        Me.Panel5.Controls.Add(Me.BTNReprint)
        Me.Panel5.Controls.Add(Me.BTNPrint)
        Me.Panel5.Controls.Add(Me.BTNDELETE)
        Me.Panel5.Controls.Add(Me.BTNSave)
        Me.Panel5.Controls.Add(Me.BTNNew)
        Me.Panel5.Controls.Add(Me.Panel41)
        Me.Panel5.Controls.Add(Me.BTNSearch)
        Me.Panel5.Controls.Add(Me.Panel37)
        Me.Panel5.Controls.Add(Me.ErrorLable)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(857, 66)
        Me.Panel5.TabIndex = 0
        '
        'LStatus
        '
        Me.LStatus.BackColor = System.Drawing.Color.Transparent
        Me.LStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LStatus.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LStatus.ForeColor = System.Drawing.Color.Brown
        Me.LStatus.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LStatus.Location = New System.Drawing.Point(510, 5)
        Me.LStatus.Name = "LStatus"
        Me.LStatus.Size = New System.Drawing.Size(277, 61)
        Me.LStatus.TabIndex = 135
        Me.LStatus.Text = "Refresh"
        Me.LStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BTN_Refresh
        '
        Me.BTN_Refresh.BackColor = System.Drawing.Color.Transparent
        Me.BTN_Refresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTN_Refresh.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTN_Refresh.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTN_Refresh.ForeColor = System.Drawing.Color.Black
        Me.BTN_Refresh.Image = My.Resources.Resources.bulkproduct
        Me.BTN_Refresh.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_Refresh.Location = New System.Drawing.Point(425, 5)
        Me.BTN_Refresh.Name = "BTN_Refresh"
        Me.BTN_Refresh.Size = New System.Drawing.Size(85, 61)
        Me.BTN_Refresh.TabIndex = 134
        Me.BTN_Refresh.Text = "Refresh"
        Me.BTN_Refresh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BTNCancel
        '
        Me.BTNCancel.BackColor = System.Drawing.Color.Transparent
        Me.BTNCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTNCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNCancel.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNCancel.ForeColor = System.Drawing.Color.Black
        Me.BTNCancel.Image = My.Resources.Resources.Cancel
        Me.BTNCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNCancel.Location = New System.Drawing.Point(355, 5)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.Size = New System.Drawing.Size(70, 61)
        Me.BTNCancel.TabIndex = 133
        Me.BTNCancel.Tag = "m3*"
        Me.BTNCancel.Text = "Cance(L)"
        Me.BTNCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BTNReprint
        '
        Me.BTNReprint.BackColor = System.Drawing.Color.Transparent
        Me.BTNReprint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTNReprint.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNReprint.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNReprint.ForeColor = System.Drawing.Color.Black
        Me.BTNReprint.Image = My.Resources.Resources.recent
        Me.BTNReprint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNReprint.Location = New System.Drawing.Point(285, 5)
        Me.BTNReprint.Name = "BTNReprint"
        Me.BTNReprint.Size = New System.Drawing.Size(70, 61)
        Me.BTNReprint.TabIndex = 132
        Me.BTNReprint.Tag = "m3*"
        Me.BTNReprint.Text = "(R)e-Print"
        Me.BTNReprint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNReprint.Visible = False
        '
        'BTNPrint
        '
        Me.BTNPrint.BackColor = System.Drawing.Color.Transparent
        Me.BTNPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTNPrint.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNPrint.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNPrint.ForeColor = System.Drawing.Color.Black
        Me.BTNPrint.Image = My.Resources.Resources.reportopen
        Me.BTNPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNPrint.Location = New System.Drawing.Point(215, 5)
        Me.BTNPrint.Name = "BTNPrint"
        Me.BTNPrint.Size = New System.Drawing.Size(70, 61)
        Me.BTNPrint.TabIndex = 131
        Me.BTNPrint.Tag = "m3*"
        Me.BTNPrint.Text = "(P)rint"
        Me.BTNPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BTNDELETE
        '
        Me.BTNDELETE.BackColor = System.Drawing.Color.Transparent
        Me.BTNDELETE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTNDELETE.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNDELETE.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNDELETE.ForeColor = System.Drawing.Color.Black
        Me.BTNDELETE.Image = My.Resources.Resources.d_delete
        Me.BTNDELETE.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNDELETE.Location = New System.Drawing.Point(145, 5)
        Me.BTNDELETE.Name = "BTNDELETE"
        Me.BTNDELETE.Size = New System.Drawing.Size(70, 61)
        Me.BTNDELETE.TabIndex = 130
        Me.BTNDELETE.Tag = "m2*"
        Me.BTNDELETE.Text = "(D)elete"
        Me.BTNDELETE.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNDELETE.Visible = False
        '
        'BTNSave
        '
        Me.BTNSave.BackColor = System.Drawing.Color.Transparent
        Me.BTNSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTNSave.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNSave.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNSave.ForeColor = System.Drawing.Color.Black
        Me.BTNSave.Image = My.Resources.Resources.d_Save
        Me.BTNSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNSave.Location = New System.Drawing.Point(75, 5)
        Me.BTNSave.Name = "BTNSave"
        Me.BTNSave.Size = New System.Drawing.Size(70, 61)
        Me.BTNSave.TabIndex = 129
        Me.BTNSave.Tag = "m1*"
        Me.BTNSave.Text = "(S)ave"
        Me.BTNSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BTNNew
        '
        Me.BTNNew.BackColor = System.Drawing.Color.Transparent
        Me.BTNNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTNNew.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNNew.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNNew.ForeColor = System.Drawing.Color.Black
        Me.BTNNew.Image = My.Resources.Resources.searchbatch
        Me.BTNNew.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNNew.Location = New System.Drawing.Point(5, 5)
        Me.BTNNew.Name = "BTNNew"
        Me.BTNNew.Size = New System.Drawing.Size(70, 61)
        Me.BTNNew.TabIndex = 127
        Me.BTNNew.Text = "(N)ew"
        Me.BTNNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel41
        '
        Me.Panel41.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel41.Controls.Add(Me.Label6)
        Me.Panel41.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel41.Location = New System.Drawing.Point(0, 5)
        Me.Panel41.Name = "Panel41"
        Me.Panel41.Size = New System.Drawing.Size(5, 61)
        Me.Panel41.TabIndex = 126
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 15)
        Me.Label6.TabIndex = 56
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTNSearch
        '
        Me.BTNSearch.BackColor = System.Drawing.Color.Transparent
        Me.BTNSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTNSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTNSearch.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNSearch.ForeColor = System.Drawing.Color.Black
        Me.BTNSearch.Image = My.Resources.Resources.d_keyboard
        Me.BTNSearch.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNSearch.Location = New System.Drawing.Point(787, 5)
        Me.BTNSearch.Name = "BTNSearch"
        Me.BTNSearch.Size = New System.Drawing.Size(70, 61)
        Me.BTNSearch.TabIndex = 125
        Me.BTNSearch.Tag = "m10*"
        Me.BTNSearch.Text = "Searc(H)"
        Me.BTNSearch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel37
        '
        Me.Panel37.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel37.Controls.Add(Me.Label5)
        Me.Panel37.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel37.Location = New System.Drawing.Point(0, 0)
        Me.Panel37.Name = "Panel37"
        Me.Panel37.Size = New System.Drawing.Size(857, 5)
        Me.Panel37.TabIndex = 116
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 15)
        Me.Label5.TabIndex = 56
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ErrorLable
        '
        Me.ErrorLable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorLable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ErrorLable.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.ErrorLable.ForeColor = System.Drawing.Color.Black
        Me.ErrorLable.Location = New System.Drawing.Point(0, 0)
        Me.ErrorLable.Name = "ErrorLable"
        Me.ErrorLable.Size = New System.Drawing.Size(857, 66)
        Me.ErrorLable.TabIndex = 64
        Me.ErrorLable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Panel7.Controls.Add(Me.Panel38)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(0, 66)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(857, 32)
        Me.Panel7.TabIndex = 1
        '
        'Panel38
        '
        Me.Panel38.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel38.Controls.Add(Me.TBatchNo)
        Me.Panel38.Controls.Add(Me.TLQty)
        Me.Panel38.Controls.Add(Me.TQuantity)
        Me.Panel38.Controls.Add(Me.TLRate)
        Me.Panel38.Controls.Add(Me.TRate)
        Me.Panel38.Controls.Add(Me.TLDisc)
        Me.Panel38.Controls.Add(Me.TDiscount)
        Me.Panel38.Controls.Add(Me.TLMRP)
        Me.Panel38.Controls.Add(Me.TMrp)
        Me.Panel38.Controls.Add(Me.Label2)
        Me.Panel38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel38.Location = New System.Drawing.Point(0, 0)
        Me.Panel38.Name = "Panel38"
        Me.Panel38.Size = New System.Drawing.Size(857, 32)
        Me.Panel38.TabIndex = 2
        '
        'TBatchNo
        '
        Me.TBatchNo.BackColor = System.Drawing.Color.Azure
        Me.TBatchNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBatchNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBatchNo.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBatchNo.ForeColor = System.Drawing.Color.Black
        Me.TBatchNo.Location = New System.Drawing.Point(70, 0)
        Me.TBatchNo.Name = "TBatchNo"
        Me.TBatchNo.Size = New System.Drawing.Size(299, 33)
        Me.TBatchNo.TabIndex = 0
        '
        'TLQty
        '
        Me.TLQty.Dock = System.Windows.Forms.DockStyle.Right
        Me.TLQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TLQty.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TLQty.ForeColor = System.Drawing.Color.White
        Me.TLQty.Location = New System.Drawing.Point(369, 0)
        Me.TLQty.Name = "TLQty"
        Me.TLQty.Size = New System.Drawing.Size(39, 32)
        Me.TLQty.TabIndex = 120
        Me.TLQty.Text = "Qty"
        Me.TLQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TQuantity
        '
        Me.TQuantity.BackColor = System.Drawing.Color.Azure
        Me.TQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TQuantity.Dock = System.Windows.Forms.DockStyle.Right
        Me.TQuantity.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TQuantity.ForeColor = System.Drawing.Color.Black
        Me.TQuantity.Location = New System.Drawing.Point(408, 0)
        Me.TQuantity.Name = "TQuantity"
        Me.TQuantity.Size = New System.Drawing.Size(83, 33)
        Me.TQuantity.TabIndex = 1
        '
        'TLRate
        '
        Me.TLRate.Dock = System.Windows.Forms.DockStyle.Right
        Me.TLRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TLRate.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TLRate.ForeColor = System.Drawing.Color.White
        Me.TLRate.Location = New System.Drawing.Point(491, 0)
        Me.TLRate.Name = "TLRate"
        Me.TLRate.Size = New System.Drawing.Size(39, 32)
        Me.TLRate.TabIndex = 118
        Me.TLRate.Text = "Rate"
        Me.TLRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TRate
        '
        Me.TRate.BackColor = System.Drawing.Color.Azure
        Me.TRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TRate.Dock = System.Windows.Forms.DockStyle.Right
        Me.TRate.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate.ForeColor = System.Drawing.Color.Black
        Me.TRate.Location = New System.Drawing.Point(530, 0)
        Me.TRate.Name = "TRate"
        Me.TRate.Size = New System.Drawing.Size(83, 33)
        Me.TRate.TabIndex = 2
        '
        'TLDisc
        '
        Me.TLDisc.Dock = System.Windows.Forms.DockStyle.Right
        Me.TLDisc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TLDisc.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TLDisc.ForeColor = System.Drawing.Color.White
        Me.TLDisc.Location = New System.Drawing.Point(613, 0)
        Me.TLDisc.Name = "TLDisc"
        Me.TLDisc.Size = New System.Drawing.Size(39, 32)
        Me.TLDisc.TabIndex = 3
        Me.TLDisc.Text = "Disc"
        Me.TLDisc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TDiscount
        '
        Me.TDiscount.BackColor = System.Drawing.Color.Azure
        Me.TDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TDiscount.Dock = System.Windows.Forms.DockStyle.Right
        Me.TDiscount.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TDiscount.ForeColor = System.Drawing.Color.Black
        Me.TDiscount.Location = New System.Drawing.Point(652, 0)
        Me.TDiscount.Name = "TDiscount"
        Me.TDiscount.Size = New System.Drawing.Size(83, 33)
        Me.TDiscount.TabIndex = 3
        '
        'TLMRP
        '
        Me.TLMRP.Dock = System.Windows.Forms.DockStyle.Right
        Me.TLMRP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TLMRP.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TLMRP.ForeColor = System.Drawing.Color.White
        Me.TLMRP.Location = New System.Drawing.Point(735, 0)
        Me.TLMRP.Name = "TLMRP"
        Me.TLMRP.Size = New System.Drawing.Size(39, 32)
        Me.TLMRP.TabIndex = 114
        Me.TLMRP.Text = "Mrp"
        Me.TLMRP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TMrp
        '
        Me.TMrp.BackColor = System.Drawing.Color.Azure
        Me.TMrp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TMrp.Dock = System.Windows.Forms.DockStyle.Right
        Me.TMrp.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TMrp.ForeColor = System.Drawing.Color.Black
        Me.TMrp.Location = New System.Drawing.Point(774, 0)
        Me.TMrp.Name = "TMrp"
        Me.TMrp.Size = New System.Drawing.Size(83, 33)
        Me.TMrp.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Barcode"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel11
        '
        Me.Panel11.BackgroundImage = My.Resources.Resources.mnu_back_2
        Me.Panel11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel11.Controls.Add(Me.Panel2)
        Me.Panel11.Controls.Add(Me.LPointscustomerdetails)
        Me.Panel11.Controls.Add(Me.Panel10)
        Me.Panel11.Controls.Add(Me.Panel8)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel11.Location = New System.Drawing.Point(857, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(337, 98)
        Me.Panel11.TabIndex = 47
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(5, 49)
        Me.Panel2.TabIndex = 71
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(0, 15)
        Me.Label8.TabIndex = 56
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LPointscustomerdetails
        '
        Me.LPointscustomerdetails.BackColor = System.Drawing.Color.Transparent
        Me.LPointscustomerdetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LPointscustomerdetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LPointscustomerdetails.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LPointscustomerdetails.ForeColor = System.Drawing.Color.Black
        Me.LPointscustomerdetails.Location = New System.Drawing.Point(0, 20)
        Me.LPointscustomerdetails.Name = "LPointscustomerdetails"
        Me.LPointscustomerdetails.Size = New System.Drawing.Size(337, 49)
        Me.LPointscustomerdetails.TabIndex = 70
        Me.LPointscustomerdetails.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Panel10.Controls.Add(Me.TInvoice)
        Me.Panel10.Controls.Add(Me.Label10)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel10.Location = New System.Drawing.Point(0, 69)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(337, 29)
        Me.Panel10.TabIndex = 69
        '
        'TInvoice
        '
        Me.TInvoice.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.TInvoice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TInvoice.Font = New System.Drawing.Font("Arial Rounded MT Bold", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TInvoice.ForeColor = System.Drawing.Color.White
        Me.TInvoice.Location = New System.Drawing.Point(0, 0)
        Me.TInvoice.Name = "TInvoice"
        Me.TInvoice.Size = New System.Drawing.Size(337, 29)
        Me.TInvoice.TabIndex = 69
        Me.TInvoice.Text = "vno"
        Me.TInvoice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 15)
        Me.Label10.TabIndex = 56
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel8.Controls.Add(Me.LPointsCustomer)
        Me.Panel8.Controls.Add(Me.LPoint1)
        Me.Panel8.Controls.Add(Me.Label9)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(337, 20)
        Me.Panel8.TabIndex = 50
        '
        'LPointsCustomer
        '
        Me.LPointsCustomer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LPointsCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LPointsCustomer.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LPointsCustomer.ForeColor = System.Drawing.Color.White
        Me.LPointsCustomer.Location = New System.Drawing.Point(82, 0)
        Me.LPointsCustomer.Name = "LPointsCustomer"
        Me.LPointsCustomer.Size = New System.Drawing.Size(255, 20)
        Me.LPointsCustomer.TabIndex = 70
        Me.LPointsCustomer.Text = "Points Customer"
        Me.LPointsCustomer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LPoint1
        '
        Me.LPoint1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LPoint1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LPoint1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LPoint1.ForeColor = System.Drawing.Color.White
        Me.LPoint1.Location = New System.Drawing.Point(0, 0)
        Me.LPoint1.Name = "LPoint1"
        Me.LPoint1.Size = New System.Drawing.Size(82, 20)
        Me.LPoint1.TabIndex = 69
        Me.LPoint1.Text = "(F1):Points:"
        Me.LPoint1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(0, 15)
        Me.Label9.TabIndex = 56
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle68
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle69.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle69
        Me.DataGridViewTextBoxColumn2.HeaderText = "CID"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Visible = False
        Me.DataGridViewTextBoxColumn2.Width = 113
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle70.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle70
        Me.DataGridViewTextBoxColumn3.HeaderText = "PID"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Visible = False
        Me.DataGridViewTextBoxColumn3.Width = 112
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle71.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle71
        Me.DataGridViewTextBoxColumn4.HeaderText = "TowardVNO"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn4.Width = 150
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle72.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle72
        Me.DataGridViewTextBoxColumn5.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 250
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle73.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle73
        Me.DataGridViewTextBoxColumn6.HeaderText = "Pending Amount"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 150
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle75.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle75
        Me.DataGridViewTextBoxColumn7.HeaderText = "Received Amount"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 150
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 113
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "ChequeNo"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 112
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "BankName"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Width = 113
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "CollectionDate"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn11.Width = 112
        '
        'MASTER_SALES_SUPERMART
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Azure
        Me.ClientSize = New System.Drawing.Size(1194, 742)
        Me.Controls.Add(Me.CenterPanel)
        Me.Controls.Add(Me.TopPanel)
        Me.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MASTER_SALES_SUPERMART"
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.CenterPanel.ResumeLayout(False)
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel42.ResumeLayout(False)
        Me.Panel42.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel36.ResumeLayout(False)
        Me.Panel36.PerformLayout()
        Me.Panel43.ResumeLayout(False)
        Me.Panel43.PerformLayout()
        Me.Panel40.ResumeLayout(False)
        Me.Panel40.PerformLayout()
        Me.Panel35.ResumeLayout(False)
        Me.Panel35.PerformLayout()
        Me.Panel34.ResumeLayout(False)
        Me.Panel34.PerformLayout()
        Me.Panel33.ResumeLayout(False)
        Me.Panel33.PerformLayout()
        Me.Panel32.ResumeLayout(False)
        Me.Panel32.PerformLayout()
        Me.Panel31.ResumeLayout(False)
        Me.Panel31.PerformLayout()
        Me.Panel30.ResumeLayout(False)
        Me.Panel30.PerformLayout()
        Me.Panel24.ResumeLayout(False)
        Me.Panel24.PerformLayout()
        Me.Panel29.ResumeLayout(False)
        Me.Panel29.PerformLayout()
        Me.Panel28.ResumeLayout(False)
        Me.Panel28.PerformLayout()
        Me.Panel27.ResumeLayout(False)
        Me.Panel27.PerformLayout()
        Me.Panel26.ResumeLayout(False)
        Me.Panel26.PerformLayout()
        Me.Panel25.ResumeLayout(False)
        Me.Panel25.PerformLayout()
        Me.Panel22.ResumeLayout(False)
        Me.Panel22.PerformLayout()
        Me.Panel21.ResumeLayout(False)
        Me.Panel21.PerformLayout()
        Me.Panel20.ResumeLayout(False)
        Me.Panel20.PerformLayout()
        Me.Panel39.ResumeLayout(False)
        Me.Panel39.PerformLayout()
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.Panel23.ResumeLayout(False)
        Me.Panel23.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.TopPanel.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel41.ResumeLayout(False)
        Me.Panel41.PerformLayout()
        Me.Panel37.ResumeLayout(False)
        Me.Panel37.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel38.ResumeLayout(False)
        Me.Panel38.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

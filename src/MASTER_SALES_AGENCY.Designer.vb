Partial Class MASTER_SALES_AGENCY
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle73 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle74 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle75 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle76 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle77 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle78 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle79 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle80 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle81 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle82 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle83 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle85 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle86 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle87 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.CMsOPtion = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BTNBarcodePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BTNSaveTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditProduct = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CMSDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CenterPanel = New System.Windows.Forms.Panel()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.PGrid = New MyDataGridView()
        Me.DataGridViewTextBoxColumn70 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn71 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn72 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn73 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn74 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn75 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn76 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn77 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn78 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn79 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn80 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn81 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn82 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn83 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn84 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn85 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn86 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn87 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn88 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn89 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn90 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn91 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn92 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn93 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn94 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn95 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn96 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn97 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn98 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn99 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn100 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn101 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn102 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn103 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn104 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn105 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn106 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn107 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn108 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn109 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn110 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn111 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TopPanel = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.LStatus = New System.Windows.Forms.Label()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.BTNSearch = New System.Windows.Forms.Label()
        Me.BTN_Refresh = New System.Windows.Forms.Label()
        Me.BTNCancel = New System.Windows.Forms.Label()
        Me.BTNPrint = New System.Windows.Forms.Label()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BTN_Purchaseorder = New System.Windows.Forms.ToolStripMenuItem()
        Me.BTN_Materialreceipt = New System.Windows.Forms.ToolStripMenuItem()
        Me.BTN_Estimateamount = New System.Windows.Forms.ToolStripMenuItem()
        Me.BTN_Templateupdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.BTNReprint = New System.Windows.Forms.Label()
        Me.BTNDELETE = New System.Windows.Forms.Label()
        Me.BTNSave = New System.Windows.Forms.Label()
        Me.BTNNew = New System.Windows.Forms.Label()
        Me.Panel37 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ErrorLable = New System.Windows.Forms.Label()
        Me.Panel42 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.CGrid = New MyDataGridView()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.TInvoice = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.LAcccountinformation = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.TAccount = New System.Windows.Forms.Label()
        Me.LAccount = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel35 = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.UnitqtyLBL = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LQty = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.FreeQuantityLBL = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.LDiscount = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Panel33 = New System.Windows.Forms.Panel()
        Me.LTax = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.LFreeQty = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.LGross = New System.Windows.Forms.Label()
        Me.LMrpValue = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.LNetAmount = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.LDiscount_II = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.NetchargeLBL = New System.Windows.Forms.Label()
        Me.BTNNetcharges = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.LInvoiceamount = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.LInvoicevalue = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.PVoucherPanel = New System.Windows.Forms.Panel()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.Salestype = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.LBalance = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PBalance = New System.Windows.Forms.Panel()
        Me.LBAmount = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PRefund = New System.Windows.Forms.Panel()
        Me.LLastInvoice = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.TDate = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Panel38 = New System.Windows.Forms.Panel()
        Me.TPricelist = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Panel36 = New System.Windows.Forms.Panel()
        Me.PPoints = New System.Windows.Forms.Panel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.LPoint1 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.TMessage = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Company = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Barcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Quantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LOCATION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BALANCEQTY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CODE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SalesRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Inclrate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MRPRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Package = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FreeProductQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Deductionrate1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Deductionamount1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Weight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Deductionrate2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Deductionamount2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Weightscale = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExDuty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExDutyAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Variance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderDeliveryVNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Gross = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Othercostrate1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.othercostrate2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Othercostamount1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.othercostamount2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TAXAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NetAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BSize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BColor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BStyle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BPattern = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Remarks1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BWeight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BENEFIT = New cynetra.NoEnterColumn()
        Me.Product = New cynetra.NoEnterColumn()
        Me.BatchNO = New cynetra.NoEnterColumn()
        Me.Unit = New cynetra.NoEnterColumn()
        Me.PRICELIST = New cynetra.NoEnterColumn()
        Me.FreeProduct = New cynetra.NoEnterColumn()
        Me.TAX = New cynetra.NoEnterColumn()
        Me.Salesman = New cynetra.NoEnterColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn54 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn55 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn56 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn57 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn58 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn59 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn60 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn61 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn62 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn63 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn64 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn65 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn66 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn67 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn68 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn69 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.CMsOPtion.SuspendLayout()
        Me.CenterPanel.SuspendLayout()
        Me.Panel29.SuspendLayout()
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel27.SuspendLayout()
        Me.Panel28.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel37.SuspendLayout()
        Me.Panel42.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.CGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel26.SuspendLayout()
        Me.Panel33.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.PVoucherPanel.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.PBalance.SuspendLayout()
        Me.PRefund.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel38.SuspendLayout()
        Me.Panel36.SuspendLayout()
        Me.PPoints.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 44.4!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.6!))
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(91, 3)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(106, 22)
        Me.TextBox1.TabIndex = 22
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(3, 3)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(107, 22)
        Me.TextBox2.TabIndex = 21
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 44.4!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel8.TabIndex = 0
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 44.4!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel9.TabIndex = 0
        '
        'Panel17
        '
        Me.Panel17.Location = New System.Drawing.Point(0, 0)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(200, 100)
        Me.Panel17.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label16, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(3, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 100)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "F_Qty"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(71, 3)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(121, 22)
        Me.TextBox3.TabIndex = 10
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CMsOPtion
        '
        Me.CMsOPtion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BTNBarcodePrint, Me.ToolStripSeparator1, Me.BTNSaveTemplate, Me.ToolStripSeparator4, Me.EditProduct, Me.EditBatch, Me.ToolStripSeparator2, Me.CMSDelete, Me.ToolStripSeparator3})
        Me.CMsOPtion.Name = "Goto_CMS"
        Me.CMsOPtion.Size = New System.Drawing.Size(146, 138)
        '
        'BTNBarcodePrint
        '
        Me.BTNBarcodePrint.Name = "BTNBarcodePrint"
        Me.BTNBarcodePrint.Size = New System.Drawing.Size(145, 22)
        Me.BTNBarcodePrint.Text = "Barcode Print"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(142, 6)
        '
        'BTNSaveTemplate
        '
        Me.BTNSaveTemplate.Name = "BTNSaveTemplate"
        Me.BTNSaveTemplate.Size = New System.Drawing.Size(145, 22)
        Me.BTNSaveTemplate.Text = "Template"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(142, 6)
        '
        'EditProduct
        '
        Me.EditProduct.Name = "EditProduct"
        Me.EditProduct.Size = New System.Drawing.Size(145, 22)
        Me.EditProduct.Text = "Edit Product"
        '
        'EditBatch
        '
        Me.EditBatch.Name = "EditBatch"
        Me.EditBatch.Size = New System.Drawing.Size(145, 22)
        Me.EditBatch.Text = "Edit Batch"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(142, 6)
        '
        'CMSDelete
        '
        Me.CMSDelete.Name = "CMSDelete"
        Me.CMSDelete.Size = New System.Drawing.Size(145, 22)
        Me.CMSDelete.Text = "DELETE"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(142, 6)
        '
        'CenterPanel
        '
        Me.CenterPanel.AutoSize = True
        Me.CenterPanel.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.CenterPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CenterPanel.Controls.Add(Me.Panel29)
        Me.CenterPanel.Controls.Add(Me.Panel7)
        Me.CenterPanel.Controls.Add(Me.TopPanel)
        Me.CenterPanel.Controls.Add(Me.Panel42)
        Me.CenterPanel.Controls.Add(Me.Panel4)
        Me.CenterPanel.Controls.Add(Me.Panel1)
        Me.CenterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CenterPanel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CenterPanel.Location = New System.Drawing.Point(0, 0)
        Me.CenterPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.CenterPanel.Name = "CenterPanel"
        Me.CenterPanel.Size = New System.Drawing.Size(1146, 743)
        Me.CenterPanel.TabIndex = 45
        '
        'Panel29
        '
        Me.Panel29.Controls.Add(Me.PGrid)
        Me.Panel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel29.Location = New System.Drawing.Point(5, 77)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(837, 666)
        Me.Panel29.TabIndex = 142
        '
        'PGrid
        '
        Me.PGrid.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.PGrid.AllowUserToAddRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightYellow
        Me.PGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.PGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.PGrid.BackgroundColor = System.Drawing.Color.Bisque
        Me.PGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle37.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle37.ForeColor = System.Drawing.Color.Brown
        DataGridViewCellStyle37.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle37.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle37.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle37
        Me.PGrid.ColumnHeadersHeight = 33
        Me.PGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CID, Me.PID, Me.Company, Me.Barcode, Me.BENEFIT, Me.Product, Me.BatchNO, Me.Unit, Me.Quantity, Me.PRICELIST, Me.UnitQty, Me.PurchaseRate, Me.LOCATION, Me.BALANCEQTY, Me.CODE, Me.SalesRate, Me.Inclrate, Me.MRPRate, Me.Package, Me.FreeProduct, Me.FreeProductQty, Me.DiscountRate, Me.DiscountAmount, Me.Deductionrate1, Me.Deductionamount1, Me.Weight, Me.Deductionrate2, Me.Deductionamount2, Me.Weightscale, Me.Description, Me.ExDuty, Me.ExDutyAmount, Me.Variance, Me.OrderDeliveryVNo, Me.Gross, Me.Othercostrate1, Me.othercostrate2, Me.Othercostamount1, Me.othercostamount2, Me.TAX, Me.TAXAmount, Me.NetAmount, Me.Salesman, Me.BSize, Me.BColor, Me.BStyle, Me.BPattern, Me.Remarks1, Me.BDescription, Me.BWeight})
        Me.PGrid.ContextMenuStrip = Me.CMsOPtion
        Me.PGrid.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PGrid.GridColor = System.Drawing.Color.SteelBlue
        Me.PGrid.Location = New System.Drawing.Point(0, 0)
        Me.PGrid.Name = "PGrid"
        Me.PGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle38.BackColor = System.Drawing.Color.Azure
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle38.ForeColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle38
        Me.PGrid.RowHeadersWidth = 50
        DataGridViewCellStyle39.BackColor = System.Drawing.Color.LightCyan
        Me.PGrid.RowsDefaultCellStyle = DataGridViewCellStyle39
        Me.PGrid.RowTemplate.Height = 28
        Me.PGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PGrid.Size = New System.Drawing.Size(837, 666)
        Me.PGrid.TabIndex = 131
        '
        'DataGridViewTextBoxColumn70
        '
        DataGridViewCellStyle40.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn70.DefaultCellStyle = DataGridViewCellStyle40
        Me.DataGridViewTextBoxColumn70.HeaderText = "CID"
        Me.DataGridViewTextBoxColumn70.Name = "DataGridViewTextBoxColumn70"
        Me.DataGridViewTextBoxColumn70.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn70.Visible = False
        '
        'DataGridViewTextBoxColumn71
        '
        DataGridViewCellStyle41.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn71.DefaultCellStyle = DataGridViewCellStyle41
        Me.DataGridViewTextBoxColumn71.HeaderText = "PID"
        Me.DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        Me.DataGridViewTextBoxColumn71.Visible = False
        '
        'DataGridViewTextBoxColumn72
        '
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle42.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn72.DefaultCellStyle = DataGridViewCellStyle42
        Me.DataGridViewTextBoxColumn72.HeaderText = "COMPANY"
        Me.DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        Me.DataGridViewTextBoxColumn72.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn73
        '
        DataGridViewCellStyle43.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn73.DefaultCellStyle = DataGridViewCellStyle43
        Me.DataGridViewTextBoxColumn73.HeaderText = "BARCODE"
        Me.DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        '
        'DataGridViewTextBoxColumn74
        '
        Me.DataGridViewTextBoxColumn74.DataPropertyName = "1"
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle44.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn74.DefaultCellStyle = DataGridViewCellStyle44
        Me.DataGridViewTextBoxColumn74.HeaderText = "QTY"
        Me.DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        Me.DataGridViewTextBoxColumn74.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn75
        '
        Me.DataGridViewTextBoxColumn75.DataPropertyName = "1"
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle46.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn75.DefaultCellStyle = DataGridViewCellStyle46
        Me.DataGridViewTextBoxColumn75.HeaderText = "UNITQTY"
        Me.DataGridViewTextBoxColumn75.Name = "DataGridViewTextBoxColumn75"
        '
        'DataGridViewTextBoxColumn76
        '
        Me.DataGridViewTextBoxColumn76.DataPropertyName = "1"
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle45.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn76.DefaultCellStyle = DataGridViewCellStyle45
        Me.DataGridViewTextBoxColumn76.HeaderText = "PurchaseRate"
        Me.DataGridViewTextBoxColumn76.Name = "DataGridViewTextBoxColumn76"
        Me.DataGridViewTextBoxColumn76.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn76.Visible = False
        '
        'DataGridViewTextBoxColumn77
        '
        DataGridViewCellStyle47.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn77.DefaultCellStyle = DataGridViewCellStyle47
        Me.DataGridViewTextBoxColumn77.HeaderText = "LOCATION"
        Me.DataGridViewTextBoxColumn77.Name = "DataGridViewTextBoxColumn77"
        '
        'DataGridViewTextBoxColumn78
        '
        DataGridViewCellStyle48.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn78.DefaultCellStyle = DataGridViewCellStyle48
        Me.DataGridViewTextBoxColumn78.HeaderText = "BALANCE"
        Me.DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        '
        'DataGridViewTextBoxColumn79
        '
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle49.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn79.DefaultCellStyle = DataGridViewCellStyle49
        Me.DataGridViewTextBoxColumn79.HeaderText = "CODE"
        Me.DataGridViewTextBoxColumn79.Name = "DataGridViewTextBoxColumn79"
        Me.DataGridViewTextBoxColumn79.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn80
        '
        Me.DataGridViewTextBoxColumn80.DataPropertyName = "1"
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle50.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn80.DefaultCellStyle = DataGridViewCellStyle50
        Me.DataGridViewTextBoxColumn80.HeaderText = "RATE"
        Me.DataGridViewTextBoxColumn80.Name = "DataGridViewTextBoxColumn80"
        Me.DataGridViewTextBoxColumn80.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn81
        '
        Me.DataGridViewTextBoxColumn81.HeaderText = "Inclrate"
        Me.DataGridViewTextBoxColumn81.Name = "DataGridViewTextBoxColumn81"
        '
        'DataGridViewTextBoxColumn82
        '
        Me.DataGridViewTextBoxColumn82.DataPropertyName = "1"
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle51.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn82.DefaultCellStyle = DataGridViewCellStyle51
        Me.DataGridViewTextBoxColumn82.HeaderText = "MRP"
        Me.DataGridViewTextBoxColumn82.Name = "DataGridViewTextBoxColumn82"
        Me.DataGridViewTextBoxColumn82.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn83
        '
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn83.DefaultCellStyle = DataGridViewCellStyle52
        Me.DataGridViewTextBoxColumn83.HeaderText = "PACKAGE"
        Me.DataGridViewTextBoxColumn83.Name = "DataGridViewTextBoxColumn83"
        Me.DataGridViewTextBoxColumn83.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn84
        '
        Me.DataGridViewTextBoxColumn84.DataPropertyName = "0"
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle53.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn84.DefaultCellStyle = DataGridViewCellStyle53
        Me.DataGridViewTextBoxColumn84.HeaderText = "FREE"
        Me.DataGridViewTextBoxColumn84.Name = "DataGridViewTextBoxColumn84"
        Me.DataGridViewTextBoxColumn84.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn85
        '
        Me.DataGridViewTextBoxColumn85.DataPropertyName = "0"
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle54.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn85.DefaultCellStyle = DataGridViewCellStyle54
        Me.DataGridViewTextBoxColumn85.HeaderText = "DISC%"
        Me.DataGridViewTextBoxColumn85.Name = "DataGridViewTextBoxColumn85"
        Me.DataGridViewTextBoxColumn85.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn86
        '
        Me.DataGridViewTextBoxColumn86.DataPropertyName = "0"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn86.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn86.HeaderText = "DISC"
        Me.DataGridViewTextBoxColumn86.Name = "DataGridViewTextBoxColumn86"
        Me.DataGridViewTextBoxColumn86.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn87
        '
        Me.DataGridViewTextBoxColumn87.HeaderText = "Deductionrate1"
        Me.DataGridViewTextBoxColumn87.Name = "DataGridViewTextBoxColumn87"
        '
        'DataGridViewTextBoxColumn88
        '
        Me.DataGridViewTextBoxColumn88.HeaderText = "Deductionamount1"
        Me.DataGridViewTextBoxColumn88.Name = "DataGridViewTextBoxColumn88"
        '
        'DataGridViewTextBoxColumn89
        '
        Me.DataGridViewTextBoxColumn89.HeaderText = "Weight"
        Me.DataGridViewTextBoxColumn89.Name = "DataGridViewTextBoxColumn89"
        '
        'DataGridViewTextBoxColumn90
        '
        Me.DataGridViewTextBoxColumn90.HeaderText = "Deductionrate2"
        Me.DataGridViewTextBoxColumn90.Name = "DataGridViewTextBoxColumn90"
        '
        'DataGridViewTextBoxColumn91
        '
        Me.DataGridViewTextBoxColumn91.HeaderText = "Deductionamount2"
        Me.DataGridViewTextBoxColumn91.Name = "DataGridViewTextBoxColumn91"
        '
        'DataGridViewTextBoxColumn92
        '
        Me.DataGridViewTextBoxColumn92.HeaderText = "Weightscale"
        Me.DataGridViewTextBoxColumn92.Name = "DataGridViewTextBoxColumn92"
        '
        'DataGridViewTextBoxColumn93
        '
        Me.DataGridViewTextBoxColumn93.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn93.Name = "DataGridViewTextBoxColumn93"
        '
        'DataGridViewTextBoxColumn94
        '
        Me.DataGridViewTextBoxColumn94.HeaderText = "ExDuty"
        Me.DataGridViewTextBoxColumn94.Name = "DataGridViewTextBoxColumn94"
        '
        'DataGridViewTextBoxColumn95
        '
        Me.DataGridViewTextBoxColumn95.HeaderText = "ExDutyAmount"
        Me.DataGridViewTextBoxColumn95.Name = "DataGridViewTextBoxColumn95"
        '
        'DataGridViewTextBoxColumn96
        '
        Me.DataGridViewTextBoxColumn96.DataPropertyName = "0"
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn96.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn96.HeaderText = "Variance"
        Me.DataGridViewTextBoxColumn96.Name = "DataGridViewTextBoxColumn96"
        '
        'DataGridViewTextBoxColumn97
        '
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn97.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn97.HeaderText = "OrderVNo"
        Me.DataGridViewTextBoxColumn97.Name = "DataGridViewTextBoxColumn97"
        '
        'DataGridViewTextBoxColumn98
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn98.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn98.HeaderText = "GROSS"
        Me.DataGridViewTextBoxColumn98.Name = "DataGridViewTextBoxColumn98"
        Me.DataGridViewTextBoxColumn98.ToolTipText = "0"
        '
        'DataGridViewTextBoxColumn99
        '
        Me.DataGridViewTextBoxColumn99.HeaderText = "Othercostrate1"
        Me.DataGridViewTextBoxColumn99.Name = "DataGridViewTextBoxColumn99"
        '
        'DataGridViewTextBoxColumn100
        '
        Me.DataGridViewTextBoxColumn100.HeaderText = "othercostrate2"
        Me.DataGridViewTextBoxColumn100.Name = "DataGridViewTextBoxColumn100"
        '
        'DataGridViewTextBoxColumn101
        '
        Me.DataGridViewTextBoxColumn101.HeaderText = "Othercostamount1"
        Me.DataGridViewTextBoxColumn101.Name = "DataGridViewTextBoxColumn101"
        '
        'DataGridViewTextBoxColumn102
        '
        Me.DataGridViewTextBoxColumn102.HeaderText = "othercostamount2"
        Me.DataGridViewTextBoxColumn102.Name = "DataGridViewTextBoxColumn102"
        '
        'DataGridViewTextBoxColumn103
        '
        Me.DataGridViewTextBoxColumn103.DataPropertyName = "1"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn103.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn103.HeaderText = "TAXAmount"
        Me.DataGridViewTextBoxColumn103.Name = "DataGridViewTextBoxColumn103"
        '
        'DataGridViewTextBoxColumn104
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn104.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn104.HeaderText = "NETAMOUNT"
        Me.DataGridViewTextBoxColumn104.Name = "DataGridViewTextBoxColumn104"
        Me.DataGridViewTextBoxColumn104.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn105
        '
        Me.DataGridViewTextBoxColumn105.HeaderText = "Size"
        Me.DataGridViewTextBoxColumn105.Name = "DataGridViewTextBoxColumn105"
        '
        'DataGridViewTextBoxColumn106
        '
        Me.DataGridViewTextBoxColumn106.HeaderText = "Color"
        Me.DataGridViewTextBoxColumn106.Name = "DataGridViewTextBoxColumn106"
        '
        'DataGridViewTextBoxColumn107
        '
        Me.DataGridViewTextBoxColumn107.HeaderText = "Style"
        Me.DataGridViewTextBoxColumn107.Name = "DataGridViewTextBoxColumn107"
        '
        'DataGridViewTextBoxColumn108
        '
        Me.DataGridViewTextBoxColumn108.HeaderText = "Pattern"
        Me.DataGridViewTextBoxColumn108.Name = "DataGridViewTextBoxColumn108"
        '
        'DataGridViewTextBoxColumn109
        '
        Me.DataGridViewTextBoxColumn109.HeaderText = "Remarks1"
        Me.DataGridViewTextBoxColumn109.Name = "DataGridViewTextBoxColumn109"
        '
        'DataGridViewTextBoxColumn110
        '
        Me.DataGridViewTextBoxColumn110.HeaderText = "BDescription"
        Me.DataGridViewTextBoxColumn110.Name = "DataGridViewTextBoxColumn110"
        '
        'DataGridViewTextBoxColumn111
        '
        Me.DataGridViewTextBoxColumn111.HeaderText = "BWeight"
        Me.DataGridViewTextBoxColumn111.Name = "DataGridViewTextBoxColumn111"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(5, 72)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(837, 5)
        Me.Panel7.TabIndex = 140
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 15)
        Me.Label2.TabIndex = 56
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TopPanel
        '
        Me.TopPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.TopPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TopPanel.Controls.Add(Me.Panel6)
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.Location = New System.Drawing.Point(5, 0)
        Me.TopPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.TopPanel.Name = "TopPanel"
        Me.TopPanel.Size = New System.Drawing.Size(837, 72)
        Me.TopPanel.TabIndex = 138
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.Panel5)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(837, 72)
        Me.Panel6.TabIndex = 48
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.BackgroundImage = My.Resources.Resources.mnu_back_2
        Me.Panel5.Controls.Add(Me.LStatus)
        Me.Panel5.Controls.Add(Me.Panel27)
        Me.Panel5.Controls.Add(Me.BTNSearch)
        Me.Panel5.Controls.Add(Me.BTN_Refresh)
        Me.Panel5.Controls.Add(Me.BTNCancel)
        Me.Panel5.Controls.Add(Me.BTNPrint)
        Me.Panel5.Controls.Add(Me.Panel28)
        Me.Panel5.Controls.Add(Me.Panel16)
        Me.Panel5.Controls.Add(Me.BTNReprint)
        Me.Panel5.Controls.Add(Me.BTNDELETE)
        Me.Panel5.Controls.Add(Me.BTNSave)
        Me.Panel5.Controls.Add(Me.BTNNew)
        Me.Panel5.Controls.Add(Me.Panel37)
        Me.Panel5.Controls.Add(Me.ErrorLable)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(837, 72)
        Me.Panel5.TabIndex = 0
        '
        'LStatus
        '
        Me.LStatus.BackColor = System.Drawing.Color.Transparent
        Me.LStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LStatus.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LStatus.ForeColor = System.Drawing.Color.Brown
        Me.LStatus.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LStatus.Location = New System.Drawing.Point(580, 5)
        Me.LStatus.Name = "LStatus"
        Me.LStatus.Size = New System.Drawing.Size(184, 67)
        Me.LStatus.TabIndex = 160
        Me.LStatus.Text = "Refresh"
        Me.LStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel27
        '
        Me.Panel27.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel27.Controls.Add(Me.Label20)
        Me.Panel27.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel27.Location = New System.Drawing.Point(575, 5)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(5, 67)
        Me.Panel27.TabIndex = 159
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
        'BTNSearch
        '
        Me.BTNSearch.BackColor = System.Drawing.Color.Transparent
        Me.BTNSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTNSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNSearch.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNSearch.ForeColor = System.Drawing.Color.Black
        Me.BTNSearch.Image = My.Resources.Resources.d_keyboard
        Me.BTNSearch.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNSearch.Location = New System.Drawing.Point(505, 5)
        Me.BTNSearch.Name = "BTNSearch"
        Me.BTNSearch.Size = New System.Drawing.Size(70, 67)
        Me.BTNSearch.TabIndex = 158
        Me.BTNSearch.Tag = "m10*"
        Me.BTNSearch.Text = "Searc(H)"
        Me.BTNSearch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.BTN_Refresh.Location = New System.Drawing.Point(420, 5)
        Me.BTN_Refresh.Name = "BTN_Refresh"
        Me.BTN_Refresh.Size = New System.Drawing.Size(85, 67)
        Me.BTN_Refresh.TabIndex = 157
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
        Me.BTNCancel.Location = New System.Drawing.Point(350, 5)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.Size = New System.Drawing.Size(70, 67)
        Me.BTNCancel.TabIndex = 156
        Me.BTNCancel.Tag = "m3*"
        Me.BTNCancel.Text = "Cance(L)"
        Me.BTNCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.BTNPrint.Location = New System.Drawing.Point(280, 5)
        Me.BTNPrint.Name = "BTNPrint"
        Me.BTNPrint.Size = New System.Drawing.Size(70, 67)
        Me.BTNPrint.TabIndex = 155
        Me.BTNPrint.Tag = "m3*"
        Me.BTNPrint.Text = "(P)rint"
        Me.BTNPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel28
        '
        Me.Panel28.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel28.Controls.Add(Me.Label53)
        Me.Panel28.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel28.Location = New System.Drawing.Point(764, 5)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(5, 67)
        Me.Panel28.TabIndex = 153
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label53.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label53.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label53.ForeColor = System.Drawing.Color.White
        Me.Label53.Location = New System.Drawing.Point(0, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(0, 15)
        Me.Label53.TabIndex = 56
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.MenuStrip1)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel16.Location = New System.Drawing.Point(769, 5)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(68, 67)
        Me.Panel16.TabIndex = 152
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(68, 67)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BTN_Purchaseorder, Me.BTN_Materialreceipt, Me.BTN_Estimateamount, Me.BTN_Templateupdate})
        Me.ToolsToolStripMenuItem.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.ToolsToolStripMenuItem.Image = My.Resources.Resources.unit
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(54, 63)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        Me.ToolsToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTN_Purchaseorder
        '
        Me.BTN_Purchaseorder.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.BTN_Purchaseorder.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Purchaseorder.Image = My.Resources.Resources.Right
        Me.BTN_Purchaseorder.Name = "BTN_Purchaseorder"
        Me.BTN_Purchaseorder.Size = New System.Drawing.Size(197, 22)
        Me.BTN_Purchaseorder.Text = "Purchase Order"
        '
        'BTN_Materialreceipt
        '
        Me.BTN_Materialreceipt.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.BTN_Materialreceipt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Materialreceipt.Image = My.Resources.Resources.Right
        Me.BTN_Materialreceipt.Name = "BTN_Materialreceipt"
        Me.BTN_Materialreceipt.Size = New System.Drawing.Size(197, 22)
        Me.BTN_Materialreceipt.Text = "Material Receipt"
        '
        'BTN_Estimateamount
        '
        Me.BTN_Estimateamount.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.BTN_Estimateamount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Estimateamount.Image = My.Resources.Resources.Right
        Me.BTN_Estimateamount.Name = "BTN_Estimateamount"
        Me.BTN_Estimateamount.Size = New System.Drawing.Size(197, 22)
        Me.BTN_Estimateamount.Text = "Estimateamount"
        '
        'BTN_Templateupdate
        '
        Me.BTN_Templateupdate.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.BTN_Templateupdate.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Templateupdate.Image = My.Resources.Resources.Right
        Me.BTN_Templateupdate.Name = "BTN_Templateupdate"
        Me.BTN_Templateupdate.Size = New System.Drawing.Size(197, 22)
        Me.BTN_Templateupdate.Text = "Update Templates"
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
        Me.BTNReprint.Location = New System.Drawing.Point(210, 5)
        Me.BTNReprint.Name = "BTNReprint"
        Me.BTNReprint.Size = New System.Drawing.Size(70, 67)
        Me.BTNReprint.TabIndex = 132
        Me.BTNReprint.Tag = "m3*"
        Me.BTNReprint.Text = "(R)e-Print"
        Me.BTNReprint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNReprint.Visible = False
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
        Me.BTNDELETE.Location = New System.Drawing.Point(140, 5)
        Me.BTNDELETE.Name = "BTNDELETE"
        Me.BTNDELETE.Size = New System.Drawing.Size(70, 67)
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
        Me.BTNSave.Location = New System.Drawing.Point(70, 5)
        Me.BTNSave.Name = "BTNSave"
        Me.BTNSave.Size = New System.Drawing.Size(70, 67)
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
        Me.BTNNew.Location = New System.Drawing.Point(0, 5)
        Me.BTNNew.Name = "BTNNew"
        Me.BTNNew.Size = New System.Drawing.Size(70, 67)
        Me.BTNNew.TabIndex = 127
        Me.BTNNew.Text = "(N)ew"
        Me.BTNNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel37
        '
        Me.Panel37.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel37.Controls.Add(Me.Label5)
        Me.Panel37.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel37.Location = New System.Drawing.Point(0, 0)
        Me.Panel37.Name = "Panel37"
        Me.Panel37.Size = New System.Drawing.Size(837, 5)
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
        Me.ErrorLable.Size = New System.Drawing.Size(837, 72)
        Me.ErrorLable.TabIndex = 64
        Me.ErrorLable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel42
        '
        Me.Panel42.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel42.Controls.Add(Me.Label7)
        Me.Panel42.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel42.Location = New System.Drawing.Point(0, 0)
        Me.Panel42.Name = "Panel42"
        Me.Panel42.Size = New System.Drawing.Size(5, 743)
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
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(842, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(5, 743)
        Me.Panel4.TabIndex = 45
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 15)
        Me.Label4.TabIndex = 56
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = My.Resources.Resources.mnu_back_3
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(847, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(299, 743)
        Me.Panel1.TabIndex = 40
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImage = My.Resources.Resources.mnu_back_3
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.Panel11)
        Me.Panel2.Controls.Add(Me.Panel10)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Controls.Add(Me.Panel12)
        Me.Panel2.Controls.Add(Me.Panel35)
        Me.Panel2.Controls.Add(Me.Panel13)
        Me.Panel2.Controls.Add(Me.Panel26)
        Me.Panel2.Controls.Add(Me.Panel33)
        Me.Panel2.Controls.Add(Me.Panel14)
        Me.Panel2.Controls.Add(Me.Panel15)
        Me.Panel2.Controls.Add(Me.Panel18)
        Me.Panel2.Controls.Add(Me.Panel19)
        Me.Panel2.Controls.Add(Me.Panel20)
        Me.Panel2.Controls.Add(Me.Panel23)
        Me.Panel2.Controls.Add(Me.Panel21)
        Me.Panel2.Controls.Add(Me.PVoucherPanel)
        Me.Panel2.Controls.Add(Me.Panel25)
        Me.Panel2.Controls.Add(Me.Panel38)
        Me.Panel2.Controls.Add(Me.Panel36)
        Me.Panel2.Controls.Add(Me.TMessage)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(299, 743)
        Me.Panel2.TabIndex = 46
        '
        'Panel11
        '
        Me.Panel11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.CGrid)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(0, 111)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(299, 226)
        Me.Panel11.TabIndex = 430
        '
        'CGrid
        '
        Me.CGrid.AccessibleDescription = "212, 232, 252"
        Me.CGrid.AllowUserToAddRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.LightYellow
        Me.CGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.CGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.CGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.CGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Brown
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.CGrid.ColumnHeadersHeight = 25
        Me.CGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.CGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CGrid.GridColor = System.Drawing.Color.SteelBlue
        Me.CGrid.Location = New System.Drawing.Point(0, 0)
        Me.CGrid.Name = "CGrid"
        Me.CGrid.ReadOnly = True
        Me.CGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Bisque
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.CGrid.RowHeadersVisible = False
        Me.CGrid.RowHeadersWidth = 60
        Me.CGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.LightCyan
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.Goldenrod
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        Me.CGrid.RowsDefaultCellStyle = DataGridViewCellStyle11
        Me.CGrid.RowTemplate.Height = 20
        Me.CGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CGrid.Size = New System.Drawing.Size(297, 224)
        Me.CGrid.TabIndex = 142
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel10.Controls.Add(Me.TInvoice)
        Me.Panel10.Controls.Add(Me.Label10)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 74)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(299, 37)
        Me.Panel10.TabIndex = 429
        '
        'TInvoice
        '
        Me.TInvoice.BackColor = System.Drawing.Color.Transparent
        Me.TInvoice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TInvoice.Font = New System.Drawing.Font("Arial Rounded MT Bold", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TInvoice.ForeColor = System.Drawing.Color.White
        Me.TInvoice.Location = New System.Drawing.Point(0, 0)
        Me.TInvoice.Name = "TInvoice"
        Me.TInvoice.Size = New System.Drawing.Size(299, 37)
        Me.TInvoice.TabIndex = 71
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
        Me.Panel8.BackgroundImage = My.Resources.Resources.mnu_back_2
        Me.Panel8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel8.Controls.Add(Me.LAcccountinformation)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 20)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(299, 54)
        Me.Panel8.TabIndex = 428
        '
        'LAcccountinformation
        '
        Me.LAcccountinformation.BackColor = System.Drawing.Color.Transparent
        Me.LAcccountinformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LAcccountinformation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LAcccountinformation.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LAcccountinformation.ForeColor = System.Drawing.Color.Black
        Me.LAcccountinformation.Location = New System.Drawing.Point(0, 0)
        Me.LAcccountinformation.Name = "LAcccountinformation"
        Me.LAcccountinformation.Size = New System.Drawing.Size(299, 54)
        Me.LAcccountinformation.TabIndex = 144
        Me.LAcccountinformation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel12.Controls.Add(Me.TAccount)
        Me.Panel12.Controls.Add(Me.LAccount)
        Me.Panel12.Controls.Add(Me.Label9)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(299, 20)
        Me.Panel12.TabIndex = 427
        '
        'TAccount
        '
        Me.TAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TAccount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TAccount.ForeColor = System.Drawing.Color.White
        Me.TAccount.Location = New System.Drawing.Point(109, 0)
        Me.TAccount.Name = "TAccount"
        Me.TAccount.Size = New System.Drawing.Size(190, 20)
        Me.TAccount.TabIndex = 70
        Me.TAccount.Text = "CASH IN HAND"
        Me.TAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LAccount
        '
        Me.LAccount.Dock = System.Windows.Forms.DockStyle.Left
        Me.LAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LAccount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LAccount.ForeColor = System.Drawing.Color.White
        Me.LAccount.Location = New System.Drawing.Point(0, 0)
        Me.LAccount.Name = "LAccount"
        Me.LAccount.Size = New System.Drawing.Size(109, 20)
        Me.LAccount.TabIndex = 69
        Me.LAccount.Text = "(F7):Customer:"
        Me.LAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'Panel35
        '
        Me.Panel35.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel35.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel35.Location = New System.Drawing.Point(0, 337)
        Me.Panel35.Name = "Panel35"
        Me.Panel35.Size = New System.Drawing.Size(299, 10)
        Me.Panel35.TabIndex = 426
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.Transparent
        Me.Panel13.Controls.Add(Me.UnitqtyLBL)
        Me.Panel13.Controls.Add(Me.Label13)
        Me.Panel13.Controls.Add(Me.LQty)
        Me.Panel13.Controls.Add(Me.Label28)
        Me.Panel13.Controls.Add(Me.Label17)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel13.Location = New System.Drawing.Point(0, 347)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(299, 20)
        Me.Panel13.TabIndex = 425
        '
        'UnitqtyLBL
        '
        Me.UnitqtyLBL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnitqtyLBL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UnitqtyLBL.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitqtyLBL.ForeColor = System.Drawing.Color.Black
        Me.UnitqtyLBL.Location = New System.Drawing.Point(213, 0)
        Me.UnitqtyLBL.Name = "UnitqtyLBL"
        Me.UnitqtyLBL.Size = New System.Drawing.Size(86, 20)
        Me.UnitqtyLBL.TabIndex = 78
        Me.UnitqtyLBL.Text = "0.00"
        Me.UnitqtyLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label13.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(172, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 20)
        Me.Label13.TabIndex = 77
        Me.Label13.Text = "Unit:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LQty
        '
        Me.LQty.Dock = System.Windows.Forms.DockStyle.Left
        Me.LQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LQty.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LQty.ForeColor = System.Drawing.Color.Black
        Me.LQty.Location = New System.Drawing.Point(76, 0)
        Me.LQty.Name = "LQty"
        Me.LQty.Size = New System.Drawing.Size(96, 20)
        Me.LQty.TabIndex = 76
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
        Me.Label28.Size = New System.Drawing.Size(76, 20)
        Me.Label28.TabIndex = 75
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
        'Panel26
        '
        Me.Panel26.BackColor = System.Drawing.Color.Transparent
        Me.Panel26.Controls.Add(Me.FreeQuantityLBL)
        Me.Panel26.Controls.Add(Me.Label48)
        Me.Panel26.Controls.Add(Me.LDiscount)
        Me.Panel26.Controls.Add(Me.Label51)
        Me.Panel26.Controls.Add(Me.Label52)
        Me.Panel26.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel26.Location = New System.Drawing.Point(0, 367)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(299, 20)
        Me.Panel26.TabIndex = 424
        '
        'FreeQuantityLBL
        '
        Me.FreeQuantityLBL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FreeQuantityLBL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FreeQuantityLBL.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FreeQuantityLBL.ForeColor = System.Drawing.Color.Black
        Me.FreeQuantityLBL.Location = New System.Drawing.Point(213, 0)
        Me.FreeQuantityLBL.Name = "FreeQuantityLBL"
        Me.FreeQuantityLBL.Size = New System.Drawing.Size(86, 20)
        Me.FreeQuantityLBL.TabIndex = 78
        Me.FreeQuantityLBL.Text = "0.00"
        Me.FreeQuantityLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label48
        '
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label48.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label48.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(172, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(41, 20)
        Me.Label48.TabIndex = 77
        Me.Label48.Text = "Free:"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LDiscount
        '
        Me.LDiscount.Dock = System.Windows.Forms.DockStyle.Left
        Me.LDiscount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LDiscount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LDiscount.ForeColor = System.Drawing.Color.Black
        Me.LDiscount.Location = New System.Drawing.Point(76, 0)
        Me.LDiscount.Name = "LDiscount"
        Me.LDiscount.Size = New System.Drawing.Size(96, 20)
        Me.LDiscount.TabIndex = 76
        Me.LDiscount.Text = "0.00"
        Me.LDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label51
        '
        Me.Label51.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label51.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label51.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Location = New System.Drawing.Point(0, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(76, 20)
        Me.Label51.TabIndex = 72
        Me.Label51.Text = "Discount:"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'Panel33
        '
        Me.Panel33.BackColor = System.Drawing.Color.Transparent
        Me.Panel33.Controls.Add(Me.LTax)
        Me.Panel33.Controls.Add(Me.Label25)
        Me.Panel33.Controls.Add(Me.LFreeQty)
        Me.Panel33.Controls.Add(Me.Label33)
        Me.Panel33.Controls.Add(Me.Label34)
        Me.Panel33.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel33.Location = New System.Drawing.Point(0, 387)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Size = New System.Drawing.Size(299, 20)
        Me.Panel33.TabIndex = 423
        '
        'LTax
        '
        Me.LTax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LTax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LTax.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTax.ForeColor = System.Drawing.Color.Black
        Me.LTax.Location = New System.Drawing.Point(213, 0)
        Me.LTax.Name = "LTax"
        Me.LTax.Size = New System.Drawing.Size(86, 20)
        Me.LTax.TabIndex = 81
        Me.LTax.Text = "0.00"
        Me.LTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label25.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(172, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(41, 20)
        Me.Label25.TabIndex = 80
        Me.Label25.Text = "Tax:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LFreeQty
        '
        Me.LFreeQty.Dock = System.Windows.Forms.DockStyle.Left
        Me.LFreeQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LFreeQty.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LFreeQty.ForeColor = System.Drawing.Color.Black
        Me.LFreeQty.Location = New System.Drawing.Point(76, 0)
        Me.LFreeQty.Name = "LFreeQty"
        Me.LFreeQty.Size = New System.Drawing.Size(96, 20)
        Me.LFreeQty.TabIndex = 79
        Me.LFreeQty.Text = "0.00"
        Me.LFreeQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label33.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(0, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(76, 20)
        Me.Label33.TabIndex = 72
        Me.Label33.Text = "Free:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label34.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(0, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(0, 15)
        Me.Label34.TabIndex = 56
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel14.Location = New System.Drawing.Point(0, 407)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(299, 10)
        Me.Panel14.TabIndex = 422
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.Transparent
        Me.Panel15.Controls.Add(Me.LGross)
        Me.Panel15.Controls.Add(Me.LMrpValue)
        Me.Panel15.Controls.Add(Me.Label23)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel15.Location = New System.Drawing.Point(0, 417)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(299, 20)
        Me.Panel15.TabIndex = 421
        '
        'LGross
        '
        Me.LGross.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LGross.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LGross.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!)
        Me.LGross.ForeColor = System.Drawing.Color.Black
        Me.LGross.Location = New System.Drawing.Point(134, 0)
        Me.LGross.Name = "LGross"
        Me.LGross.Size = New System.Drawing.Size(165, 20)
        Me.LGross.TabIndex = 73
        Me.LGross.Text = "0.00"
        Me.LGross.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LMrpValue
        '
        Me.LMrpValue.Dock = System.Windows.Forms.DockStyle.Left
        Me.LMrpValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LMrpValue.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LMrpValue.ForeColor = System.Drawing.Color.Black
        Me.LMrpValue.Location = New System.Drawing.Point(0, 0)
        Me.LMrpValue.Name = "LMrpValue"
        Me.LMrpValue.Size = New System.Drawing.Size(134, 20)
        Me.LMrpValue.TabIndex = 72
        Me.LMrpValue.Text = "Gross:"
        Me.LMrpValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.Color.Transparent
        Me.Panel18.Controls.Add(Me.LNetAmount)
        Me.Panel18.Controls.Add(Me.Label46)
        Me.Panel18.Controls.Add(Me.Label26)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel18.Location = New System.Drawing.Point(0, 437)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(299, 20)
        Me.Panel18.TabIndex = 420
        '
        'LNetAmount
        '
        Me.LNetAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LNetAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LNetAmount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LNetAmount.ForeColor = System.Drawing.Color.Black
        Me.LNetAmount.Location = New System.Drawing.Point(134, 0)
        Me.LNetAmount.Name = "LNetAmount"
        Me.LNetAmount.Size = New System.Drawing.Size(165, 20)
        Me.LNetAmount.TabIndex = 72
        Me.LNetAmount.Text = "0.00"
        Me.LNetAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label46.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label46.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.Location = New System.Drawing.Point(0, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(134, 20)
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
        'Panel19
        '
        Me.Panel19.BackColor = System.Drawing.Color.Transparent
        Me.Panel19.Controls.Add(Me.LDiscount_II)
        Me.Panel19.Controls.Add(Me.Label1)
        Me.Panel19.Controls.Add(Me.Label3)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel19.Location = New System.Drawing.Point(0, 457)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(299, 20)
        Me.Panel19.TabIndex = 419
        '
        'LDiscount_II
        '
        Me.LDiscount_II.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LDiscount_II.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LDiscount_II.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LDiscount_II.ForeColor = System.Drawing.Color.Blue
        Me.LDiscount_II.Location = New System.Drawing.Point(134, 0)
        Me.LDiscount_II.Name = "LDiscount_II"
        Me.LDiscount_II.Size = New System.Drawing.Size(165, 20)
        Me.LDiscount_II.TabIndex = 74
        Me.LDiscount_II.Text = "0.00"
        Me.LDiscount_II.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 20)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "(F9)    Disc_II:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'Panel20
        '
        Me.Panel20.BackColor = System.Drawing.Color.Transparent
        Me.Panel20.Controls.Add(Me.NetchargeLBL)
        Me.Panel20.Controls.Add(Me.BTNNetcharges)
        Me.Panel20.Controls.Add(Me.Label32)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel20.Location = New System.Drawing.Point(0, 477)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(299, 20)
        Me.Panel20.TabIndex = 418
        '
        'NetchargeLBL
        '
        Me.NetchargeLBL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NetchargeLBL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NetchargeLBL.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetchargeLBL.ForeColor = System.Drawing.Color.Blue
        Me.NetchargeLBL.Location = New System.Drawing.Point(134, 0)
        Me.NetchargeLBL.Name = "NetchargeLBL"
        Me.NetchargeLBL.Size = New System.Drawing.Size(165, 20)
        Me.NetchargeLBL.TabIndex = 74
        Me.NetchargeLBL.Text = "0.00"
        Me.NetchargeLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTNNetcharges
        '
        Me.BTNNetcharges.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNNetcharges.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTNNetcharges.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNNetcharges.ForeColor = System.Drawing.Color.Black
        Me.BTNNetcharges.Location = New System.Drawing.Point(0, 0)
        Me.BTNNetcharges.Name = "BTNNetcharges"
        Me.BTNNetcharges.Size = New System.Drawing.Size(134, 20)
        Me.BTNNetcharges.TabIndex = 73
        Me.BTNNetcharges.Text = "(F9)      Netcharges:"
        Me.BTNNetcharges.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'Panel23
        '
        Me.Panel23.BackColor = System.Drawing.Color.Transparent
        Me.Panel23.Controls.Add(Me.LInvoiceamount)
        Me.Panel23.Controls.Add(Me.Label11)
        Me.Panel23.Controls.Add(Me.Label47)
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel23.Location = New System.Drawing.Point(0, 497)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(299, 20)
        Me.Panel23.TabIndex = 417
        '
        'LInvoiceamount
        '
        Me.LInvoiceamount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LInvoiceamount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LInvoiceamount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LInvoiceamount.ForeColor = System.Drawing.Color.Brown
        Me.LInvoiceamount.Location = New System.Drawing.Point(134, 0)
        Me.LInvoiceamount.Name = "LInvoiceamount"
        Me.LInvoiceamount.Size = New System.Drawing.Size(165, 20)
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
        Me.Label11.Size = New System.Drawing.Size(134, 20)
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
        'Panel21
        '
        Me.Panel21.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Panel21.Controls.Add(Me.LInvoicevalue)
        Me.Panel21.Controls.Add(Me.Label35)
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel21.Location = New System.Drawing.Point(0, 517)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(299, 35)
        Me.Panel21.TabIndex = 416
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
        Me.LInvoicevalue.Size = New System.Drawing.Size(299, 35)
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
        'PVoucherPanel
        '
        Me.PVoucherPanel.BackColor = System.Drawing.Color.Transparent
        Me.PVoucherPanel.Controls.Add(Me.Panel22)
        Me.PVoucherPanel.Controls.Add(Me.Panel24)
        Me.PVoucherPanel.Controls.Add(Me.PBalance)
        Me.PVoucherPanel.Controls.Add(Me.PRefund)
        Me.PVoucherPanel.Controls.Add(Me.Label24)
        Me.PVoucherPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PVoucherPanel.Location = New System.Drawing.Point(0, 552)
        Me.PVoucherPanel.Name = "PVoucherPanel"
        Me.PVoucherPanel.Size = New System.Drawing.Size(299, 89)
        Me.PVoucherPanel.TabIndex = 413
        '
        'Panel22
        '
        Me.Panel22.BackColor = System.Drawing.Color.Transparent
        Me.Panel22.Controls.Add(Me.Salestype)
        Me.Panel22.Controls.Add(Me.Label6)
        Me.Panel22.Controls.Add(Me.Label18)
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel22.Location = New System.Drawing.Point(0, 65)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(299, 20)
        Me.Panel22.TabIndex = 418
        '
        'Salestype
        '
        Me.Salestype.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Salestype.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Salestype.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Salestype.ForeColor = System.Drawing.Color.Black
        Me.Salestype.Location = New System.Drawing.Point(121, 0)
        Me.Salestype.Name = "Salestype"
        Me.Salestype.Size = New System.Drawing.Size(178, 20)
        Me.Salestype.TabIndex = 71
        Me.Salestype.Text = "0.00"
        Me.Salestype.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 20)
        Me.Label6.TabIndex = 69
        Me.Label6.Text = "Type:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label18.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(0, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(0, 15)
        Me.Label18.TabIndex = 56
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel24
        '
        Me.Panel24.BackColor = System.Drawing.Color.Transparent
        Me.Panel24.Controls.Add(Me.LBalance)
        Me.Panel24.Controls.Add(Me.Label8)
        Me.Panel24.Controls.Add(Me.Label14)
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel24.Location = New System.Drawing.Point(0, 45)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(299, 20)
        Me.Panel24.TabIndex = 417
        '
        'LBalance
        '
        Me.LBalance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBalance.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LBalance.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBalance.ForeColor = System.Drawing.Color.Black
        Me.LBalance.Location = New System.Drawing.Point(121, 0)
        Me.LBalance.Name = "LBalance"
        Me.LBalance.Size = New System.Drawing.Size(178, 20)
        Me.LBalance.TabIndex = 71
        Me.LBalance.Text = "0.00"
        Me.LBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(121, 20)
        Me.Label8.TabIndex = 69
        Me.Label8.Text = "Balance Rs:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label14.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(0, 15)
        Me.Label14.TabIndex = 56
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PBalance
        '
        Me.PBalance.BackColor = System.Drawing.Color.Transparent
        Me.PBalance.Controls.Add(Me.LBAmount)
        Me.PBalance.Controls.Add(Me.Label15)
        Me.PBalance.Controls.Add(Me.Label19)
        Me.PBalance.Dock = System.Windows.Forms.DockStyle.Top
        Me.PBalance.Location = New System.Drawing.Point(0, 25)
        Me.PBalance.Name = "PBalance"
        Me.PBalance.Size = New System.Drawing.Size(299, 20)
        Me.PBalance.TabIndex = 416
        '
        'LBAmount
        '
        Me.LBAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LBAmount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBAmount.ForeColor = System.Drawing.Color.Black
        Me.LBAmount.Location = New System.Drawing.Point(121, 0)
        Me.LBAmount.Name = "LBAmount"
        Me.LBAmount.Size = New System.Drawing.Size(178, 20)
        Me.LBAmount.TabIndex = 71
        Me.LBAmount.Text = "0.00"
        Me.LBAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label15.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(121, 20)
        Me.Label15.TabIndex = 69
        Me.Label15.Text = "Lastvoucher Rs:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label19.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(0, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(0, 15)
        Me.Label19.TabIndex = 56
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PRefund
        '
        Me.PRefund.BackColor = System.Drawing.Color.Transparent
        Me.PRefund.Controls.Add(Me.LLastInvoice)
        Me.PRefund.Controls.Add(Me.Label21)
        Me.PRefund.Controls.Add(Me.Label22)
        Me.PRefund.Dock = System.Windows.Forms.DockStyle.Top
        Me.PRefund.Location = New System.Drawing.Point(0, 0)
        Me.PRefund.Name = "PRefund"
        Me.PRefund.Size = New System.Drawing.Size(299, 25)
        Me.PRefund.TabIndex = 415
        '
        'LLastInvoice
        '
        Me.LLastInvoice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LLastInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LLastInvoice.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLastInvoice.ForeColor = System.Drawing.Color.Black
        Me.LLastInvoice.Location = New System.Drawing.Point(121, 0)
        Me.LLastInvoice.Name = "LLastInvoice"
        Me.LLastInvoice.Size = New System.Drawing.Size(178, 25)
        Me.LLastInvoice.TabIndex = 70
        Me.LLastInvoice.Text = "0.00"
        Me.LLastInvoice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label21.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(0, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(121, 25)
        Me.Label21.TabIndex = 69
        Me.Label21.Text = "F12.Last VNo:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label22.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(0, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(0, 15)
        Me.Label22.TabIndex = 56
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label24.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(0, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(0, 15)
        Me.Label24.TabIndex = 56
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel25
        '
        Me.Panel25.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel25.Controls.Add(Me.TDate)
        Me.Panel25.Controls.Add(Me.Label81)
        Me.Panel25.Controls.Add(Me.Label45)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel25.Location = New System.Drawing.Point(0, 641)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(299, 20)
        Me.Panel25.TabIndex = 411
        '
        'TDate
        '
        Me.TDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TDate.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TDate.ForeColor = System.Drawing.Color.White
        Me.TDate.Location = New System.Drawing.Point(42, 0)
        Me.TDate.Name = "TDate"
        Me.TDate.Size = New System.Drawing.Size(257, 20)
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
        Me.Label81.Size = New System.Drawing.Size(42, 20)
        Me.Label81.TabIndex = 71
        Me.Label81.Text = "(F2)  "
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
        'Panel38
        '
        Me.Panel38.BackColor = System.Drawing.Color.Transparent
        Me.Panel38.Controls.Add(Me.TPricelist)
        Me.Panel38.Controls.Add(Me.Label27)
        Me.Panel38.Controls.Add(Me.Label61)
        Me.Panel38.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel38.Location = New System.Drawing.Point(0, 661)
        Me.Panel38.Name = "Panel38"
        Me.Panel38.Size = New System.Drawing.Size(299, 20)
        Me.Panel38.TabIndex = 410
        '
        'TPricelist
        '
        Me.TPricelist.BackColor = System.Drawing.Color.Transparent
        Me.TPricelist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TPricelist.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TPricelist.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TPricelist.ForeColor = System.Drawing.Color.Black
        Me.TPricelist.Location = New System.Drawing.Point(36, 0)
        Me.TPricelist.Name = "TPricelist"
        Me.TPricelist.Size = New System.Drawing.Size(263, 20)
        Me.TPricelist.TabIndex = 73
        Me.TPricelist.Text = "STANDARD"
        Me.TPricelist.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label27.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(0, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(36, 20)
        Me.Label27.TabIndex = 72
        Me.Label27.Text = "(F6)"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'Panel36
        '
        Me.Panel36.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel36.Controls.Add(Me.PPoints)
        Me.Panel36.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel36.Location = New System.Drawing.Point(0, 681)
        Me.Panel36.Name = "Panel36"
        Me.Panel36.Size = New System.Drawing.Size(299, 19)
        Me.Panel36.TabIndex = 409
        '
        'PPoints
        '
        Me.PPoints.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.PPoints.Controls.Add(Me.Label29)
        Me.PPoints.Controls.Add(Me.LPoint1)
        Me.PPoints.Controls.Add(Me.Label77)
        Me.PPoints.Dock = System.Windows.Forms.DockStyle.Top
        Me.PPoints.Location = New System.Drawing.Point(0, 0)
        Me.PPoints.Name = "PPoints"
        Me.PPoints.Size = New System.Drawing.Size(299, 19)
        Me.PPoints.TabIndex = 119
        '
        'Label29
        '
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label29.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(36, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(263, 19)
        Me.Label29.TabIndex = 73
        Me.Label29.Text = "Message"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LPoint1
        '
        Me.LPoint1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LPoint1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LPoint1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LPoint1.ForeColor = System.Drawing.Color.White
        Me.LPoint1.Location = New System.Drawing.Point(0, 0)
        Me.LPoint1.Name = "LPoint1"
        Me.LPoint1.Size = New System.Drawing.Size(36, 19)
        Me.LPoint1.TabIndex = 71
        Me.LPoint1.Text = "(F1)"
        Me.LPoint1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'TMessage
        '
        Me.TMessage.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TMessage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TMessage.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TMessage.ForeColor = System.Drawing.Color.Black
        Me.TMessage.Location = New System.Drawing.Point(0, 700)
        Me.TMessage.Name = "TMessage"
        Me.TMessage.Size = New System.Drawing.Size(299, 43)
        Me.TMessage.TabIndex = 408
        Me.TMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(0, -2)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1144, 5)
        Me.Panel9.TabIndex = 340
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.MintCream
        Me.Panel3.BackgroundImage = My.Resources.Resources.mnu_back_3
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Panel9)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 743)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1146, 5)
        Me.Panel3.TabIndex = 44
        '
        'CID
        '
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        Me.CID.DefaultCellStyle = DataGridViewCellStyle12
        Me.CID.HeaderText = "CID"
        Me.CID.Name = "CID"
        Me.CID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CID.Visible = False
        '
        'PID
        '
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        Me.PID.DefaultCellStyle = DataGridViewCellStyle13
        Me.PID.HeaderText = "PID"
        Me.PID.Name = "PID"
        Me.PID.Visible = False
        '
        'Company
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        Me.Company.DefaultCellStyle = DataGridViewCellStyle14
        Me.Company.HeaderText = "COMPANY"
        Me.Company.Name = "Company"
        Me.Company.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Barcode
        '
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Black
        Me.Barcode.DefaultCellStyle = DataGridViewCellStyle15
        Me.Barcode.HeaderText = "BARCODE"
        Me.Barcode.Name = "Barcode"
        '
        'Quantity
        '
        Me.Quantity.DataPropertyName = "1"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        Me.Quantity.DefaultCellStyle = DataGridViewCellStyle16
        Me.Quantity.HeaderText = "QTY"
        Me.Quantity.Name = "Quantity"
        Me.Quantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'UnitQty
        '
        Me.UnitQty.DataPropertyName = "1"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Black
        Me.UnitQty.DefaultCellStyle = DataGridViewCellStyle17
        Me.UnitQty.HeaderText = "UNITQTY"
        Me.UnitQty.Name = "UnitQty"
        '
        'PurchaseRate
        '
        Me.PurchaseRate.DataPropertyName = "1"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        Me.PurchaseRate.DefaultCellStyle = DataGridViewCellStyle18
        Me.PurchaseRate.HeaderText = "PurchaseRate"
        Me.PurchaseRate.Name = "PurchaseRate"
        Me.PurchaseRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PurchaseRate.Visible = False
        '
        'LOCATION
        '
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.Black
        Me.LOCATION.DefaultCellStyle = DataGridViewCellStyle19
        Me.LOCATION.HeaderText = "LOCATION"
        Me.LOCATION.Name = "LOCATION"
        '
        'BALANCEQTY
        '
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.Black
        Me.BALANCEQTY.DefaultCellStyle = DataGridViewCellStyle20
        Me.BALANCEQTY.HeaderText = "BALANCE"
        Me.BALANCEQTY.Name = "BALANCEQTY"
        '
        'CODE
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.Black
        Me.CODE.DefaultCellStyle = DataGridViewCellStyle21
        Me.CODE.HeaderText = "CODE"
        Me.CODE.Name = "CODE"
        Me.CODE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SalesRate
        '
        Me.SalesRate.DataPropertyName = "1"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.Black
        Me.SalesRate.DefaultCellStyle = DataGridViewCellStyle22
        Me.SalesRate.HeaderText = "RATE"
        Me.SalesRate.Name = "SalesRate"
        Me.SalesRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Inclrate
        '
        Me.Inclrate.HeaderText = "Inclrate"
        Me.Inclrate.Name = "Inclrate"
        '
        'MRPRate
        '
        Me.MRPRate.DataPropertyName = "1"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.Black
        Me.MRPRate.DefaultCellStyle = DataGridViewCellStyle23
        Me.MRPRate.HeaderText = "MRP"
        Me.MRPRate.Name = "MRPRate"
        Me.MRPRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Package
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.Black
        Me.Package.DefaultCellStyle = DataGridViewCellStyle24
        Me.Package.HeaderText = "PACKAGE"
        Me.Package.Name = "Package"
        Me.Package.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FreeProductQty
        '
        Me.FreeProductQty.DataPropertyName = "0"
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle55.ForeColor = System.Drawing.Color.Black
        Me.FreeProductQty.DefaultCellStyle = DataGridViewCellStyle55
        Me.FreeProductQty.HeaderText = "FREE"
        Me.FreeProductQty.Name = "FreeProductQty"
        Me.FreeProductQty.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DiscountRate
        '
        Me.DiscountRate.DataPropertyName = "0"
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle58.ForeColor = System.Drawing.Color.Black
        Me.DiscountRate.DefaultCellStyle = DataGridViewCellStyle58
        Me.DiscountRate.HeaderText = "DISC%"
        Me.DiscountRate.Name = "DiscountRate"
        Me.DiscountRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DiscountAmount
        '
        Me.DiscountAmount.DataPropertyName = "0"
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle59.ForeColor = System.Drawing.Color.Black
        Me.DiscountAmount.DefaultCellStyle = DataGridViewCellStyle59
        Me.DiscountAmount.HeaderText = "DISC"
        Me.DiscountAmount.Name = "DiscountAmount"
        Me.DiscountAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Deductionrate1
        '
        Me.Deductionrate1.HeaderText = "Deductionrate1"
        Me.Deductionrate1.Name = "Deductionrate1"
        '
        'Deductionamount1
        '
        Me.Deductionamount1.HeaderText = "Deductionamount1"
        Me.Deductionamount1.Name = "Deductionamount1"
        '
        'Weight
        '
        Me.Weight.HeaderText = "Weight"
        Me.Weight.Name = "Weight"
        '
        'Deductionrate2
        '
        Me.Deductionrate2.HeaderText = "Deductionrate2"
        Me.Deductionrate2.Name = "Deductionrate2"
        '
        'Deductionamount2
        '
        Me.Deductionamount2.HeaderText = "Deductionamount2"
        Me.Deductionamount2.Name = "Deductionamount2"
        '
        'Weightscale
        '
        Me.Weightscale.HeaderText = "Weightscale"
        Me.Weightscale.Name = "Weightscale"
        '
        'Description
        '
        Me.Description.HeaderText = "Description"
        Me.Description.Name = "Description"
        '
        'ExDuty
        '
        Me.ExDuty.HeaderText = "ExDuty"
        Me.ExDuty.Name = "ExDuty"
        '
        'ExDutyAmount
        '
        Me.ExDutyAmount.HeaderText = "ExDutyAmount"
        Me.ExDutyAmount.Name = "ExDutyAmount"
        '
        'Variance
        '
        Me.Variance.DataPropertyName = "0"
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.Black
        Me.Variance.DefaultCellStyle = DataGridViewCellStyle25
        Me.Variance.HeaderText = "Variance"
        Me.Variance.Name = "Variance"
        '
        'OrderDeliveryVNo
        '
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.Black
        Me.OrderDeliveryVNo.DefaultCellStyle = DataGridViewCellStyle26
        Me.OrderDeliveryVNo.HeaderText = "OrderVNo"
        Me.OrderDeliveryVNo.Name = "OrderDeliveryVNo"
        '
        'Gross
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.ForeColor = System.Drawing.Color.Black
        Me.Gross.DefaultCellStyle = DataGridViewCellStyle27
        Me.Gross.HeaderText = "GROSS"
        Me.Gross.Name = "Gross"
        Me.Gross.ToolTipText = "0"
        '
        'Othercostrate1
        '
        Me.Othercostrate1.HeaderText = "Othercostrate1"
        Me.Othercostrate1.Name = "Othercostrate1"
        '
        'othercostrate2
        '
        Me.othercostrate2.HeaderText = "othercostrate2"
        Me.othercostrate2.Name = "othercostrate2"
        '
        'Othercostamount1
        '
        Me.Othercostamount1.HeaderText = "Othercostamount1"
        Me.Othercostamount1.Name = "Othercostamount1"
        '
        'othercostamount2
        '
        Me.othercostamount2.HeaderText = "othercostamount2"
        Me.othercostamount2.Name = "othercostamount2"
        '
        'TAXAmount
        '
        Me.TAXAmount.DataPropertyName = "1"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle30.ForeColor = System.Drawing.Color.Black
        Me.TAXAmount.DefaultCellStyle = DataGridViewCellStyle30
        Me.TAXAmount.HeaderText = "TAXAmount"
        Me.TAXAmount.Name = "TAXAmount"
        '
        'NetAmount
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.ForeColor = System.Drawing.Color.Black
        Me.NetAmount.DefaultCellStyle = DataGridViewCellStyle31
        Me.NetAmount.HeaderText = "NETAMOUNT"
        Me.NetAmount.Name = "NetAmount"
        Me.NetAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BSize
        '
        Me.BSize.HeaderText = "Size"
        Me.BSize.Name = "BSize"
        '
        'BColor
        '
        Me.BColor.HeaderText = "Color"
        Me.BColor.Name = "BColor"
        '
        'BStyle
        '
        Me.BStyle.HeaderText = "Style"
        Me.BStyle.Name = "BStyle"
        '
        'BPattern
        '
        Me.BPattern.HeaderText = "Pattern"
        Me.BPattern.Name = "BPattern"
        '
        'Remarks1
        '
        Me.Remarks1.HeaderText = "Remarks1"
        Me.Remarks1.Name = "Remarks1"
        '
        'BDescription
        '
        Me.BDescription.HeaderText = "BDescription"
        Me.BDescription.Name = "BDescription"
        '
        'BWeight
        '
        Me.BWeight.HeaderText = "BWeight"
        Me.BWeight.Name = "BWeight"
        Me.BENEFIT.HeaderText = "BENEFIT"
        Me.BENEFIT.Name = "BENEFIT"
        Me.Product.HeaderText = "PRODUCT"
        Me.Product.Name = "Product"
        Me.BatchNO.HeaderText = "BATCH"
        Me.BatchNO.Name = "BatchNO"
        Me.Unit.HeaderText = "UNIT"
        Me.Unit.Name = "Unit"
        Me.PRICELIST.HeaderText = "PRICELIST"
        Me.PRICELIST.Name = "PRICELIST"
        Me.FreeProduct.HeaderText = "FREEPRODUCT"
        Me.FreeProduct.Name = "FreeProduct"
        Me.TAX.HeaderText = "TAX"
        Me.TAX.Name = "TAX"
        Me.Salesman.HeaderText = "Salesman"
        Me.Salesman.Name = "Salesman"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Com"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Visible = False
        Me.DataGridViewTextBoxColumn2.Width = 70
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Product"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 128
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Package"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 55
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Discount"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 53
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Batch"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 60
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Expiry"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 47
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "MRP"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 60
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle73.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle73
        Me.DataGridViewTextBoxColumn9.HeaderText = "Rate"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 60
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle75.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle75
        Me.DataGridViewTextBoxColumn10.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 50
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle77.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle77
        Me.DataGridViewTextBoxColumn11.HeaderText = "Free"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 40
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle79.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle79
        Me.DataGridViewTextBoxColumn12.HeaderText = "Tax"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 45
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle81.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle81
        Me.DataGridViewTextBoxColumn13.HeaderText = "NetAmount"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Width = 75
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle83.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle83
        Me.DataGridViewTextBoxColumn14.HeaderText = "NetAmount"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 120
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle85.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle85
        Me.DataGridViewTextBoxColumn15.HeaderText = "NetAmount"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 120
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle87.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle87
        Me.DataGridViewTextBoxColumn16.HeaderText = "NETAMOUNT"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 120
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridViewTextBoxColumn17.HeaderText = "Received Amount"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 150
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.Width = 113
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "ChequeNo"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Width = 112
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "BankName"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.Width = 113
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn21.HeaderText = "Pending Amount"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.Width = 150
        '
        'DataGridViewTextBoxColumn22
        '
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn22.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        Me.DataGridViewTextBoxColumn22.Width = 250
        '
        'DataGridViewTextBoxColumn23
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn23.HeaderText = "TowardVNO"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        Me.DataGridViewTextBoxColumn23.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn23.Width = 150
        '
        'DataGridViewTextBoxColumn24
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn24.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Visible = False
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn25.HeaderText = "CID"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn25.Visible = False
        Me.DataGridViewTextBoxColumn25.Width = 113
        '
        'DataGridViewTextBoxColumn26
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle36
        Me.DataGridViewTextBoxColumn26.HeaderText = "PID"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        Me.DataGridViewTextBoxColumn26.Visible = False
        Me.DataGridViewTextBoxColumn26.Width = 112
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.HeaderText = "CollectionDate"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn27.Width = 112
        '
        'DataGridViewTextBoxColumn28
        '
        DataGridViewCellStyle35.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn28.DefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridViewTextBoxColumn28.HeaderText = "CID"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn28.Visible = False
        '
        'DataGridViewTextBoxColumn29
        '
        DataGridViewCellStyle63.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn29.DefaultCellStyle = DataGridViewCellStyle63
        Me.DataGridViewTextBoxColumn29.HeaderText = "PID"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.Visible = False
        '
        'DataGridViewTextBoxColumn30
        '
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle64.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle64
        Me.DataGridViewTextBoxColumn30.HeaderText = "COMPANY"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn31
        '
        DataGridViewCellStyle65.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle65
        Me.DataGridViewTextBoxColumn31.HeaderText = "BARCODE"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.DataPropertyName = "1"
        DataGridViewCellStyle66.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle66.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle66
        Me.DataGridViewTextBoxColumn32.HeaderText = "QTY"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.DataPropertyName = "1"
        DataGridViewCellStyle67.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle67.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle67
        Me.DataGridViewTextBoxColumn33.HeaderText = "UNITQTY"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.DataPropertyName = "1"
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle68.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn34.DefaultCellStyle = DataGridViewCellStyle68
        Me.DataGridViewTextBoxColumn34.HeaderText = "PurchaseRate"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn34.Visible = False
        '
        'DataGridViewTextBoxColumn35
        '
        DataGridViewCellStyle57.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle57
        Me.DataGridViewTextBoxColumn35.HeaderText = "LOCATION"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        '
        'DataGridViewTextBoxColumn36
        '
        DataGridViewCellStyle71.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn36.DefaultCellStyle = DataGridViewCellStyle71
        Me.DataGridViewTextBoxColumn36.HeaderText = "BALANCE"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        '
        'DataGridViewTextBoxColumn37
        '
        DataGridViewCellStyle74.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle74.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn37.DefaultCellStyle = DataGridViewCellStyle74
        Me.DataGridViewTextBoxColumn37.HeaderText = "CODE"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn38
        '
        Me.DataGridViewTextBoxColumn38.DataPropertyName = "1"
        DataGridViewCellStyle76.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle76.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle76
        Me.DataGridViewTextBoxColumn38.HeaderText = "RATE"
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn39
        '
        Me.DataGridViewTextBoxColumn39.HeaderText = "Inclrate"
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        '
        'DataGridViewTextBoxColumn40
        '
        Me.DataGridViewTextBoxColumn40.DataPropertyName = "1"
        DataGridViewCellStyle78.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle78.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn40.DefaultCellStyle = DataGridViewCellStyle78
        Me.DataGridViewTextBoxColumn40.HeaderText = "MRP"
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn41
        '
        DataGridViewCellStyle80.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle80.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn41.DefaultCellStyle = DataGridViewCellStyle80
        Me.DataGridViewTextBoxColumn41.HeaderText = "PACKAGE"
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        Me.DataGridViewTextBoxColumn41.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn42
        '
        Me.DataGridViewTextBoxColumn42.DataPropertyName = "0"
        DataGridViewCellStyle82.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle82.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn42.DefaultCellStyle = DataGridViewCellStyle82
        Me.DataGridViewTextBoxColumn42.HeaderText = "FREE"
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        Me.DataGridViewTextBoxColumn42.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn43
        '
        Me.DataGridViewTextBoxColumn43.DataPropertyName = "0"
        DataGridViewCellStyle84.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle84.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn43.DefaultCellStyle = DataGridViewCellStyle84
        Me.DataGridViewTextBoxColumn43.HeaderText = "DISC%"
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        Me.DataGridViewTextBoxColumn43.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn44
        '
        Me.DataGridViewTextBoxColumn44.DataPropertyName = "0"
        DataGridViewCellStyle86.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle86.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn44.DefaultCellStyle = DataGridViewCellStyle86
        Me.DataGridViewTextBoxColumn44.HeaderText = "DISC"
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        Me.DataGridViewTextBoxColumn44.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn45
        '
        Me.DataGridViewTextBoxColumn45.HeaderText = "Deductionrate1"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        '
        'DataGridViewTextBoxColumn46
        '
        Me.DataGridViewTextBoxColumn46.HeaderText = "Deductionamount1"
        Me.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        '
        'DataGridViewTextBoxColumn47
        '
        Me.DataGridViewTextBoxColumn47.HeaderText = "Weight"
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        '
        'DataGridViewTextBoxColumn48
        '
        Me.DataGridViewTextBoxColumn48.HeaderText = "Deductionrate2"
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        '
        'DataGridViewTextBoxColumn49
        '
        Me.DataGridViewTextBoxColumn49.HeaderText = "Deductionamount2"
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        '
        'DataGridViewTextBoxColumn50
        '
        Me.DataGridViewTextBoxColumn50.HeaderText = "Weightscale"
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        '
        'DataGridViewTextBoxColumn51
        '
        Me.DataGridViewTextBoxColumn51.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        '
        'DataGridViewTextBoxColumn52
        '
        Me.DataGridViewTextBoxColumn52.HeaderText = "ExDuty"
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        '
        'DataGridViewTextBoxColumn53
        '
        Me.DataGridViewTextBoxColumn53.HeaderText = "ExDutyAmount"
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        '
        'DataGridViewTextBoxColumn54
        '
        Me.DataGridViewTextBoxColumn54.DataPropertyName = "0"
        DataGridViewCellStyle61.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn54.DefaultCellStyle = DataGridViewCellStyle61
        Me.DataGridViewTextBoxColumn54.HeaderText = "Variance"
        Me.DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        '
        'DataGridViewTextBoxColumn55
        '
        DataGridViewCellStyle62.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn55.DefaultCellStyle = DataGridViewCellStyle62
        Me.DataGridViewTextBoxColumn55.HeaderText = "OrderVNo"
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        '
        'DataGridViewTextBoxColumn56
        '
        DataGridViewCellStyle69.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle69.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn56.DefaultCellStyle = DataGridViewCellStyle69
        Me.DataGridViewTextBoxColumn56.HeaderText = "GROSS"
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        Me.DataGridViewTextBoxColumn56.ToolTipText = "0"
        '
        'DataGridViewTextBoxColumn57
        '
        Me.DataGridViewTextBoxColumn57.HeaderText = "Othercostrate1"
        Me.DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        '
        'DataGridViewTextBoxColumn58
        '
        Me.DataGridViewTextBoxColumn58.HeaderText = "othercostrate2"
        Me.DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        '
        'DataGridViewTextBoxColumn59
        '
        Me.DataGridViewTextBoxColumn59.HeaderText = "Othercostamount1"
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        '
        'DataGridViewTextBoxColumn60
        '
        Me.DataGridViewTextBoxColumn60.HeaderText = "othercostamount2"
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        '
        'DataGridViewTextBoxColumn61
        '
        Me.DataGridViewTextBoxColumn61.DataPropertyName = "1"
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle56.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle56.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn61.DefaultCellStyle = DataGridViewCellStyle56
        Me.DataGridViewTextBoxColumn61.HeaderText = "TAXAmount"
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        '
        'DataGridViewTextBoxColumn62
        '
        DataGridViewCellStyle70.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle70.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn62.DefaultCellStyle = DataGridViewCellStyle70
        Me.DataGridViewTextBoxColumn62.HeaderText = "NETAMOUNT"
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        Me.DataGridViewTextBoxColumn62.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn63
        '
        Me.DataGridViewTextBoxColumn63.HeaderText = "Size"
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        '
        'DataGridViewTextBoxColumn64
        '
        Me.DataGridViewTextBoxColumn64.HeaderText = "Color"
        Me.DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        '
        'DataGridViewTextBoxColumn65
        '
        Me.DataGridViewTextBoxColumn65.HeaderText = "Style"
        Me.DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        '
        'DataGridViewTextBoxColumn66
        '
        Me.DataGridViewTextBoxColumn66.HeaderText = "Pattern"
        Me.DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        '
        'DataGridViewTextBoxColumn67
        '
        Me.DataGridViewTextBoxColumn67.HeaderText = "Remarks1"
        Me.DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        '
        'DataGridViewTextBoxColumn68
        '
        Me.DataGridViewTextBoxColumn68.HeaderText = "BDescription"
        Me.DataGridViewTextBoxColumn68.Name = "DataGridViewTextBoxColumn68"
        '
        'DataGridViewTextBoxColumn69
        '
        Me.DataGridViewTextBoxColumn69.HeaderText = "BWeight"
        Me.DataGridViewTextBoxColumn69.Name = "DataGridViewTextBoxColumn69"
        '
        'MASTER_SALES_AGENCY
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1146, 748)
        Me.Controls.Add(Me.CenterPanel)
        Me.Controls.Add(Me.Panel3)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Name = "MASTER_SALES_AGENCY"
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "PURCHASE"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.CMsOPtion.ResumeLayout(False)
        Me.CenterPanel.ResumeLayout(False)
        Me.Panel29.ResumeLayout(False)
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.TopPanel.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel27.ResumeLayout(False)
        Me.Panel27.PerformLayout()
        Me.Panel28.ResumeLayout(False)
        Me.Panel28.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel37.ResumeLayout(False)
        Me.Panel37.PerformLayout()
        Me.Panel42.ResumeLayout(False)
        Me.Panel42.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        CType(Me.CGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel26.ResumeLayout(False)
        Me.Panel26.PerformLayout()
        Me.Panel33.ResumeLayout(False)
        Me.Panel33.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        Me.Panel20.ResumeLayout(False)
        Me.Panel20.PerformLayout()
        Me.Panel23.ResumeLayout(False)
        Me.Panel23.PerformLayout()
        Me.Panel21.ResumeLayout(False)
        Me.Panel21.PerformLayout()
        Me.PVoucherPanel.ResumeLayout(False)
        Me.PVoucherPanel.PerformLayout()
        Me.Panel22.ResumeLayout(False)
        Me.Panel22.PerformLayout()
        Me.Panel24.ResumeLayout(False)
        Me.Panel24.PerformLayout()
        Me.PBalance.ResumeLayout(False)
        Me.PBalance.PerformLayout()
        Me.PRefund.ResumeLayout(False)
        Me.PRefund.PerformLayout()
        Me.Panel25.ResumeLayout(False)
        Me.Panel25.PerformLayout()
        Me.Panel38.ResumeLayout(False)
        Me.Panel38.PerformLayout()
        Me.Panel36.ResumeLayout(False)
        Me.PPoints.ResumeLayout(False)
        Me.PPoints.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewTextBoxColumn70 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn71 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn72 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn73 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn74 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn75 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn76 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn77 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn78 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn79 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn80 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn81 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn82 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn83 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn84 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn85 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn86 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn87 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn88 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn89 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn90 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn91 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn92 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn93 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn94 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn95 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn96 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn97 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn98 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn99 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn100 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn101 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn102 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn103 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn104 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn105 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn106 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn107 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn108 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn109 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn110 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn111 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents BTNSearch As System.Windows.Forms.Label
    Friend WithEvents BTN_Refresh As System.Windows.Forms.Label
    Friend WithEvents BTNCancel As System.Windows.Forms.Label
    Friend WithEvents BTNPrint As System.Windows.Forms.Label
    Friend WithEvents BTN_Templateupdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorLable As System.Windows.Forms.Label
    Friend WithEvents Panel42 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents LAccount As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel35 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Panel33 As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents BTNNetcharges As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents PVoucherPanel As System.Windows.Forms.Panel
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents LBalance As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PBalance As System.Windows.Forms.Panel
    Friend WithEvents LBAmount As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PRefund As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents TDate As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Friend WithEvents TPricelist As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Panel36 As System.Windows.Forms.Panel
    Friend WithEvents PPoints As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents LPoint1 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Barcode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LOCATION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CODE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Weight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExDuty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExDutyAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Othercostrate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostrate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Othercostamount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostamount2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BStyle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BPattern As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BWeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn33 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn36 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn38 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn41 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn42 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn43 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn44 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn45 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn46 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn47 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn48 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn49 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn50 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn51 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn52 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn53 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn54 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn55 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn56 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn57 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn58 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn59 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn60 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn61 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn62 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn63 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn64 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn65 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn66 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn67 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn68 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn69 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

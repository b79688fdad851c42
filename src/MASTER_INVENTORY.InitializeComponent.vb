Partial Public Class MASTER_INVENTORY
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MASTER_INVENTORY))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.CMS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CMSDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripPanel = New System.Windows.Forms.Panel
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.BTNNew = New System.Windows.Forms.ToolStripButton
        Me.BTNEdit = New System.Windows.Forms.ToolStripButton
        Me.BTNSave = New System.Windows.Forms.ToolStripButton
        Me.BTNCancel = New System.Windows.Forms.ToolStripButton
        Me.BTNDELETE = New System.Windows.Forms.ToolStripButton
        Me.BTNPrint = New System.Windows.Forms.ToolStripButton
        Me.BTNReprint = New System.Windows.Forms.ToolStripButton
        Me.BTNSetreprint = New System.Windows.Forms.ToolStripButton
        Me.BTNSearch = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.BTN_Multiprint = New System.Windows.Forms.ToolStripMenuItem
        Me.BTN_TEMP_SETTINGS = New System.Windows.Forms.ToolStripButton
        Me.BTNNetcharges = New System.Windows.Forms.ToolStripButton
        Me.BTNOrder = New System.Windows.Forms.ToolStripButton
        Me.BTNDelivery = New System.Windows.Forms.ToolStripButton
        Me.BTN_PointsIssue = New System.Windows.Forms.ToolStripButton
        Me.BTNSaveTemplate = New System.Windows.Forms.ToolStripButton
        Me.SalesType = New System.Windows.Forms.ToolStripButton
        Me.BTN_Type = New System.Windows.Forms.ToolStripButton
        Me.BTN_Refresh = New System.Windows.Forms.ToolStripButton
        Me.BTN_Local_UserID = New System.Windows.Forms.ToolStripButton
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Label16 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.BottomPanel = New System.Windows.Forms.Panel
        Me.CGridPanel = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.CGrid = New cynetra.MyDataGridView
        Me.AmountPanel = New System.Windows.Forms.Panel
        Me.GroupQuantity = New System.Windows.Forms.GroupBox
        Me.IPointLbl = New System.Windows.Forms.Label
        Me.TPointLbl = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.ILbl = New System.Windows.Forms.Label
        Me.OPointLbl = New System.Windows.Forms.Label
        Me.InVisible_Button = New System.Windows.Forms.Button
        Me.CPointLbl = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.QuantityLBL = New System.Windows.Forms.Label
        Me.PointsInfoLBL = New System.Windows.Forms.Label
        Me.PointsIDLbl = New System.Windows.Forms.Label
        Me.LastbilltimeLBL = New System.Windows.Forms.Label
        Me.WeightLBL = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.UnitqtyLBL = New System.Windows.Forms.Label
        Me.LastbillLBL = New System.Windows.Forms.Label
        Me.FreeQuantityLBL = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.TotalItemLBL = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.LOPntLBL = New System.Windows.Forms.Label
        Me.GroupInvoice = New System.Windows.Forms.GroupBox
        Me.PurchaserateLBL = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.LAddress = New System.Windows.Forms.Label
        Me.LFullName = New System.Windows.Forms.Label
        Me.LBalance = New System.Windows.Forms.Label
        Me.PointDiscountLBL = New System.Windows.Forms.Label
        Me.NetchargeLBL = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.MRPRateLBL = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.DiscountLBL1 = New System.Windows.Forms.Label
        Me.NetAmountLBL = New System.Windows.Forms.Label
        Me.TaxLBL = New System.Windows.Forms.Label
        Me.GrossLBL = New System.Windows.Forms.Label
        Me.BILLLBL = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.DiscountLBL = New System.Windows.Forms.Label
        Me.LCredit = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupGrandNetamount = New System.Windows.Forms.GroupBox
        Me.GrandNetamount = New System.Windows.Forms.Label
        Me.TopPanel = New System.Windows.Forms.Panel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TopPNL2 = New System.Windows.Forms.FlowLayoutPanel
        Me.PBatchNo = New System.Windows.Forms.Panel
        Me.TBatchNo = New System.Windows.Forms.TextBox
        Me.LBatchNo = New System.Windows.Forms.Label
        Me.PQuantity = New System.Windows.Forms.Panel
        Me.TQuantity = New System.Windows.Forms.TextBox
        Me.LQuantity = New System.Windows.Forms.Label
        Me.PRate = New System.Windows.Forms.Panel
        Me.TRate = New System.Windows.Forms.TextBox
        Me.LRate = New System.Windows.Forms.Label
        Me.PMRP = New System.Windows.Forms.Panel
        Me.TMRP = New System.Windows.Forms.TextBox
        Me.LMRP = New System.Windows.Forms.Label
        Me.PDiscount = New System.Windows.Forms.Panel
        Me.TDiscount = New System.Windows.Forms.TextBox
        Me.LDiscount = New System.Windows.Forms.Label
        Me.ErrorLable = New System.Windows.Forms.Label
        Me.TopPNL1 = New System.Windows.Forms.FlowLayoutPanel
        Me.PDate = New System.Windows.Forms.Panel
        Me.TDate = New System.Windows.Forms.DateTimePicker
        Me.LDate = New System.Windows.Forms.Label
        Me.PInvoice = New System.Windows.Forms.Panel
        Me.TInvoice = New System.Windows.Forms.TextBox
        Me.LInvoice = New System.Windows.Forms.Label
        Me.PAccount = New System.Windows.Forms.Panel
        Me.TAccount = New System.Windows.Forms.TextBox
        Me.LAccount = New System.Windows.Forms.Label
        Me.PPricelist = New System.Windows.Forms.Panel
        Me.TPricelist = New System.Windows.Forms.TextBox
        Me.LPricelist = New System.Windows.Forms.Label
        Me.PSalesman = New System.Windows.Forms.Panel
        Me.TSalesman = New System.Windows.Forms.TextBox
        Me.LSalesman = New System.Windows.Forms.Label
        Me.PDoctor = New System.Windows.Forms.Panel
        Me.TDoctor = New System.Windows.Forms.TextBox
        Me.LDoctor = New System.Windows.Forms.Label
        Me.PPatient = New System.Windows.Forms.Panel
        Me.TPatient = New System.Windows.Forms.TextBox
        Me.LPatient = New System.Windows.Forms.Label
        Me.PTowardsVno = New System.Windows.Forms.Panel
        Me.TTowardsvno = New System.Windows.Forms.TextBox
        Me.LTowardsvno = New System.Windows.Forms.Label
        Me.Goto_CMS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditProduct = New System.Windows.Forms.ToolStripMenuItem
        Me.CenterPanel = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.PGrid = New cynetra.MyDataGridView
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
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NoEnterColumn1 = New cynetra.NoEnterColumn
        Me.CMS.SuspendLayout()
        Me.ToolStripPanel.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.CGridPanel.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.CGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AmountPanel.SuspendLayout()
        Me.GroupQuantity.SuspendLayout()
        Me.GroupInvoice.SuspendLayout()
        Me.GroupGrandNetamount.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TopPNL2.SuspendLayout()
        Me.PBatchNo.SuspendLayout()
        Me.PQuantity.SuspendLayout()
        Me.PRate.SuspendLayout()
        Me.PMRP.SuspendLayout()
        Me.PDiscount.SuspendLayout()
        Me.TopPNL1.SuspendLayout()
        Me.PDate.SuspendLayout()
        Me.PInvoice.SuspendLayout()
        Me.PAccount.SuspendLayout()
        Me.PPricelist.SuspendLayout()
        Me.PSalesman.SuspendLayout()
        Me.PDoctor.SuspendLayout()
        Me.PPatient.SuspendLayout()
        Me.PTowardsVno.SuspendLayout()
        Me.Goto_CMS.SuspendLayout()
        Me.CenterPanel.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CMS
        '
        Me.CMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CMSDelete})
        Me.CMS.Name = "CMS"
        Me.CMS.Size = New System.Drawing.Size(114, 26)
        '
        'CMSDelete
        '
        Me.CMSDelete.Name = "CMSDelete"
        Me.CMSDelete.Size = New System.Drawing.Size(113, 22)
        Me.CMSDelete.Text = "DELETE"
        '
        'ToolStripPanel
        '
        Me.ToolStripPanel.Controls.Add(Me.ToolStrip)
        Me.ToolStripPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripPanel.Name = "ToolStripPanel"
        Me.ToolStripPanel.Size = New System.Drawing.Size(887, 35)
        Me.ToolStripPanel.TabIndex = 9
        '
        'ToolStrip
        '
        Me.ToolStrip.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip.BackgroundImage = My.Resources.Resources.mnuback
        Me.ToolStrip.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BTNNew, Me.BTNEdit, Me.BTNSave, Me.BTNCancel, Me.BTNDELETE, Me.BTNPrint, Me.BTNReprint, Me.BTNSetreprint, Me.BTNSearch, Me.ToolStripButton1, Me.BTNSaveTemplate, Me.SalesType, Me.BTN_Type, Me.BTN_Refresh, Me.BTN_Local_UserID})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(887, 35)
        Me.ToolStrip.TabIndex = 10
        Me.ToolStrip.Text = "ToolStrip"
        '
        'BTNNew
        '
        Me.BTNNew.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNNew.ForeColor = System.Drawing.Color.Blue
        Me.BTNNew.Image = My.Resources.Resources._new
        Me.BTNNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNNew.Name = "BTNNew"
        Me.BTNNew.Size = New System.Drawing.Size(42, 32)
        Me.BTNNew.Text = "&New"
        Me.BTNNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTNEdit
        '
        Me.BTNEdit.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNEdit.ForeColor = System.Drawing.Color.Blue
        Me.BTNEdit.Image = My.Resources.Resources.Edit
        Me.BTNEdit.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNEdit.Name = "BTNEdit"
        Me.BTNEdit.Size = New System.Drawing.Size(40, 32)
        Me.BTNEdit.Text = "&Edit"
        Me.BTNEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTNSave
        '
        Me.BTNSave.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNSave.ForeColor = System.Drawing.Color.Blue
        Me.BTNSave.Image = My.Resources.Resources._save
        Me.BTNSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNSave.Name = "BTNSave"
        Me.BTNSave.Size = New System.Drawing.Size(41, 32)
        Me.BTNSave.Text = "&Save"
        Me.BTNSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTNCancel
        '
        Me.BTNCancel.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNCancel.ForeColor = System.Drawing.Color.Blue
        Me.BTNCancel.Image = My.Resources.Resources.Cancel
        Me.BTNCancel.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.Size = New System.Drawing.Size(57, 32)
        Me.BTNCancel.Text = "&Cancel"
        Me.BTNCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTNDELETE
        '
        Me.BTNDELETE.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNDELETE.ForeColor = System.Drawing.Color.Blue
        Me.BTNDELETE.Image = My.Resources.Resources.Cross
        Me.BTNDELETE.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNDELETE.Name = "BTNDELETE"
        Me.BTNDELETE.Size = New System.Drawing.Size(54, 32)
        Me.BTNDELETE.Text = "&Delete"
        Me.BTNDELETE.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNDELETE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTNPrint
        '
        Me.BTNPrint.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNPrint.ForeColor = System.Drawing.Color.Blue
        Me.BTNPrint.Image = My.Resources.Resources._printer
        Me.BTNPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNPrint.Name = "BTNPrint"
        Me.BTNPrint.Size = New System.Drawing.Size(44, 32)
        Me.BTNPrint.Text = "&Print"
        Me.BTNPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTNReprint
        '
        Me.BTNReprint.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNReprint.ForeColor = System.Drawing.Color.Blue
        Me.BTNReprint.Image = CType(resources.GetObject("BTNReprint.Image"), System.Drawing.Image)
        Me.BTNReprint.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNReprint.Name = "BTNReprint"
        Me.BTNReprint.Size = New System.Drawing.Size(61, 32)
        Me.BTNReprint.Text = "&Reprint"
        Me.BTNReprint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNReprint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTNSetreprint
        '
        Me.BTNSetreprint.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNSetreprint.ForeColor = System.Drawing.Color.Blue
        Me.BTNSetreprint.Image = CType(resources.GetObject("BTNSetreprint.Image"), System.Drawing.Image)
        Me.BTNSetreprint.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNSetreprint.Name = "BTNSetreprint"
        Me.BTNSetreprint.Size = New System.Drawing.Size(75, 32)
        Me.BTNSetreprint.Text = "&Setreprint"
        Me.BTNSetreprint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNSetreprint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTNSearch
        '
        Me.BTNSearch.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNSearch.ForeColor = System.Drawing.Color.Blue
        Me.BTNSearch.Image = My.Resources.Resources.Search
        Me.BTNSearch.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNSearch.Name = "BTNSearch"
        Me.BTNSearch.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BTNSearch.Size = New System.Drawing.Size(55, 32)
        Me.BTNSearch.Text = "Searc&h"
        Me.BTNSearch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BTN_Multiprint, Me.BTN_TEMP_SETTINGS, Me.BTNNetcharges, Me.BTNOrder, Me.BTNDelivery, Me.BTN_PointsIssue})
        Me.ToolStripButton1.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.ToolStripButton1.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripButton1.Image = My.Resources.Resources._temp
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripButton1.Size = New System.Drawing.Size(55, 32)
        Me.ToolStripButton1.Text = "Tools"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTN_Multiprint
        '
        Me.BTN_Multiprint.Name = "BTN_Multiprint"
        Me.BTN_Multiprint.Size = New System.Drawing.Size(145, 24)
        Me.BTN_Multiprint.Text = "Multiprint"
        '
        'BTN_TEMP_SETTINGS
        '
        Me.BTN_TEMP_SETTINGS.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BTN_TEMP_SETTINGS.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTN_TEMP_SETTINGS.ForeColor = System.Drawing.Color.Black
        Me.BTN_TEMP_SETTINGS.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTN_TEMP_SETTINGS.Name = "BTN_TEMP_SETTINGS"
        Me.BTN_TEMP_SETTINGS.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BTN_TEMP_SETTINGS.Size = New System.Drawing.Size(49, 23)
        Me.BTN_TEMP_SETTINGS.Text = "Temp"
        Me.BTN_TEMP_SETTINGS.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_TEMP_SETTINGS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTNNetcharges
        '
        Me.BTNNetcharges.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BTNNetcharges.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BTNNetcharges.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNNetcharges.ForeColor = System.Drawing.Color.Black
        Me.BTNNetcharges.Image = My.Resources.Resources._delivery
        Me.BTNNetcharges.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNNetcharges.Name = "BTNNetcharges"
        Me.BTNNetcharges.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BTNNetcharges.Size = New System.Drawing.Size(85, 23)
        Me.BTNNetcharges.Text = "Netchar&ges"
        Me.BTNNetcharges.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNNetcharges.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTNOrder
        '
        Me.BTNOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BTNOrder.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNOrder.ForeColor = System.Drawing.Color.Black
        Me.BTNOrder.Image = My.Resources.Resources._delivery
        Me.BTNOrder.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNOrder.Name = "BTNOrder"
        Me.BTNOrder.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BTNOrder.Size = New System.Drawing.Size(50, 23)
        Me.BTNOrder.Text = "Order"
        Me.BTNOrder.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNOrder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTNDelivery
        '
        Me.BTNDelivery.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BTNDelivery.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNDelivery.ForeColor = System.Drawing.Color.Black
        Me.BTNDelivery.Image = My.Resources.Resources._delivery
        Me.BTNDelivery.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNDelivery.Name = "BTNDelivery"
        Me.BTNDelivery.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BTNDelivery.Size = New System.Drawing.Size(64, 23)
        Me.BTNDelivery.Text = "Delivery"
        Me.BTNDelivery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNDelivery.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTN_PointsIssue
        '
        Me.BTN_PointsIssue.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BTN_PointsIssue.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BTN_PointsIssue.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTN_PointsIssue.ForeColor = System.Drawing.Color.Black
        Me.BTN_PointsIssue.Image = My.Resources.Resources._temp
        Me.BTN_PointsIssue.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTN_PointsIssue.Name = "BTN_PointsIssue"
        Me.BTN_PointsIssue.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BTN_PointsIssue.Size = New System.Drawing.Size(84, 23)
        Me.BTN_PointsIssue.Text = "PointsIssue"
        Me.BTN_PointsIssue.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_PointsIssue.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTNSaveTemplate
        '
        Me.BTNSaveTemplate.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BTNSaveTemplate.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTNSaveTemplate.ForeColor = System.Drawing.Color.Blue
        Me.BTNSaveTemplate.Image = My.Resources.Resources._template
        Me.BTNSaveTemplate.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTNSaveTemplate.Name = "BTNSaveTemplate"
        Me.BTNSaveTemplate.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BTNSaveTemplate.Size = New System.Drawing.Size(72, 32)
        Me.BTNSaveTemplate.Text = "&Template"
        Me.BTNSaveTemplate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNSaveTemplate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SalesType
        '
        Me.SalesType.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.SalesType.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.SalesType.ForeColor = System.Drawing.Color.Blue
        Me.SalesType.Image = My.Resources.Resources.taskbar
        Me.SalesType.ImageTransparentColor = System.Drawing.Color.Black
        Me.SalesType.Name = "SalesType"
        Me.SalesType.Size = New System.Drawing.Size(50, 32)
        Me.SalesType.Text = "TYPE"
        Me.SalesType.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SalesType.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTN_Type
        '
        Me.BTN_Type.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BTN_Type.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTN_Type.ForeColor = System.Drawing.Color.Blue
        Me.BTN_Type.Image = My.Resources.Resources._type
        Me.BTN_Type.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTN_Type.Name = "BTN_Type"
        Me.BTN_Type.Size = New System.Drawing.Size(50, 39)
        Me.BTN_Type.Text = "TYPE"
        Me.BTN_Type.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_Type.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTN_Refresh
        '
        Me.BTN_Refresh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BTN_Refresh.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.BTN_Refresh.ForeColor = System.Drawing.Color.Blue
        Me.BTN_Refresh.Image = My.Resources.Resources.Refresh
        Me.BTN_Refresh.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTN_Refresh.Name = "BTN_Refresh"
        Me.BTN_Refresh.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BTN_Refresh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Refresh.Size = New System.Drawing.Size(61, 32)
        Me.BTN_Refresh.Text = "Refresh"
        Me.BTN_Refresh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_Refresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BTN_Local_UserID
        '
        Me.BTN_Local_UserID.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BTN_Local_UserID.Font = New System.Drawing.Font("Californian FB", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Local_UserID.ForeColor = System.Drawing.Color.SaddleBrown
        Me.BTN_Local_UserID.Image = My.Resources.Resources._delivery
        Me.BTN_Local_UserID.ImageTransparentColor = System.Drawing.Color.Black
        Me.BTN_Local_UserID.Name = "BTN_Local_UserID"
        Me.BTN_Local_UserID.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BTN_Local_UserID.Size = New System.Drawing.Size(138, 32)
        Me.BTN_Local_UserID.Text = "Local_UserID"
        Me.BTN_Local_UserID.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_Local_UserID.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'BottomPanel
        '
        Me.BottomPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.BottomPanel.BackgroundImage = My.Resources.Resources.mnu_back
        Me.BottomPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BottomPanel.Controls.Add(Me.CGridPanel)
        Me.BottomPanel.Controls.Add(Me.AmountPanel)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 357)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(887, 251)
        Me.BottomPanel.TabIndex = 10
        '
        'CGridPanel
        '
        Me.CGridPanel.BackColor = System.Drawing.Color.Transparent
        Me.CGridPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CGridPanel.Controls.Add(Me.GroupBox3)
        Me.CGridPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CGridPanel.Location = New System.Drawing.Point(0, 0)
        Me.CGridPanel.Name = "CGridPanel"
        Me.CGridPanel.Size = New System.Drawing.Size(251, 251)
        Me.CGridPanel.TabIndex = 39
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.CGrid)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Font = New System.Drawing.Font("Californian FB", 14.25!)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Brown
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(251, 251)
        Me.GroupBox3.TabIndex = 37
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Searching Information"
        '
        'CGrid
        '
        Me.CGrid.AccessibleDescription = "212, 232, 252"
        Me.CGrid.AllowUserToAddRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightYellow
        Me.CGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.CGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.CGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.CGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle35.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle35.Font = New System.Drawing.Font("Californian FB", 14.25!)
        DataGridViewCellStyle35.ForeColor = System.Drawing.Color.Brown
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle35
        Me.CGrid.ColumnHeadersHeight = 25
        Me.CGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.CGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CGrid.GridColor = System.Drawing.Color.SteelBlue
        Me.CGrid.Location = New System.Drawing.Point(3, 25)
        Me.CGrid.Name = "CGrid"
        Me.CGrid.ReadOnly = True
        Me.CGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle52.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Californian FB", 14.25!)
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle52.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle52.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle52.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle52
        Me.CGrid.RowHeadersWidth = 60
        Me.CGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle55.BackColor = System.Drawing.Color.LightCyan
        DataGridViewCellStyle55.ForeColor = System.Drawing.Color.Black
        Me.CGrid.RowsDefaultCellStyle = DataGridViewCellStyle55
        Me.CGrid.RowTemplate.Height = 20
        Me.CGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CGrid.Size = New System.Drawing.Size(245, 223)
        Me.CGrid.TabIndex = 3
        '
        'AmountPanel
        '
        Me.AmountPanel.BackColor = System.Drawing.Color.Transparent
        Me.AmountPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.AmountPanel.Controls.Add(Me.GroupQuantity)
        Me.AmountPanel.Controls.Add(Me.GroupInvoice)
        Me.AmountPanel.Controls.Add(Me.GroupGrandNetamount)
        Me.AmountPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.AmountPanel.Location = New System.Drawing.Point(251, 0)
        Me.AmountPanel.Name = "AmountPanel"
        Me.AmountPanel.Size = New System.Drawing.Size(636, 251)
        Me.AmountPanel.TabIndex = 2
        '
        'GroupQuantity
        '
        Me.GroupQuantity.BackColor = System.Drawing.Color.Transparent
        Me.GroupQuantity.Controls.Add(Me.IPointLbl)
        Me.GroupQuantity.Controls.Add(Me.TPointLbl)
        Me.GroupQuantity.Controls.Add(Me.Label14)
        Me.GroupQuantity.Controls.Add(Me.ILbl)
        Me.GroupQuantity.Controls.Add(Me.OPointLbl)
        Me.GroupQuantity.Controls.Add(Me.InVisible_Button)
        Me.GroupQuantity.Controls.Add(Me.CPointLbl)
        Me.GroupQuantity.Controls.Add(Me.Label8)
        Me.GroupQuantity.Controls.Add(Me.QuantityLBL)
        Me.GroupQuantity.Controls.Add(Me.PointsInfoLBL)
        Me.GroupQuantity.Controls.Add(Me.PointsIDLbl)
        Me.GroupQuantity.Controls.Add(Me.LastbilltimeLBL)
        Me.GroupQuantity.Controls.Add(Me.WeightLBL)
        Me.GroupQuantity.Controls.Add(Me.Label28)
        Me.GroupQuantity.Controls.Add(Me.UnitqtyLBL)
        Me.GroupQuantity.Controls.Add(Me.LastbillLBL)
        Me.GroupQuantity.Controls.Add(Me.FreeQuantityLBL)
        Me.GroupQuantity.Controls.Add(Me.Label30)
        Me.GroupQuantity.Controls.Add(Me.Label21)
        Me.GroupQuantity.Controls.Add(Me.TotalItemLBL)
        Me.GroupQuantity.Controls.Add(Me.Label1)
        Me.GroupQuantity.Controls.Add(Me.Label19)
        Me.GroupQuantity.Controls.Add(Me.Label25)
        Me.GroupQuantity.Controls.Add(Me.Label5)
        Me.GroupQuantity.Controls.Add(Me.LOPntLBL)
        Me.GroupQuantity.Font = New System.Drawing.Font("Californian FB", 14.25!)
        Me.GroupQuantity.ForeColor = System.Drawing.Color.Brown
        Me.GroupQuantity.Location = New System.Drawing.Point(339, -2)
        Me.GroupQuantity.Name = "GroupQuantity"
        Me.GroupQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.GroupQuantity.Size = New System.Drawing.Size(296, 253)
        Me.GroupQuantity.TabIndex = 38
        Me.GroupQuantity.TabStop = False
        Me.GroupQuantity.Text = "Quantity Information"
        '
        'IPointLbl
        '
        Me.IPointLbl.BackColor = System.Drawing.Color.Transparent
        Me.IPointLbl.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPointLbl.ForeColor = System.Drawing.Color.DarkRed
        Me.IPointLbl.Location = New System.Drawing.Point(187, 173)
        Me.IPointLbl.Name = "IPointLbl"
        Me.IPointLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IPointLbl.Size = New System.Drawing.Size(107, 24)
        Me.IPointLbl.TabIndex = 32
        Me.IPointLbl.Text = "0"
        Me.IPointLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TPointLbl
        '
        Me.TPointLbl.BackColor = System.Drawing.Color.Transparent
        Me.TPointLbl.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TPointLbl.ForeColor = System.Drawing.Color.DarkRed
        Me.TPointLbl.Location = New System.Drawing.Point(47, 172)
        Me.TPointLbl.Name = "TPointLbl"
        Me.TPointLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TPointLbl.Size = New System.Drawing.Size(107, 24)
        Me.TPointLbl.TabIndex = 30
        Me.TPointLbl.Text = "0"
        Me.TPointLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.Location = New System.Drawing.Point(4, 174)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 19)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "TPnt"
        '
        'ILbl
        '
        Me.ILbl.AutoSize = True
        Me.ILbl.BackColor = System.Drawing.Color.Transparent
        Me.ILbl.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ILbl.ForeColor = System.Drawing.Color.Blue
        Me.ILbl.Location = New System.Drawing.Point(150, 174)
        Me.ILbl.Name = "ILbl"
        Me.ILbl.Size = New System.Drawing.Size(36, 19)
        Me.ILbl.TabIndex = 31
        Me.ILbl.Text = "IPnt"
        '
        'OPointLbl
        '
        Me.OPointLbl.BackColor = System.Drawing.Color.Transparent
        Me.OPointLbl.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OPointLbl.ForeColor = System.Drawing.Color.DarkRed
        Me.OPointLbl.Location = New System.Drawing.Point(187, 147)
        Me.OPointLbl.Name = "OPointLbl"
        Me.OPointLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPointLbl.Size = New System.Drawing.Size(107, 24)
        Me.OPointLbl.TabIndex = 28
        Me.OPointLbl.Text = "0"
        Me.OPointLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InVisible_Button
        '
        Me.InVisible_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.InVisible_Button.ForeColor = System.Drawing.Color.Black
        Me.InVisible_Button.Location = New System.Drawing.Point(52, 113)
        Me.InVisible_Button.Name = "InVisible_Button"
        Me.InVisible_Button.Size = New System.Drawing.Size(56, 26)
        Me.InVisible_Button.TabIndex = 5
        Me.InVisible_Button.Text = "OK"
        Me.InVisible_Button.UseVisualStyleBackColor = True
        Me.InVisible_Button.Visible = False
        '
        'CPointLbl
        '
        Me.CPointLbl.BackColor = System.Drawing.Color.Transparent
        Me.CPointLbl.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CPointLbl.ForeColor = System.Drawing.Color.DarkRed
        Me.CPointLbl.Location = New System.Drawing.Point(47, 146)
        Me.CPointLbl.Name = "CPointLbl"
        Me.CPointLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CPointLbl.Size = New System.Drawing.Size(107, 24)
        Me.CPointLbl.TabIndex = 26
        Me.CPointLbl.Text = "0"
        Me.CPointLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(4, 149)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 19)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "CPnt"
        '
        'QuantityLBL
        '
        Me.QuantityLBL.BackColor = System.Drawing.Color.Transparent
        Me.QuantityLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QuantityLBL.ForeColor = System.Drawing.Color.DarkBlue
        Me.QuantityLBL.Location = New System.Drawing.Point(47, 42)
        Me.QuantityLBL.Name = "QuantityLBL"
        Me.QuantityLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QuantityLBL.Size = New System.Drawing.Size(107, 24)
        Me.QuantityLBL.TabIndex = 9
        Me.QuantityLBL.Text = "0"
        Me.QuantityLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PointsInfoLBL
        '
        Me.PointsInfoLBL.BackColor = System.Drawing.Color.Transparent
        Me.PointsInfoLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PointsInfoLBL.ForeColor = System.Drawing.Color.DarkRed
        Me.PointsInfoLBL.Location = New System.Drawing.Point(3, 120)
        Me.PointsInfoLBL.Name = "PointsInfoLBL"
        Me.PointsInfoLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PointsInfoLBL.Size = New System.Drawing.Size(291, 24)
        Me.PointsInfoLBL.TabIndex = 24
        Me.PointsInfoLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PointsIDLbl
        '
        Me.PointsIDLbl.BackColor = System.Drawing.Color.Transparent
        Me.PointsIDLbl.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PointsIDLbl.ForeColor = System.Drawing.Color.DarkRed
        Me.PointsIDLbl.Location = New System.Drawing.Point(3, 94)
        Me.PointsIDLbl.Name = "PointsIDLbl"
        Me.PointsIDLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PointsIDLbl.Size = New System.Drawing.Size(291, 24)
        Me.PointsIDLbl.TabIndex = 23
        Me.PointsIDLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LastbilltimeLBL
        '
        Me.LastbilltimeLBL.BackColor = System.Drawing.Color.Transparent
        Me.LastbilltimeLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastbilltimeLBL.ForeColor = System.Drawing.Color.DarkOrchid
        Me.LastbilltimeLBL.Location = New System.Drawing.Point(3, 224)
        Me.LastbilltimeLBL.Name = "LastbilltimeLBL"
        Me.LastbilltimeLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LastbilltimeLBL.Size = New System.Drawing.Size(291, 24)
        Me.LastbilltimeLBL.TabIndex = 21
        Me.LastbilltimeLBL.Text = "0"
        Me.LastbilltimeLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WeightLBL
        '
        Me.WeightLBL.BackColor = System.Drawing.Color.Transparent
        Me.WeightLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WeightLBL.ForeColor = System.Drawing.Color.DarkRed
        Me.WeightLBL.Location = New System.Drawing.Point(47, 68)
        Me.WeightLBL.Name = "WeightLBL"
        Me.WeightLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WeightLBL.Size = New System.Drawing.Size(107, 24)
        Me.WeightLBL.TabIndex = 17
        Me.WeightLBL.Text = "0"
        Me.WeightLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(4, 70)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(43, 19)
        Me.Label28.TabIndex = 16
        Me.Label28.Text = "Weit"
        '
        'UnitqtyLBL
        '
        Me.UnitqtyLBL.BackColor = System.Drawing.Color.Transparent
        Me.UnitqtyLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitqtyLBL.ForeColor = System.Drawing.Color.DarkBlue
        Me.UnitqtyLBL.Location = New System.Drawing.Point(192, 42)
        Me.UnitqtyLBL.Name = "UnitqtyLBL"
        Me.UnitqtyLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UnitqtyLBL.Size = New System.Drawing.Size(102, 24)
        Me.UnitqtyLBL.TabIndex = 15
        Me.UnitqtyLBL.Text = "0"
        Me.UnitqtyLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LastbillLBL
        '
        Me.LastbillLBL.BackColor = System.Drawing.Color.Transparent
        Me.LastbillLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastbillLBL.ForeColor = System.Drawing.Color.DarkOrchid
        Me.LastbillLBL.Location = New System.Drawing.Point(152, 199)
        Me.LastbillLBL.Name = "LastbillLBL"
        Me.LastbillLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LastbillLBL.Size = New System.Drawing.Size(142, 24)
        Me.LastbillLBL.TabIndex = 19
        Me.LastbillLBL.Text = "0"
        Me.LastbillLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FreeQuantityLBL
        '
        Me.FreeQuantityLBL.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FreeQuantityLBL.BackColor = System.Drawing.Color.Transparent
        Me.FreeQuantityLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FreeQuantityLBL.ForeColor = System.Drawing.Color.DarkBlue
        Me.FreeQuantityLBL.Location = New System.Drawing.Point(195, 17)
        Me.FreeQuantityLBL.Name = "FreeQuantityLBL"
        Me.FreeQuantityLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FreeQuantityLBL.Size = New System.Drawing.Size(99, 24)
        Me.FreeQuantityLBL.TabIndex = 13
        Me.FreeQuantityLBL.Text = "0"
        Me.FreeQuantityLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Blue
        Me.Label30.Location = New System.Drawing.Point(4, 201)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(128, 19)
        Me.Label30.TabIndex = 18
        Me.Label30.Text = "LastBillInformation"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Location = New System.Drawing.Point(4, 44)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(33, 19)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Qty"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TotalItemLBL
        '
        Me.TotalItemLBL.BackColor = System.Drawing.Color.Transparent
        Me.TotalItemLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalItemLBL.ForeColor = System.Drawing.Color.DarkBlue
        Me.TotalItemLBL.Location = New System.Drawing.Point(47, 16)
        Me.TotalItemLBL.Name = "TotalItemLBL"
        Me.TotalItemLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TotalItemLBL.Size = New System.Drawing.Size(107, 24)
        Me.TotalItemLBL.TabIndex = 5
        Me.TotalItemLBL.Text = "0"
        Me.TotalItemLBL.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(150, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 19)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Free"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(4, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 19)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Items"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Blue
        Me.Label25.Location = New System.Drawing.Point(150, 44)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(45, 19)
        Me.Label25.TabIndex = 14
        Me.Label25.Text = "UQty"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(152, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(142, 18)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "F1.Points Customer"
        '
        'LOPntLBL
        '
        Me.LOPntLBL.AutoSize = True
        Me.LOPntLBL.BackColor = System.Drawing.Color.Transparent
        Me.LOPntLBL.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LOPntLBL.ForeColor = System.Drawing.Color.Blue
        Me.LOPntLBL.Location = New System.Drawing.Point(150, 149)
        Me.LOPntLBL.Name = "LOPntLBL"
        Me.LOPntLBL.Size = New System.Drawing.Size(43, 19)
        Me.LOPntLBL.TabIndex = 27
        Me.LOPntLBL.Text = "OPnt"
        '
        'GroupInvoice
        '
        Me.GroupInvoice.BackColor = System.Drawing.Color.Transparent
        Me.GroupInvoice.Controls.Add(Me.PurchaserateLBL)
        Me.GroupInvoice.Controls.Add(Me.Label7)
        Me.GroupInvoice.Controls.Add(Me.LAddress)
        Me.GroupInvoice.Controls.Add(Me.LFullName)
        Me.GroupInvoice.Controls.Add(Me.LBalance)
        Me.GroupInvoice.Controls.Add(Me.PointDiscountLBL)
        Me.GroupInvoice.Controls.Add(Me.NetchargeLBL)
        Me.GroupInvoice.Controls.Add(Me.Label3)
        Me.GroupInvoice.Controls.Add(Me.MRPRateLBL)
        Me.GroupInvoice.Controls.Add(Me.Label23)
        Me.GroupInvoice.Controls.Add(Me.DiscountLBL1)
        Me.GroupInvoice.Controls.Add(Me.NetAmountLBL)
        Me.GroupInvoice.Controls.Add(Me.TaxLBL)
        Me.GroupInvoice.Controls.Add(Me.GrossLBL)
        Me.GroupInvoice.Controls.Add(Me.BILLLBL)
        Me.GroupInvoice.Controls.Add(Me.Label24)
        Me.GroupInvoice.Controls.Add(Me.DiscountLBL)
        Me.GroupInvoice.Controls.Add(Me.LCredit)
        Me.GroupInvoice.Controls.Add(Me.Label18)
        Me.GroupInvoice.Controls.Add(Me.Label4)
        Me.GroupInvoice.Controls.Add(Me.Label6)
        Me.GroupInvoice.Font = New System.Drawing.Font("Californian FB", 14.25!)
        Me.GroupInvoice.ForeColor = System.Drawing.Color.Brown
        Me.GroupInvoice.Location = New System.Drawing.Point(5, -2)
        Me.GroupInvoice.Name = "GroupInvoice"
        Me.GroupInvoice.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.GroupInvoice.Size = New System.Drawing.Size(333, 253)
        Me.GroupInvoice.TabIndex = 37
        Me.GroupInvoice.TabStop = False
        Me.GroupInvoice.Text = "Invoice Information"
        '
        'PurchaserateLBL
        '
        Me.PurchaserateLBL.BackColor = System.Drawing.Color.Transparent
        Me.PurchaserateLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurchaserateLBL.ForeColor = System.Drawing.Color.Red
        Me.PurchaserateLBL.Location = New System.Drawing.Point(221, 138)
        Me.PurchaserateLBL.Name = "PurchaserateLBL"
        Me.PurchaserateLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PurchaserateLBL.Size = New System.Drawing.Size(108, 24)
        Me.PurchaserateLBL.TabIndex = 29
        Me.PurchaserateLBL.Text = "0"
        Me.PurchaserateLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(178, 141)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 19)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Code"
        '
        'LAddress
        '
        Me.LAddress.AutoSize = True
        Me.LAddress.BackColor = System.Drawing.Color.Transparent
        Me.LAddress.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LAddress.ForeColor = System.Drawing.Color.Blue
        Me.LAddress.Location = New System.Drawing.Point(2, 205)
        Me.LAddress.Name = "LAddress"
        Me.LAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LAddress.Size = New System.Drawing.Size(128, 19)
        Me.LAddress.TabIndex = 27
        Me.LAddress.Text = "Accounter Address"
        Me.LAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LFullName
        '
        Me.LFullName.AutoSize = True
        Me.LFullName.BackColor = System.Drawing.Color.Transparent
        Me.LFullName.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LFullName.ForeColor = System.Drawing.Color.Blue
        Me.LFullName.Location = New System.Drawing.Point(2, 181)
        Me.LFullName.Name = "LFullName"
        Me.LFullName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LFullName.Size = New System.Drawing.Size(115, 19)
        Me.LFullName.TabIndex = 26
        Me.LFullName.Text = "Accounter Name"
        Me.LFullName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBalance
        '
        Me.LBalance.AutoSize = True
        Me.LBalance.BackColor = System.Drawing.Color.Transparent
        Me.LBalance.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBalance.ForeColor = System.Drawing.Color.Blue
        Me.LBalance.Location = New System.Drawing.Point(2, 229)
        Me.LBalance.Name = "LBalance"
        Me.LBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBalance.Size = New System.Drawing.Size(125, 19)
        Me.LBalance.TabIndex = 25
        Me.LBalance.Text = "Accounter Balance"
        Me.LBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PointDiscountLBL
        '
        Me.PointDiscountLBL.BackColor = System.Drawing.Color.Transparent
        Me.PointDiscountLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PointDiscountLBL.ForeColor = System.Drawing.Color.Red
        Me.PointDiscountLBL.Location = New System.Drawing.Point(221, 114)
        Me.PointDiscountLBL.Name = "PointDiscountLBL"
        Me.PointDiscountLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PointDiscountLBL.Size = New System.Drawing.Size(108, 24)
        Me.PointDiscountLBL.TabIndex = 23
        Me.PointDiscountLBL.Text = "0"
        Me.PointDiscountLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NetchargeLBL
        '
        Me.NetchargeLBL.BackColor = System.Drawing.Color.Transparent
        Me.NetchargeLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetchargeLBL.ForeColor = System.Drawing.Color.Red
        Me.NetchargeLBL.Location = New System.Drawing.Point(86, 137)
        Me.NetchargeLBL.Name = "NetchargeLBL"
        Me.NetchargeLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NetchargeLBL.Size = New System.Drawing.Size(90, 26)
        Me.NetchargeLBL.TabIndex = 21
        Me.NetchargeLBL.Text = "0"
        Me.NetchargeLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(2, 141)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 19)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Netcharge"
        '
        'MRPRateLBL
        '
        Me.MRPRateLBL.BackColor = System.Drawing.Color.Transparent
        Me.MRPRateLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MRPRateLBL.ForeColor = System.Drawing.Color.Black
        Me.MRPRateLBL.Location = New System.Drawing.Point(54, 89)
        Me.MRPRateLBL.Name = "MRPRateLBL"
        Me.MRPRateLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MRPRateLBL.Size = New System.Drawing.Size(122, 24)
        Me.MRPRateLBL.TabIndex = 19
        Me.MRPRateLBL.Text = "0"
        Me.MRPRateLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.Location = New System.Drawing.Point(2, 92)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(37, 19)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "Mrp"
        '
        'DiscountLBL1
        '
        Me.DiscountLBL1.BackColor = System.Drawing.Color.Transparent
        Me.DiscountLBL1.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiscountLBL1.ForeColor = System.Drawing.Color.Red
        Me.DiscountLBL1.Location = New System.Drawing.Point(48, 114)
        Me.DiscountLBL1.Name = "DiscountLBL1"
        Me.DiscountLBL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DiscountLBL1.Size = New System.Drawing.Size(128, 24)
        Me.DiscountLBL1.TabIndex = 17
        Me.DiscountLBL1.Text = "0"
        Me.DiscountLBL1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NetAmountLBL
        '
        Me.NetAmountLBL.BackColor = System.Drawing.Color.Transparent
        Me.NetAmountLBL.Font = New System.Drawing.Font("Times New Roman", 38.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetAmountLBL.ForeColor = System.Drawing.Color.OrangeRed
        Me.NetAmountLBL.Location = New System.Drawing.Point(5, 13)
        Me.NetAmountLBL.Name = "NetAmountLBL"
        Me.NetAmountLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NetAmountLBL.Size = New System.Drawing.Size(324, 54)
        Me.NetAmountLBL.TabIndex = 15
        Me.NetAmountLBL.Text = "Amount"
        Me.NetAmountLBL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TaxLBL
        '
        Me.TaxLBL.BackColor = System.Drawing.Color.Transparent
        Me.TaxLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaxLBL.ForeColor = System.Drawing.Color.Green
        Me.TaxLBL.Location = New System.Drawing.Point(221, 65)
        Me.TaxLBL.Name = "TaxLBL"
        Me.TaxLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TaxLBL.Size = New System.Drawing.Size(108, 24)
        Me.TaxLBL.TabIndex = 11
        Me.TaxLBL.Text = "0"
        Me.TaxLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrossLBL
        '
        Me.GrossLBL.BackColor = System.Drawing.Color.Transparent
        Me.GrossLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrossLBL.ForeColor = System.Drawing.Color.Black
        Me.GrossLBL.Location = New System.Drawing.Point(48, 65)
        Me.GrossLBL.Name = "GrossLBL"
        Me.GrossLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GrossLBL.Size = New System.Drawing.Size(128, 25)
        Me.GrossLBL.TabIndex = 3
        Me.GrossLBL.Text = "0"
        Me.GrossLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BILLLBL
        '
        Me.BILLLBL.AutoSize = True
        Me.BILLLBL.BackColor = System.Drawing.Color.Transparent
        Me.BILLLBL.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BILLLBL.ForeColor = System.Drawing.Color.Blue
        Me.BILLLBL.Location = New System.Drawing.Point(2, 68)
        Me.BILLLBL.Name = "BILLLBL"
        Me.BILLLBL.Size = New System.Drawing.Size(45, 19)
        Me.BILLLBL.TabIndex = 2
        Me.BILLLBL.Text = "Gross"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Blue
        Me.Label24.Location = New System.Drawing.Point(2, 117)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(42, 19)
        Me.Label24.TabIndex = 16
        Me.Label24.Text = "Disc1"
        '
        'DiscountLBL
        '
        Me.DiscountLBL.BackColor = System.Drawing.Color.Transparent
        Me.DiscountLBL.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiscountLBL.ForeColor = System.Drawing.Color.Red
        Me.DiscountLBL.Location = New System.Drawing.Point(221, 89)
        Me.DiscountLBL.Name = "DiscountLBL"
        Me.DiscountLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DiscountLBL.Size = New System.Drawing.Size(108, 24)
        Me.DiscountLBL.TabIndex = 8
        Me.DiscountLBL.Text = "0"
        Me.DiscountLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LCredit
        '
        Me.LCredit.AutoSize = True
        Me.LCredit.BackColor = System.Drawing.Color.Transparent
        Me.LCredit.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCredit.ForeColor = System.Drawing.Color.Blue
        Me.LCredit.Location = New System.Drawing.Point(2, 161)
        Me.LCredit.Name = "LCredit"
        Me.LCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LCredit.Size = New System.Drawing.Size(72, 19)
        Me.LCredit.TabIndex = 24
        Me.LCredit.Text = "Credit Bill"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.Location = New System.Drawing.Point(178, 68)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 19)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "Tax"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(178, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 19)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Disc"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(178, 117)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 19)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "PDisc"
        '
        'GroupGrandNetamount
        '
        Me.GroupGrandNetamount.BackColor = System.Drawing.Color.Transparent
        Me.GroupGrandNetamount.Controls.Add(Me.GrandNetamount)
        Me.GroupGrandNetamount.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupGrandNetamount.Font = New System.Drawing.Font("Californian FB", 14.25!)
        Me.GroupGrandNetamount.ForeColor = System.Drawing.Color.Brown
        Me.GroupGrandNetamount.Location = New System.Drawing.Point(621, 0)
        Me.GroupGrandNetamount.Name = "GroupGrandNetamount"
        Me.GroupGrandNetamount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.GroupGrandNetamount.Size = New System.Drawing.Size(15, 251)
        Me.GroupGrandNetamount.TabIndex = 38
        Me.GroupGrandNetamount.TabStop = False
        Me.GroupGrandNetamount.Text = "Invoice Information"
        Me.GroupGrandNetamount.Visible = False
        '
        'GrandNetamount
        '
        Me.GrandNetamount.BackColor = System.Drawing.Color.Transparent
        Me.GrandNetamount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrandNetamount.Font = New System.Drawing.Font("Times New Roman", 72.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrandNetamount.ForeColor = System.Drawing.Color.OrangeRed
        Me.GrandNetamount.Location = New System.Drawing.Point(3, 25)
        Me.GrandNetamount.Name = "GrandNetamount"
        Me.GrandNetamount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GrandNetamount.Size = New System.Drawing.Size(9, 223)
        Me.GrandNetamount.TabIndex = 15
        Me.GrandNetamount.Text = "Amount"
        Me.GrandNetamount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TopPanel
        '
        Me.TopPanel.AutoSize = True
        Me.TopPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.TopPanel.BackgroundImage = My.Resources.Resources.mnuback
        Me.TopPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TopPanel.Controls.Add(Me.GroupBox5)
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.ImeMode = System.Windows.Forms.ImeMode.On
        Me.TopPanel.Location = New System.Drawing.Point(0, 35)
        Me.TopPanel.Name = "TopPanel"
        Me.TopPanel.Size = New System.Drawing.Size(887, 124)
        Me.TopPanel.TabIndex = 11
        '
        'GroupBox5
        '
        Me.GroupBox5.AutoSize = True
        Me.GroupBox5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.Panel1)
        Me.GroupBox5.Controls.Add(Me.TopPNL1)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox5.Font = New System.Drawing.Font("Californian FB", 14.25!)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Chocolate
        Me.GroupBox5.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(887, 124)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Header Information"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.TopPNL2)
        Me.Panel1.Controls.Add(Me.ErrorLable)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 89)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(881, 32)
        Me.Panel1.TabIndex = 29
        '
        'TopPNL2
        '
        Me.TopPNL2.AutoSize = True
        Me.TopPNL2.Controls.Add(Me.PBatchNo)
        Me.TopPNL2.Controls.Add(Me.PQuantity)
        Me.TopPNL2.Controls.Add(Me.PRate)
        Me.TopPNL2.Controls.Add(Me.PMRP)
        Me.TopPNL2.Controls.Add(Me.PDiscount)
        Me.TopPNL2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopPNL2.Location = New System.Drawing.Point(0, 0)
        Me.TopPNL2.Name = "TopPNL2"
        Me.TopPNL2.Size = New System.Drawing.Size(722, 32)
        Me.TopPNL2.TabIndex = 26
        '
        'PBatchNo
        '
        Me.PBatchNo.Controls.Add(Me.TBatchNo)
        Me.PBatchNo.Controls.Add(Me.LBatchNo)
        Me.PBatchNo.Location = New System.Drawing.Point(3, 3)
        Me.PBatchNo.Name = "PBatchNo"
        Me.PBatchNo.Size = New System.Drawing.Size(180, 26)
        Me.PBatchNo.TabIndex = 1
        '
        'TBatchNo
        '
        Me.TBatchNo.BackColor = System.Drawing.Color.Azure
        Me.TBatchNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBatchNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBatchNo.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBatchNo.ForeColor = System.Drawing.Color.Black
        Me.TBatchNo.Location = New System.Drawing.Point(62, 0)
        Me.TBatchNo.Name = "TBatchNo"
        Me.TBatchNo.Size = New System.Drawing.Size(118, 26)
        Me.TBatchNo.TabIndex = 40
        '
        'LBatchNo
        '
        Me.LBatchNo.Dock = System.Windows.Forms.DockStyle.Left
        Me.LBatchNo.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.LBatchNo.ForeColor = System.Drawing.Color.Blue
        Me.LBatchNo.Location = New System.Drawing.Point(0, 0)
        Me.LBatchNo.Name = "LBatchNo"
        Me.LBatchNo.Size = New System.Drawing.Size(62, 26)
        Me.LBatchNo.TabIndex = 41
        Me.LBatchNo.Text = "Batch"
        Me.LBatchNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PQuantity
        '
        Me.PQuantity.Controls.Add(Me.TQuantity)
        Me.PQuantity.Controls.Add(Me.LQuantity)
        Me.PQuantity.Location = New System.Drawing.Point(189, 3)
        Me.PQuantity.Name = "PQuantity"
        Me.PQuantity.Size = New System.Drawing.Size(105, 26)
        Me.PQuantity.TabIndex = 2
        '
        'TQuantity
        '
        Me.TQuantity.BackColor = System.Drawing.Color.Azure
        Me.TQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TQuantity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TQuantity.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TQuantity.ForeColor = System.Drawing.Color.Black
        Me.TQuantity.Location = New System.Drawing.Point(40, 0)
        Me.TQuantity.Name = "TQuantity"
        Me.TQuantity.Size = New System.Drawing.Size(65, 26)
        Me.TQuantity.TabIndex = 62
        '
        'LQuantity
        '
        Me.LQuantity.Dock = System.Windows.Forms.DockStyle.Left
        Me.LQuantity.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.LQuantity.ForeColor = System.Drawing.Color.Blue
        Me.LQuantity.Location = New System.Drawing.Point(0, 0)
        Me.LQuantity.Name = "LQuantity"
        Me.LQuantity.Size = New System.Drawing.Size(40, 26)
        Me.LQuantity.TabIndex = 63
        Me.LQuantity.Text = "Qty"
        Me.LQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PRate
        '
        Me.PRate.Controls.Add(Me.TRate)
        Me.PRate.Controls.Add(Me.LRate)
        Me.PRate.Location = New System.Drawing.Point(300, 3)
        Me.PRate.Name = "PRate"
        Me.PRate.Size = New System.Drawing.Size(105, 26)
        Me.PRate.TabIndex = 3
        '
        'TRate
        '
        Me.TRate.BackColor = System.Drawing.Color.Azure
        Me.TRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TRate.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate.ForeColor = System.Drawing.Color.Black
        Me.TRate.Location = New System.Drawing.Point(40, 0)
        Me.TRate.Name = "TRate"
        Me.TRate.Size = New System.Drawing.Size(65, 26)
        Me.TRate.TabIndex = 62
        '
        'LRate
        '
        Me.LRate.Dock = System.Windows.Forms.DockStyle.Left
        Me.LRate.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.LRate.ForeColor = System.Drawing.Color.Blue
        Me.LRate.Location = New System.Drawing.Point(0, 0)
        Me.LRate.Name = "LRate"
        Me.LRate.Size = New System.Drawing.Size(40, 26)
        Me.LRate.TabIndex = 63
        Me.LRate.Text = "Rate"
        Me.LRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PMRP
        '
        Me.PMRP.Controls.Add(Me.TMRP)
        Me.PMRP.Controls.Add(Me.LMRP)
        Me.PMRP.Location = New System.Drawing.Point(411, 3)
        Me.PMRP.Name = "PMRP"
        Me.PMRP.Size = New System.Drawing.Size(105, 26)
        Me.PMRP.TabIndex = 4
        '
        'TMRP
        '
        Me.TMRP.BackColor = System.Drawing.Color.Azure
        Me.TMRP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TMRP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TMRP.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TMRP.ForeColor = System.Drawing.Color.Black
        Me.TMRP.Location = New System.Drawing.Point(40, 0)
        Me.TMRP.Name = "TMRP"
        Me.TMRP.Size = New System.Drawing.Size(65, 26)
        Me.TMRP.TabIndex = 62
        '
        'LMRP
        '
        Me.LMRP.Dock = System.Windows.Forms.DockStyle.Left
        Me.LMRP.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.LMRP.ForeColor = System.Drawing.Color.Blue
        Me.LMRP.Location = New System.Drawing.Point(0, 0)
        Me.LMRP.Name = "LMRP"
        Me.LMRP.Size = New System.Drawing.Size(40, 26)
        Me.LMRP.TabIndex = 63
        Me.LMRP.Text = "MRP"
        Me.LMRP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PDiscount
        '
        Me.PDiscount.Controls.Add(Me.TDiscount)
        Me.PDiscount.Controls.Add(Me.LDiscount)
        Me.PDiscount.Location = New System.Drawing.Point(522, 3)
        Me.PDiscount.Name = "PDiscount"
        Me.PDiscount.Size = New System.Drawing.Size(105, 26)
        Me.PDiscount.TabIndex = 5
        '
        'TDiscount
        '
        Me.TDiscount.BackColor = System.Drawing.Color.Azure
        Me.TDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TDiscount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TDiscount.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TDiscount.ForeColor = System.Drawing.Color.Black
        Me.TDiscount.Location = New System.Drawing.Point(38, 0)
        Me.TDiscount.Name = "TDiscount"
        Me.TDiscount.Size = New System.Drawing.Size(67, 26)
        Me.TDiscount.TabIndex = 62
        '
        'LDiscount
        '
        Me.LDiscount.Dock = System.Windows.Forms.DockStyle.Left
        Me.LDiscount.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.LDiscount.ForeColor = System.Drawing.Color.Blue
        Me.LDiscount.Location = New System.Drawing.Point(0, 0)
        Me.LDiscount.Name = "LDiscount"
        Me.LDiscount.Size = New System.Drawing.Size(38, 26)
        Me.LDiscount.TabIndex = 63
        Me.LDiscount.Text = "Dis"
        Me.LDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ErrorLable
        '
        Me.ErrorLable.Dock = System.Windows.Forms.DockStyle.Right
        Me.ErrorLable.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.ErrorLable.ForeColor = System.Drawing.Color.Red
        Me.ErrorLable.Location = New System.Drawing.Point(722, 0)
        Me.ErrorLable.Name = "ErrorLable"
        Me.ErrorLable.Size = New System.Drawing.Size(159, 32)
        Me.ErrorLable.TabIndex = 64
        Me.ErrorLable.Text = "<-----"
        Me.ErrorLable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TopPNL1
        '
        Me.TopPNL1.AutoSize = True
        Me.TopPNL1.Controls.Add(Me.PDate)
        Me.TopPNL1.Controls.Add(Me.PInvoice)
        Me.TopPNL1.Controls.Add(Me.PAccount)
        Me.TopPNL1.Controls.Add(Me.PPricelist)
        Me.TopPNL1.Controls.Add(Me.PSalesman)
        Me.TopPNL1.Controls.Add(Me.PDoctor)
        Me.TopPNL1.Controls.Add(Me.PPatient)
        Me.TopPNL1.Controls.Add(Me.PTowardsVno)
        Me.TopPNL1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPNL1.ForeColor = System.Drawing.Color.White
        Me.TopPNL1.Location = New System.Drawing.Point(3, 25)
        Me.TopPNL1.Name = "TopPNL1"
        Me.TopPNL1.Size = New System.Drawing.Size(881, 64)
        Me.TopPNL1.TabIndex = 2
        '
        'PDate
        '
        Me.PDate.Controls.Add(Me.TDate)
        Me.PDate.Controls.Add(Me.LDate)
        Me.PDate.Location = New System.Drawing.Point(3, 3)
        Me.PDate.Name = "PDate"
        Me.PDate.Size = New System.Drawing.Size(185, 26)
        Me.PDate.TabIndex = 0
        '
        'TDate
        '
        Me.TDate.CalendarForeColor = System.Drawing.Color.SteelBlue
        Me.TDate.CustomFormat = "dd/MM/yyyy"
        Me.TDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TDate.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TDate.Location = New System.Drawing.Point(62, 0)
        Me.TDate.Margin = New System.Windows.Forms.Padding(0)
        Me.TDate.Name = "TDate"
        Me.TDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TDate.Size = New System.Drawing.Size(123, 27)
        Me.TDate.TabIndex = 4
        '
        'LDate
        '
        Me.LDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.LDate.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.LDate.ForeColor = System.Drawing.Color.Blue
        Me.LDate.Location = New System.Drawing.Point(0, 0)
        Me.LDate.Name = "LDate"
        Me.LDate.Size = New System.Drawing.Size(62, 26)
        Me.LDate.TabIndex = 3
        Me.LDate.Text = "Date"
        Me.LDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PInvoice
        '
        Me.PInvoice.Controls.Add(Me.TInvoice)
        Me.PInvoice.Controls.Add(Me.LInvoice)
        Me.PInvoice.Location = New System.Drawing.Point(194, 3)
        Me.PInvoice.Name = "PInvoice"
        Me.PInvoice.Size = New System.Drawing.Size(185, 26)
        Me.PInvoice.TabIndex = 1
        '
        'TInvoice
        '
        Me.TInvoice.BackColor = System.Drawing.Color.Azure
        Me.TInvoice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TInvoice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TInvoice.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TInvoice.ForeColor = System.Drawing.Color.Black
        Me.TInvoice.Location = New System.Drawing.Point(62, 0)
        Me.TInvoice.Name = "TInvoice"
        Me.TInvoice.Size = New System.Drawing.Size(123, 26)
        Me.TInvoice.TabIndex = 38
        '
        'LInvoice
        '
        Me.LInvoice.Dock = System.Windows.Forms.DockStyle.Left
        Me.LInvoice.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.LInvoice.ForeColor = System.Drawing.Color.Blue
        Me.LInvoice.Location = New System.Drawing.Point(0, 0)
        Me.LInvoice.Name = "LInvoice"
        Me.LInvoice.Size = New System.Drawing.Size(62, 26)
        Me.LInvoice.TabIndex = 39
        Me.LInvoice.Text = "Invoice"
        Me.LInvoice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PAccount
        '
        Me.PAccount.Controls.Add(Me.TAccount)
        Me.PAccount.Controls.Add(Me.LAccount)
        Me.PAccount.Location = New System.Drawing.Point(385, 3)
        Me.PAccount.Name = "PAccount"
        Me.PAccount.Size = New System.Drawing.Size(185, 26)
        Me.PAccount.TabIndex = 2
        '
        'TAccount
        '
        Me.TAccount.AccessibleName = "1,3,4,5"
        Me.TAccount.BackColor = System.Drawing.Color.Azure
        Me.TAccount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAccount.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAccount.ForeColor = System.Drawing.Color.Black
        Me.TAccount.Location = New System.Drawing.Point(63, 0)
        Me.TAccount.Name = "TAccount"
        Me.TAccount.Size = New System.Drawing.Size(122, 26)
        Me.TAccount.TabIndex = 3
        '
        'LAccount
        '
        Me.LAccount.BackColor = System.Drawing.Color.Transparent
        Me.LAccount.Dock = System.Windows.Forms.DockStyle.Left
        Me.LAccount.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.LAccount.ForeColor = System.Drawing.Color.Blue
        Me.LAccount.Location = New System.Drawing.Point(0, 0)
        Me.LAccount.Name = "LAccount"
        Me.LAccount.Size = New System.Drawing.Size(63, 26)
        Me.LAccount.TabIndex = 4
        Me.LAccount.Text = "Party"
        Me.LAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PPricelist
        '
        Me.PPricelist.Controls.Add(Me.TPricelist)
        Me.PPricelist.Controls.Add(Me.LPricelist)
        Me.PPricelist.Location = New System.Drawing.Point(576, 3)
        Me.PPricelist.Name = "PPricelist"
        Me.PPricelist.Size = New System.Drawing.Size(185, 26)
        Me.PPricelist.TabIndex = 3
        '
        'TPricelist
        '
        Me.TPricelist.AccessibleName = "7"
        Me.TPricelist.BackColor = System.Drawing.Color.Azure
        Me.TPricelist.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TPricelist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TPricelist.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TPricelist.ForeColor = System.Drawing.Color.Black
        Me.TPricelist.Location = New System.Drawing.Point(63, 0)
        Me.TPricelist.Name = "TPricelist"
        Me.TPricelist.Size = New System.Drawing.Size(122, 26)
        Me.TPricelist.TabIndex = 48
        '
        'LPricelist
        '
        Me.LPricelist.Dock = System.Windows.Forms.DockStyle.Left
        Me.LPricelist.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.LPricelist.ForeColor = System.Drawing.Color.Blue
        Me.LPricelist.Location = New System.Drawing.Point(0, 0)
        Me.LPricelist.Name = "LPricelist"
        Me.LPricelist.Size = New System.Drawing.Size(63, 26)
        Me.LPricelist.TabIndex = 49
        Me.LPricelist.Text = "Pricelist"
        Me.LPricelist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PSalesman
        '
        Me.PSalesman.Controls.Add(Me.TSalesman)
        Me.PSalesman.Controls.Add(Me.LSalesman)
        Me.PSalesman.Location = New System.Drawing.Point(3, 35)
        Me.PSalesman.Name = "PSalesman"
        Me.PSalesman.Size = New System.Drawing.Size(185, 26)
        Me.PSalesman.TabIndex = 4
        '
        'TSalesman
        '
        Me.TSalesman.AccessibleName = "6,2"
        Me.TSalesman.BackColor = System.Drawing.Color.Azure
        Me.TSalesman.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSalesman.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TSalesman.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSalesman.ForeColor = System.Drawing.Color.Black
        Me.TSalesman.Location = New System.Drawing.Point(77, 0)
        Me.TSalesman.Name = "TSalesman"
        Me.TSalesman.Size = New System.Drawing.Size(108, 26)
        Me.TSalesman.TabIndex = 40
        '
        'LSalesman
        '
        Me.LSalesman.Dock = System.Windows.Forms.DockStyle.Left
        Me.LSalesman.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.LSalesman.ForeColor = System.Drawing.Color.Blue
        Me.LSalesman.Location = New System.Drawing.Point(0, 0)
        Me.LSalesman.Name = "LSalesman"
        Me.LSalesman.Size = New System.Drawing.Size(77, 26)
        Me.LSalesman.TabIndex = 41
        Me.LSalesman.Text = "Saleman"
        Me.LSalesman.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PDoctor
        '
        Me.PDoctor.Controls.Add(Me.TDoctor)
        Me.PDoctor.Controls.Add(Me.LDoctor)
        Me.PDoctor.Location = New System.Drawing.Point(194, 35)
        Me.PDoctor.Name = "PDoctor"
        Me.PDoctor.Size = New System.Drawing.Size(185, 26)
        Me.PDoctor.TabIndex = 5
        '
        'TDoctor
        '
        Me.TDoctor.AccessibleName = "7"
        Me.TDoctor.BackColor = System.Drawing.Color.Azure
        Me.TDoctor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TDoctor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TDoctor.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TDoctor.ForeColor = System.Drawing.Color.Black
        Me.TDoctor.Location = New System.Drawing.Point(63, 0)
        Me.TDoctor.Name = "TDoctor"
        Me.TDoctor.Size = New System.Drawing.Size(122, 26)
        Me.TDoctor.TabIndex = 50
        '
        'LDoctor
        '
        Me.LDoctor.Dock = System.Windows.Forms.DockStyle.Left
        Me.LDoctor.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.LDoctor.ForeColor = System.Drawing.Color.Blue
        Me.LDoctor.Location = New System.Drawing.Point(0, 0)
        Me.LDoctor.Name = "LDoctor"
        Me.LDoctor.Size = New System.Drawing.Size(63, 26)
        Me.LDoctor.TabIndex = 51
        Me.LDoctor.Text = "Doctor"
        Me.LDoctor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PPatient
        '
        Me.PPatient.Controls.Add(Me.TPatient)
        Me.PPatient.Controls.Add(Me.LPatient)
        Me.PPatient.Location = New System.Drawing.Point(385, 35)
        Me.PPatient.Name = "PPatient"
        Me.PPatient.Size = New System.Drawing.Size(200, 26)
        Me.PPatient.TabIndex = 5
        '
        'TPatient
        '
        Me.TPatient.AccessibleName = "8"
        Me.TPatient.BackColor = System.Drawing.Color.Azure
        Me.TPatient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TPatient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TPatient.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TPatient.ForeColor = System.Drawing.Color.Black
        Me.TPatient.Location = New System.Drawing.Point(74, 0)
        Me.TPatient.Name = "TPatient"
        Me.TPatient.Size = New System.Drawing.Size(126, 26)
        Me.TPatient.TabIndex = 44
        '
        'LPatient
        '
        Me.LPatient.Dock = System.Windows.Forms.DockStyle.Left
        Me.LPatient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LPatient.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LPatient.ForeColor = System.Drawing.Color.Blue
        Me.LPatient.Location = New System.Drawing.Point(0, 0)
        Me.LPatient.Name = "LPatient"
        Me.LPatient.Size = New System.Drawing.Size(74, 26)
        Me.LPatient.TabIndex = 45
        Me.LPatient.Text = "Patient"
        Me.LPatient.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PTowardsVno
        '
        Me.PTowardsVno.Controls.Add(Me.TTowardsvno)
        Me.PTowardsVno.Controls.Add(Me.LTowardsvno)
        Me.PTowardsVno.Location = New System.Drawing.Point(591, 35)
        Me.PTowardsVno.Name = "PTowardsVno"
        Me.PTowardsVno.Size = New System.Drawing.Size(185, 26)
        Me.PTowardsVno.TabIndex = 6
        '
        'TTowardsvno
        '
        Me.TTowardsvno.AccessibleName = "8"
        Me.TTowardsvno.BackColor = System.Drawing.Color.Azure
        Me.TTowardsvno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TTowardsvno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TTowardsvno.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TTowardsvno.ForeColor = System.Drawing.Color.Black
        Me.TTowardsvno.Location = New System.Drawing.Point(62, 0)
        Me.TTowardsvno.Name = "TTowardsvno"
        Me.TTowardsvno.Size = New System.Drawing.Size(123, 26)
        Me.TTowardsvno.TabIndex = 46
        '
        'LTowardsvno
        '
        Me.LTowardsvno.Dock = System.Windows.Forms.DockStyle.Left
        Me.LTowardsvno.Font = New System.Drawing.Font("Californian FB", 12.0!)
        Me.LTowardsvno.ForeColor = System.Drawing.Color.Blue
        Me.LTowardsvno.Location = New System.Drawing.Point(0, 0)
        Me.LTowardsvno.Name = "LTowardsvno"
        Me.LTowardsvno.Size = New System.Drawing.Size(62, 26)
        Me.LTowardsvno.TabIndex = 47
        Me.LTowardsvno.Text = "TowardsVNo"
        Me.LTowardsvno.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Goto_CMS
        '
        Me.Goto_CMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditProduct})
        Me.Goto_CMS.Name = "Goto_CMS"
        Me.Goto_CMS.Size = New System.Drawing.Size(140, 26)
        '
        'EditProduct
        '
        Me.EditProduct.Name = "EditProduct"
        Me.EditProduct.Size = New System.Drawing.Size(139, 22)
        Me.EditProduct.Text = "Edit Product"
        '
        'CenterPanel
        '
        Me.CenterPanel.AutoSize = True
        Me.CenterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.CenterPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CenterPanel.Controls.Add(Me.GroupBox4)
        Me.CenterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CenterPanel.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.CenterPanel.Location = New System.Drawing.Point(0, 159)
        Me.CenterPanel.Name = "CenterPanel"
        Me.CenterPanel.Size = New System.Drawing.Size(887, 198)
        Me.CenterPanel.TabIndex = 13
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.PGrid)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Font = New System.Drawing.Font("Californian FB", 14.25!)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Brown
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(887, 198)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Product Information"
        '
        'PGrid
        '
        Me.PGrid.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.PGrid.AllowUserToAddRows = False
        DataGridViewCellStyle62.BackColor = System.Drawing.Color.LightYellow
        Me.PGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle62
        Me.PGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle63.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle63.Font = New System.Drawing.Font("Californian FB", 14.25!)
        DataGridViewCellStyle63.ForeColor = System.Drawing.Color.Brown
        DataGridViewCellStyle63.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle63.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle63.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle63
        Me.PGrid.ColumnHeadersHeight = 33
        Me.PGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CID, Me.PID, Me.Company, Me.Barcode, Me.BENEFIT, Me.Product, Me.BatchNO, Me.Unit, Me.Quantity, Me.PRICELIST, Me.UnitQty, Me.PurchaseRate, Me.LOCATION, Me.BALANCEQTY, Me.CODE, Me.SalesRate, Me.Inclrate, Me.MRPRate, Me.Package, Me.FreeProduct, Me.FreeProductQty, Me.DiscountRate, Me.DiscountAmount, Me.Weight, Me.Weightscale, Me.Description, Me.ExDuty, Me.ExDutyAmount, Me.Variance, Me.OrderDeliveryVNo, Me.Gross, Me.Othercostrate1, Me.othercostrate2, Me.Othercostamount1, Me.othercostamount2, Me.TAX, Me.TAXAmount, Me.NetAmount, Me.Salesman, Me.BSize, Me.BColor, Me.BStyle, Me.BPattern, Me.Remarks1})
        Me.PGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PGrid.GridColor = System.Drawing.Color.SteelBlue
        Me.PGrid.Location = New System.Drawing.Point(3, 25)
        Me.PGrid.Name = "PGrid"
        Me.PGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle48.BackColor = System.Drawing.Color.Azure
        DataGridViewCellStyle48.Font = New System.Drawing.Font("Californian FB", 14.25!)
        DataGridViewCellStyle48.ForeColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle48.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle48.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle48.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle48
        Me.PGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle49.BackColor = System.Drawing.Color.LightCyan
        Me.PGrid.RowsDefaultCellStyle = DataGridViewCellStyle49
        Me.PGrid.RowTemplate.Height = 28
        Me.PGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PGrid.Size = New System.Drawing.Size(881, 170)
        Me.PGrid.TabIndex = 6
        '
        'CID
        '
        DataGridViewCellStyle56.ForeColor = System.Drawing.Color.Black
        Me.CID.DefaultCellStyle = DataGridViewCellStyle56
        Me.CID.HeaderText = "CID"
        Me.CID.Name = "CID"
        Me.CID.ReadOnly = True
        Me.CID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CID.Visible = False
        '
        'PID
        '
        DataGridViewCellStyle57.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle57.ForeColor = System.Drawing.Color.Black
        Me.PID.DefaultCellStyle = DataGridViewCellStyle57
        Me.PID.HeaderText = "PID"
        Me.PID.Name = "PID"
        Me.PID.ReadOnly = True
        Me.PID.Visible = False
        '
        'Company
        '
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle58.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle58.ForeColor = System.Drawing.Color.Black
        Me.Company.DefaultCellStyle = DataGridViewCellStyle58
        Me.Company.HeaderText = "COMPANY"
        Me.Company.Name = "Company"
        Me.Company.ReadOnly = True
        Me.Company.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Barcode
        '
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        Me.Barcode.DefaultCellStyle = DataGridViewCellStyle2
        Me.Barcode.HeaderText = "BARCODE"
        Me.Barcode.Name = "Barcode"
        '
        'BENEFIT
        '
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        Me.BENEFIT.DefaultCellStyle = DataGridViewCellStyle3
        Me.BENEFIT.HeaderText = "BENEFIT"
        Me.BENEFIT.Name = "BENEFIT"
        Me.BENEFIT.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BENEFIT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Product
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        Me.Product.DefaultCellStyle = DataGridViewCellStyle4
        Me.Product.HeaderText = "PRODUCT"
        Me.Product.Name = "Product"
        Me.Product.Width = 60
        '
        'BatchNO
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        Me.BatchNO.DefaultCellStyle = DataGridViewCellStyle5
        Me.BatchNO.HeaderText = "BATCH"
        Me.BatchNO.Name = "BatchNO"
        Me.BatchNO.ReadOnly = True
        Me.BatchNO.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BatchNO.Width = 60
        '
        'Unit
        '
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        Me.Unit.DefaultCellStyle = DataGridViewCellStyle7
        Me.Unit.HeaderText = "UNIT"
        Me.Unit.Name = "Unit"
        Me.Unit.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Unit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Quantity
        '
        Me.Quantity.DataPropertyName = "1"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        Me.Quantity.DefaultCellStyle = DataGridViewCellStyle11
        Me.Quantity.HeaderText = "QTY"
        Me.Quantity.Name = "Quantity"
        Me.Quantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Quantity.Width = 60
        '
        'PRICELIST
        '
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        Me.PRICELIST.DefaultCellStyle = DataGridViewCellStyle10
        Me.PRICELIST.HeaderText = "PRICELIST"
        Me.PRICELIST.Name = "PRICELIST"
        Me.PRICELIST.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PRICELIST.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'UnitQty
        '
        Me.UnitQty.DataPropertyName = "1"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        Me.UnitQty.DefaultCellStyle = DataGridViewCellStyle18
        Me.UnitQty.HeaderText = "UNITQTY"
        Me.UnitQty.Name = "UnitQty"
        Me.UnitQty.ReadOnly = True
        '
        'PurchaseRate
        '
        Me.PurchaseRate.DataPropertyName = "1"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.Black
        Me.PurchaseRate.DefaultCellStyle = DataGridViewCellStyle25
        Me.PurchaseRate.HeaderText = "PurchaseRate"
        Me.PurchaseRate.Name = "PurchaseRate"
        Me.PurchaseRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PurchaseRate.Visible = False
        '
        'LOCATION
        '
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle36.ForeColor = System.Drawing.Color.Black
        Me.LOCATION.DefaultCellStyle = DataGridViewCellStyle36
        Me.LOCATION.HeaderText = "LOCATION"
        Me.LOCATION.Name = "LOCATION"
        Me.LOCATION.ReadOnly = True
        '
        'BALANCEQTY
        '
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle37.ForeColor = System.Drawing.Color.Black
        Me.BALANCEQTY.DefaultCellStyle = DataGridViewCellStyle37
        Me.BALANCEQTY.HeaderText = "BALANCE"
        Me.BALANCEQTY.Name = "BALANCEQTY"
        Me.BALANCEQTY.ReadOnly = True
        '
        'CODE
        '
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle38.ForeColor = System.Drawing.Color.Black
        Me.CODE.DefaultCellStyle = DataGridViewCellStyle38
        Me.CODE.HeaderText = "CODE"
        Me.CODE.Name = "CODE"
        Me.CODE.ReadOnly = True
        Me.CODE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CODE.Width = 60
        '
        'SalesRate
        '
        Me.SalesRate.DataPropertyName = "1"
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle39.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle39.ForeColor = System.Drawing.Color.Black
        Me.SalesRate.DefaultCellStyle = DataGridViewCellStyle39
        Me.SalesRate.HeaderText = "RATE"
        Me.SalesRate.Name = "SalesRate"
        Me.SalesRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SalesRate.Width = 60
        '
        'Inclrate
        '
        Me.Inclrate.HeaderText = "Inclrate"
        Me.Inclrate.Name = "Inclrate"
        '
        'MRPRate
        '
        Me.MRPRate.DataPropertyName = "1"
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle40.ForeColor = System.Drawing.Color.Black
        Me.MRPRate.DefaultCellStyle = DataGridViewCellStyle40
        Me.MRPRate.HeaderText = "MRP"
        Me.MRPRate.Name = "MRPRate"
        Me.MRPRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.MRPRate.Width = 60
        '
        'Package
        '
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle41.ForeColor = System.Drawing.Color.Black
        Me.Package.DefaultCellStyle = DataGridViewCellStyle41
        Me.Package.HeaderText = "PACKAGE"
        Me.Package.Name = "Package"
        Me.Package.ReadOnly = True
        Me.Package.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Package.Width = 60
        '
        'FreeProduct
        '
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle42.ForeColor = System.Drawing.Color.Black
        Me.FreeProduct.DefaultCellStyle = DataGridViewCellStyle42
        Me.FreeProduct.HeaderText = "FREEPRODUCT"
        Me.FreeProduct.Name = "FreeProduct"
        Me.FreeProduct.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FreeProduct.Width = 60
        '
        'FreeProductQty
        '
        Me.FreeProductQty.DataPropertyName = "0"
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle43.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle43.ForeColor = System.Drawing.Color.Black
        Me.FreeProductQty.DefaultCellStyle = DataGridViewCellStyle43
        Me.FreeProductQty.HeaderText = "FREE"
        Me.FreeProductQty.Name = "FreeProductQty"
        Me.FreeProductQty.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.FreeProductQty.Width = 60
        '
        'DiscountRate
        '
        Me.DiscountRate.DataPropertyName = "0"
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle44.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle44.ForeColor = System.Drawing.Color.Black
        Me.DiscountRate.DefaultCellStyle = DataGridViewCellStyle44
        Me.DiscountRate.HeaderText = "DISC%"
        Me.DiscountRate.Name = "DiscountRate"
        Me.DiscountRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DiscountRate.Width = 60
        '
        'DiscountAmount
        '
        Me.DiscountAmount.DataPropertyName = "0"
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle46.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle46.ForeColor = System.Drawing.Color.Black
        Me.DiscountAmount.DefaultCellStyle = DataGridViewCellStyle46
        Me.DiscountAmount.HeaderText = "DISC"
        Me.DiscountAmount.Name = "DiscountAmount"
        Me.DiscountAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DiscountAmount.Width = 60
        '
        'Weight
        '
        Me.Weight.HeaderText = "Weight"
        Me.Weight.Name = "Weight"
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
        DataGridViewCellStyle47.ForeColor = System.Drawing.Color.Black
        Me.Variance.DefaultCellStyle = DataGridViewCellStyle47
        Me.Variance.HeaderText = "Variance"
        Me.Variance.Name = "Variance"
        '
        'OrderDeliveryVNo
        '
        DataGridViewCellStyle50.ForeColor = System.Drawing.Color.Black
        Me.OrderDeliveryVNo.DefaultCellStyle = DataGridViewCellStyle50
        Me.OrderDeliveryVNo.HeaderText = "OrderVNo"
        Me.OrderDeliveryVNo.Name = "OrderDeliveryVNo"
        '
        'Gross
        '
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle51.ForeColor = System.Drawing.Color.Black
        Me.Gross.DefaultCellStyle = DataGridViewCellStyle51
        Me.Gross.HeaderText = "GROSS"
        Me.Gross.Name = "Gross"
        Me.Gross.ReadOnly = True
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
        'TAX
        '
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle53.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle53.ForeColor = System.Drawing.Color.Black
        Me.TAX.DefaultCellStyle = DataGridViewCellStyle53
        Me.TAX.HeaderText = "TAX"
        Me.TAX.Name = "TAX"
        Me.TAX.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TAX.Width = 60
        '
        'TAXAmount
        '
        Me.TAXAmount.DataPropertyName = "1"
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle54.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle54.ForeColor = System.Drawing.Color.Black
        Me.TAXAmount.DefaultCellStyle = DataGridViewCellStyle54
        Me.TAXAmount.HeaderText = "TAXAmount"
        Me.TAXAmount.Name = "TAXAmount"
        '
        'NetAmount
        '
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle59.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle59.ForeColor = System.Drawing.Color.Black
        Me.NetAmount.DefaultCellStyle = DataGridViewCellStyle59
        Me.NetAmount.HeaderText = "NETAMOUNT"
        Me.NetAmount.Name = "NetAmount"
        Me.NetAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NetAmount.Width = 60
        '
        'Salesman
        '
        Me.Salesman.HeaderText = "Salesman"
        Me.Salesman.Name = "Salesman"
        Me.Salesman.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Salesman.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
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
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridViewTextBoxColumn9.HeaderText = "Rate"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 60
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle61
        Me.DataGridViewTextBoxColumn10.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 50
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle64
        Me.DataGridViewTextBoxColumn11.HeaderText = "Free"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 40
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle65
        Me.DataGridViewTextBoxColumn12.HeaderText = "Tax"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 45
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn13.HeaderText = "NetAmount"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Width = 75
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn14.HeaderText = "NetAmount"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 120
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn15.HeaderText = "NetAmount"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 120
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn16.HeaderText = "NETAMOUNT"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 120
        '
        'NoEnterColumn1
        '
        Me.NoEnterColumn1.HeaderText = "Product"
        Me.NoEnterColumn1.Name = "NoEnterColumn1"
        Me.NoEnterColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NoEnterColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.NoEnterColumn1.Width = 160
        '
        'MASTER_INVENTORY
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(887, 608)
        Me.ControlBox = False
        Me.Controls.Add(Me.CenterPanel)
        Me.Controls.Add(Me.TopPanel)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.ToolStripPanel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Name = "MASTER_INVENTORY"
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SALES"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.CMS.ResumeLayout(False)
        Me.ToolStripPanel.ResumeLayout(False)
        Me.ToolStripPanel.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.BottomPanel.ResumeLayout(False)
        Me.CGridPanel.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.CGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AmountPanel.ResumeLayout(False)
        Me.GroupQuantity.ResumeLayout(False)
        Me.GroupQuantity.PerformLayout()
        Me.GroupInvoice.ResumeLayout(False)
        Me.GroupInvoice.PerformLayout()
        Me.GroupGrandNetamount.ResumeLayout(False)
        Me.TopPanel.ResumeLayout(False)
        Me.TopPanel.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TopPNL2.ResumeLayout(False)
        Me.PBatchNo.ResumeLayout(False)
        Me.PBatchNo.PerformLayout()
        Me.PQuantity.ResumeLayout(False)
        Me.PQuantity.PerformLayout()
        Me.PRate.ResumeLayout(False)
        Me.PRate.PerformLayout()
        Me.PMRP.ResumeLayout(False)
        Me.PMRP.PerformLayout()
        Me.PDiscount.ResumeLayout(False)
        Me.PDiscount.PerformLayout()
        Me.TopPNL1.ResumeLayout(False)
        Me.PDate.ResumeLayout(False)
        Me.PInvoice.ResumeLayout(False)
        Me.PInvoice.PerformLayout()
        Me.PAccount.ResumeLayout(False)
        Me.PAccount.PerformLayout()
        Me.PPricelist.ResumeLayout(False)
        Me.PPricelist.PerformLayout()
        Me.PSalesman.ResumeLayout(False)
        Me.PSalesman.PerformLayout()
        Me.PDoctor.ResumeLayout(False)
        Me.PDoctor.PerformLayout()
        Me.PPatient.ResumeLayout(False)
        Me.PPatient.PerformLayout()
        Me.PTowardsVno.ResumeLayout(False)
        Me.PTowardsVno.PerformLayout()
        Me.Goto_CMS.ResumeLayout(False)
        Me.CenterPanel.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class

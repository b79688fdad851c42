Partial Class MASTER_AGENCYCASHCLEAR
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MASTER_AGENCYCASHCLEAR))
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ToolStripPanel = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TAccount = New System.Windows.Forms.Label()
        Me.BTNSearch = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Accountxt = New System.Windows.Forms.Label()
        Me.BTNSaveTemplate = New System.Windows.Forms.Label()
        Me.BTNReprint = New System.Windows.Forms.Label()
        Me.BTNPrint = New System.Windows.Forms.Label()
        Me.BTNDELETE = New System.Windows.Forms.Label()
        Me.BTNSave = New System.Windows.Forms.Label()
        Me.BTNNew = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CenterPanel = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PGrid = New cynetra.MyDataGridView()
        Me.Account = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Contra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MODE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VNO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AMOUNT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PAID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Netamount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BALANCE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COMMENT1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COMMENT2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BTNData = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TDate = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TVNo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PPaid = New System.Windows.Forms.Panel()
        Me.LPaid = New System.Windows.Forms.Label()
        Me.L1 = New System.Windows.Forms.Label()
        Me.PCash = New System.Windows.Forms.Panel()
        Me.LCash = New System.Windows.Forms.Label()
        Me.L2 = New System.Windows.Forms.Label()
        Me.PAccount = New System.Windows.Forms.Panel()
        Me.LBank = New System.Windows.Forms.Label()
        Me.L3 = New System.Windows.Forms.Label()
        Me.PBalance = New System.Windows.Forms.Panel()
        Me.LBalance = New System.Windows.Forms.Label()
        Me.L4 = New System.Windows.Forms.Label()
        Me.PDebit = New System.Windows.Forms.Panel()
        Me.LDebit = New System.Windows.Forms.Label()
        Me.L5 = New System.Windows.Forms.Label()
        Me.PCredit = New System.Windows.Forms.Panel()
        Me.LCredit = New System.Windows.Forms.Label()
        Me.L6 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.LNetAmount = New System.Windows.Forms.Label()
        Me.Panel39 = New System.Windows.Forms.Panel()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.BTN_Bulkamount = New System.Windows.Forms.Label()
        Me.SalesType = New System.Windows.Forms.Label()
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
        Me.Panel11.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.ToolStripPanel.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.CenterPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PPaid.SuspendLayout()
        Me.PCash.SuspendLayout()
        Me.PAccount.SuspendLayout()
        Me.PBalance.SuspendLayout()
        Me.PDebit.SuspendLayout()
        Me.PCredit.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel39.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel11.Controls.Add(Me.Label7)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel11.Location = New System.Drawing.Point(0, 563)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(934, 5)
        Me.Panel11.TabIndex = 119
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
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel15.Controls.Add(Me.Label10)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel15.Location = New System.Drawing.Point(0, 0)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(5, 563)
        Me.Panel15.TabIndex = 122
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
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel16.Controls.Add(Me.Label11)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel16.Location = New System.Drawing.Point(929, 0)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(5, 563)
        Me.Panel16.TabIndex = 123
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 15)
        Me.Label11.TabIndex = 56
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripPanel
        '
        Me.ToolStripPanel.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripPanel.BackgroundImage = CType(resources.GetObject("ToolStripPanel.BackgroundImage"), System.Drawing.Image)
        Me.ToolStripPanel.Controls.Add(Me.Panel13)
        Me.ToolStripPanel.Controls.Add(Me.TAccount)
        Me.ToolStripPanel.Controls.Add(Me.BTNSearch)
        Me.ToolStripPanel.Controls.Add(Me.Panel9)
        Me.ToolStripPanel.Controls.Add(Me.Panel8)
        Me.ToolStripPanel.Controls.Add(Me.Panel5)
        Me.ToolStripPanel.Controls.Add(Me.BTNSaveTemplate)
        Me.ToolStripPanel.Controls.Add(Me.BTNReprint)
        Me.ToolStripPanel.Controls.Add(Me.BTNPrint)
        Me.ToolStripPanel.Controls.Add(Me.BTNDELETE)
        Me.ToolStripPanel.Controls.Add(Me.BTNSave)
        Me.ToolStripPanel.Controls.Add(Me.BTNNew)
        Me.ToolStripPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolStripPanel.Location = New System.Drawing.Point(5, 5)
        Me.ToolStripPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.ToolStripPanel.Name = "ToolStripPanel"
        Me.ToolStripPanel.Size = New System.Drawing.Size(924, 67)
        Me.ToolStripPanel.TabIndex = 125
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel13.Controls.Add(Me.Label8)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel13.Location = New System.Drawing.Point(583, 0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(5, 67)
        Me.Panel13.TabIndex = 119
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
        'TAccount
        '
        Me.TAccount.BackColor = System.Drawing.Color.Transparent
        Me.TAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TAccount.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.TAccount.ForeColor = System.Drawing.Color.Black
        Me.TAccount.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.TAccount.Location = New System.Drawing.Point(458, 0)
        Me.TAccount.Name = "TAccount"
        Me.TAccount.Size = New System.Drawing.Size(130, 67)
        Me.TAccount.TabIndex = 118
        Me.TAccount.Text = "Account Info"
        Me.TAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BTNSearch
        '
        Me.BTNSearch.BackColor = System.Drawing.Color.Transparent
        Me.BTNSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTNSearch.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.BTNSearch.ForeColor = System.Drawing.Color.Black
        Me.BTNSearch.Image = CType(resources.GetObject("BTNSearch.Image"), System.Drawing.Image)
        Me.BTNSearch.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNSearch.Location = New System.Drawing.Point(588, 0)
        Me.BTNSearch.Name = "BTNSearch"
        Me.BTNSearch.Size = New System.Drawing.Size(77, 67)
        Me.BTNSearch.TabIndex = 117
        Me.BTNSearch.Text = "Search"
        Me.BTNSearch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel9.Controls.Add(Me.Label5)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel9.Location = New System.Drawing.Point(453, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(5, 67)
        Me.Panel9.TabIndex = 113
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
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel8.Controls.Add(Me.Label4)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(665, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(5, 67)
        Me.Panel8.TabIndex = 112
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
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Accountxt)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(670, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(254, 67)
        Me.Panel5.TabIndex = 110
        '
        'Accountxt
        '
        Me.Accountxt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accountxt.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Accountxt.ForeColor = System.Drawing.Color.Blue
        Me.Accountxt.Location = New System.Drawing.Point(0, 0)
        Me.Accountxt.Name = "Accountxt"
        Me.Accountxt.Size = New System.Drawing.Size(254, 67)
        Me.Accountxt.TabIndex = 52
        Me.Accountxt.Text = "BILL CLEAR"
        Me.Accountxt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BTNSaveTemplate
        '
        Me.BTNSaveTemplate.BackColor = System.Drawing.Color.Transparent
        Me.BTNSaveTemplate.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNSaveTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTNSaveTemplate.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.BTNSaveTemplate.ForeColor = System.Drawing.Color.Black
        Me.BTNSaveTemplate.Image = CType(resources.GetObject("BTNSaveTemplate.Image"), System.Drawing.Image)
        Me.BTNSaveTemplate.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNSaveTemplate.Location = New System.Drawing.Point(356, 0)
        Me.BTNSaveTemplate.Name = "BTNSaveTemplate"
        Me.BTNSaveTemplate.Size = New System.Drawing.Size(97, 67)
        Me.BTNSaveTemplate.TabIndex = 25
        Me.BTNSaveTemplate.Text = "Template"
        Me.BTNSaveTemplate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BTNReprint
        '
        Me.BTNReprint.BackColor = System.Drawing.Color.Transparent
        Me.BTNReprint.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNReprint.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.BTNReprint.ForeColor = System.Drawing.Color.Black
        Me.BTNReprint.Image = CType(resources.GetObject("BTNReprint.Image"), System.Drawing.Image)
        Me.BTNReprint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNReprint.Location = New System.Drawing.Point(272, 0)
        Me.BTNReprint.Name = "BTNReprint"
        Me.BTNReprint.Size = New System.Drawing.Size(84, 67)
        Me.BTNReprint.TabIndex = 16
        Me.BTNReprint.Text = "Reprint"
        Me.BTNReprint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BTNPrint
        '
        Me.BTNPrint.BackColor = System.Drawing.Color.Transparent
        Me.BTNPrint.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNPrint.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.BTNPrint.ForeColor = System.Drawing.Color.Black
        Me.BTNPrint.Image = CType(resources.GetObject("BTNPrint.Image"), System.Drawing.Image)
        Me.BTNPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNPrint.Location = New System.Drawing.Point(204, 0)
        Me.BTNPrint.Name = "BTNPrint"
        Me.BTNPrint.Size = New System.Drawing.Size(68, 67)
        Me.BTNPrint.TabIndex = 15
        Me.BTNPrint.Text = "Print"
        Me.BTNPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BTNDELETE
        '
        Me.BTNDELETE.BackColor = System.Drawing.Color.Transparent
        Me.BTNDELETE.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNDELETE.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.BTNDELETE.ForeColor = System.Drawing.Color.Black
        Me.BTNDELETE.Image = CType(resources.GetObject("BTNDELETE.Image"), System.Drawing.Image)
        Me.BTNDELETE.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNDELETE.Location = New System.Drawing.Point(128, 0)
        Me.BTNDELETE.Name = "BTNDELETE"
        Me.BTNDELETE.Size = New System.Drawing.Size(76, 67)
        Me.BTNDELETE.TabIndex = 14
        Me.BTNDELETE.Text = "Delete"
        Me.BTNDELETE.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BTNSave
        '
        Me.BTNSave.BackColor = System.Drawing.Color.Transparent
        Me.BTNSave.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTNSave.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.BTNSave.ForeColor = System.Drawing.Color.Black
        Me.BTNSave.Image = CType(resources.GetObject("BTNSave.Image"), System.Drawing.Image)
        Me.BTNSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNSave.Location = New System.Drawing.Point(65, 0)
        Me.BTNSave.Name = "BTNSave"
        Me.BTNSave.Size = New System.Drawing.Size(63, 67)
        Me.BTNSave.TabIndex = 13
        Me.BTNSave.Text = "Save"
        Me.BTNSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BTNNew
        '
        Me.BTNNew.BackColor = System.Drawing.Color.Transparent
        Me.BTNNew.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTNNew.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.BTNNew.ForeColor = System.Drawing.Color.Black
        Me.BTNNew.Image = CType(resources.GetObject("BTNNew.Image"), System.Drawing.Image)
        Me.BTNNew.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNNew.Location = New System.Drawing.Point(0, 0)
        Me.BTNNew.Name = "BTNNew"
        Me.BTNNew.Size = New System.Drawing.Size(65, 67)
        Me.BTNNew.TabIndex = 11
        Me.BTNNew.Text = "New"
        Me.BTNNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel14.Controls.Add(Me.Label9)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Location = New System.Drawing.Point(5, 0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(924, 5)
        Me.Panel14.TabIndex = 124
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
        'CenterPanel
        '
        Me.CenterPanel.AutoSize = True
        Me.CenterPanel.BackColor = System.Drawing.Color.White
        Me.CenterPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CenterPanel.Controls.Add(Me.Panel1)
        Me.CenterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CenterPanel.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.CenterPanel.Location = New System.Drawing.Point(5, 72)
        Me.CenterPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.CenterPanel.Name = "CenterPanel"
        Me.CenterPanel.Size = New System.Drawing.Size(924, 491)
        Me.CenterPanel.TabIndex = 127
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.YellowGreen
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.BottomPanel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(924, 491)
        Me.Panel1.TabIndex = 14
        '
        'Panel3
        '
        Me.Panel3.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.PGrid)
        Me.Panel3.Controls.Add(Me.Panel10)
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(670, 491)
        Me.Panel3.TabIndex = 1
        '
        'PGrid
        '
        Me.PGrid.AllowUserToAddRows = False
        Me.PGrid.BackgroundColor = System.Drawing.Color.Bisque
        Me.PGrid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.Azure
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Brown
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.InactiveCaption
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.PGrid.ColumnHeadersHeight = 45
        Me.PGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Account, Me.Description, Me.Contra, Me.MODE, Me.VNO, Me.AMOUNT, Me.PAID, Me.Netamount, Me.BALANCE, Me.COMMENT1, Me.COMMENT2})
        Me.PGrid.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PGrid.DefaultCellStyle = DataGridViewCellStyle18
        Me.PGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PGrid.GridColor = System.Drawing.Color.SteelBlue
        Me.PGrid.Location = New System.Drawing.Point(0, 5)
        Me.PGrid.Name = "PGrid"
        Me.PGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.LightCyan
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.Brown
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.PGrid.RowHeadersWidth = 45
        Me.PGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.LightCyan
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PGrid.RowsDefaultCellStyle = DataGridViewCellStyle21
        Me.PGrid.RowTemplate.Height = 35
        Me.PGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PGrid.Size = New System.Drawing.Size(665, 486)
        Me.PGrid.TabIndex = 120
        '
        'Account
        '
        Me.Account.HeaderText = "Account"
        Me.Account.Name = "Account"
        '
        'Description
        '
        Me.Description.HeaderText = "Description"
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        '
        'Contra
        '
        Me.Contra.HeaderText = "Contra"
        Me.Contra.Name = "Contra"
        '
        'MODE
        '
        Me.MODE.HeaderText = "Mode"
        Me.MODE.Name = "MODE"
        Me.MODE.ReadOnly = True
        '
        'VNO
        '
        Me.VNO.HeaderText = "VNo"
        Me.VNO.Name = "VNO"
        Me.VNO.ReadOnly = True
        Me.VNO.Width = 50
        '
        'AMOUNT
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.AMOUNT.DefaultCellStyle = DataGridViewCellStyle5
        Me.AMOUNT.HeaderText = "Amount"
        Me.AMOUNT.Name = "AMOUNT"
        Me.AMOUNT.ReadOnly = True
        Me.AMOUNT.Width = 80
        '
        'PAID
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PAID.DefaultCellStyle = DataGridViewCellStyle6
        Me.PAID.HeaderText = "Paid"
        Me.PAID.Name = "PAID"
        Me.PAID.ReadOnly = True
        Me.PAID.Width = 80
        '
        'Netamount
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.White
        Me.Netamount.DefaultCellStyle = DataGridViewCellStyle7
        Me.Netamount.HeaderText = "Cash Receipt"
        Me.Netamount.Name = "Netamount"
        Me.Netamount.Width = 80
        '
        'BALANCE
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BALANCE.DefaultCellStyle = DataGridViewCellStyle8
        Me.BALANCE.HeaderText = "Balance"
        Me.BALANCE.Name = "BALANCE"
        Me.BALANCE.ReadOnly = True
        '
        'COMMENT1
        '
        Me.COMMENT1.HeaderText = "Comments1"
        Me.COMMENT1.Name = "COMMENT1"
        '
        'COMMENT2
        '
        Me.COMMENT2.HeaderText = "Comments2"
        Me.COMMENT2.Name = "COMMENT2"
        Me.COMMENT2.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BTNData})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(124, 26)
        '
        'BTNData
        '
        Me.BTNData.Name = "BTNData"
        Me.BTNData.Size = New System.Drawing.Size(123, 22)
        Me.BTNData.Text = "Add Data"
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel10.Controls.Add(Me.Label6)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(665, 5)
        Me.Panel10.TabIndex = 117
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
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel7.Location = New System.Drawing.Point(665, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(5, 491)
        Me.Panel7.TabIndex = 46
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
        'BottomPanel
        '
        Me.BottomPanel.BackColor = System.Drawing.Color.White
        Me.BottomPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BottomPanel.Controls.Add(Me.Panel6)
        Me.BottomPanel.Controls.Add(Me.FlowLayoutPanel1)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.BottomPanel.Location = New System.Drawing.Point(670, 0)
        Me.BottomPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(254, 491)
        Me.BottomPanel.TabIndex = 19
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel6.Controls.Add(Me.Label1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(254, 5)
        Me.Panel6.TabIndex = 100
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 15)
        Me.Label1.TabIndex = 56
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.BackgroundImage = CType(resources.GetObject("FlowLayoutPanel1.BackgroundImage"), System.Drawing.Image)
        Me.FlowLayoutPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel4)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.PPaid)
        Me.FlowLayoutPanel1.Controls.Add(Me.PCash)
        Me.FlowLayoutPanel1.Controls.Add(Me.PAccount)
        Me.FlowLayoutPanel1.Controls.Add(Me.PBalance)
        Me.FlowLayoutPanel1.Controls.Add(Me.PDebit)
        Me.FlowLayoutPanel1.Controls.Add(Me.PCredit)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel12)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel39)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel17)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel18)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(254, 491)
        Me.FlowLayoutPanel1.TabIndex = 14
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.TDate)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(250, 26)
        Me.Panel4.TabIndex = 100
        '
        'TDate
        '
        Me.TDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TDate.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TDate.ForeColor = System.Drawing.Color.Blue
        Me.TDate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TDate.Location = New System.Drawing.Point(63, 0)
        Me.TDate.Name = "TDate"
        Me.TDate.Size = New System.Drawing.Size(187, 26)
        Me.TDate.TabIndex = 62
        Me.TDate.Text = "Date"
        Me.TDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label12.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(63, 26)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "(T) Date"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TVNo)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(3, 35)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(250, 26)
        Me.Panel2.TabIndex = 101
        '
        'TVNo
        '
        Me.TVNo.BackColor = System.Drawing.Color.Transparent
        Me.TVNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVNo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TVNo.ForeColor = System.Drawing.Color.Black
        Me.TVNo.Location = New System.Drawing.Point(62, 0)
        Me.TVNo.Name = "TVNo"
        Me.TVNo.Size = New System.Drawing.Size(188, 26)
        Me.TVNo.TabIndex = 5
        Me.TVNo.Text = "VNo"
        Me.TVNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 26)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "VNo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PPaid
        '
        Me.PPaid.Controls.Add(Me.LPaid)
        Me.PPaid.Controls.Add(Me.L1)
        Me.PPaid.Location = New System.Drawing.Point(3, 67)
        Me.PPaid.Name = "PPaid"
        Me.PPaid.Size = New System.Drawing.Size(250, 26)
        Me.PPaid.TabIndex = 102
        '
        'LPaid
        '
        Me.LPaid.BackColor = System.Drawing.Color.Transparent
        Me.LPaid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LPaid.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LPaid.ForeColor = System.Drawing.Color.Black
        Me.LPaid.Location = New System.Drawing.Point(62, 0)
        Me.LPaid.Name = "LPaid"
        Me.LPaid.Size = New System.Drawing.Size(188, 26)
        Me.LPaid.TabIndex = 5
        Me.LPaid.Text = "0.00"
        Me.LPaid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L1
        '
        Me.L1.Dock = System.Windows.Forms.DockStyle.Left
        Me.L1.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.L1.ForeColor = System.Drawing.Color.Blue
        Me.L1.Location = New System.Drawing.Point(0, 0)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(62, 26)
        Me.L1.TabIndex = 1
        Me.L1.Text = "Paid"
        Me.L1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PCash
        '
        Me.PCash.Controls.Add(Me.LCash)
        Me.PCash.Controls.Add(Me.L2)
        Me.PCash.Location = New System.Drawing.Point(3, 99)
        Me.PCash.Name = "PCash"
        Me.PCash.Size = New System.Drawing.Size(250, 26)
        Me.PCash.TabIndex = 103
        '
        'LCash
        '
        Me.LCash.BackColor = System.Drawing.Color.Transparent
        Me.LCash.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LCash.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCash.ForeColor = System.Drawing.Color.Black
        Me.LCash.Location = New System.Drawing.Point(62, 0)
        Me.LCash.Name = "LCash"
        Me.LCash.Size = New System.Drawing.Size(188, 26)
        Me.LCash.TabIndex = 40
        Me.LCash.Text = "0.00"
        Me.LCash.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L2
        '
        Me.L2.Dock = System.Windows.Forms.DockStyle.Left
        Me.L2.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.L2.ForeColor = System.Drawing.Color.Blue
        Me.L2.Location = New System.Drawing.Point(0, 0)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(62, 26)
        Me.L2.TabIndex = 39
        Me.L2.Text = "Cash"
        Me.L2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PAccount
        '
        Me.PAccount.Controls.Add(Me.LBank)
        Me.PAccount.Controls.Add(Me.L3)
        Me.PAccount.Location = New System.Drawing.Point(3, 131)
        Me.PAccount.Name = "PAccount"
        Me.PAccount.Size = New System.Drawing.Size(250, 26)
        Me.PAccount.TabIndex = 104
        '
        'LBank
        '
        Me.LBank.BackColor = System.Drawing.Color.Transparent
        Me.LBank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBank.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBank.ForeColor = System.Drawing.Color.Black
        Me.LBank.Location = New System.Drawing.Point(63, 0)
        Me.LBank.Name = "LBank"
        Me.LBank.Size = New System.Drawing.Size(187, 26)
        Me.LBank.TabIndex = 5
        Me.LBank.Text = "0.00"
        Me.LBank.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L3
        '
        Me.L3.BackColor = System.Drawing.Color.Transparent
        Me.L3.Dock = System.Windows.Forms.DockStyle.Left
        Me.L3.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.L3.ForeColor = System.Drawing.Color.Blue
        Me.L3.Location = New System.Drawing.Point(0, 0)
        Me.L3.Name = "L3"
        Me.L3.Size = New System.Drawing.Size(63, 26)
        Me.L3.TabIndex = 4
        Me.L3.Text = "Bank"
        Me.L3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PBalance
        '
        Me.PBalance.Controls.Add(Me.LBalance)
        Me.PBalance.Controls.Add(Me.L4)
        Me.PBalance.Location = New System.Drawing.Point(3, 163)
        Me.PBalance.Name = "PBalance"
        Me.PBalance.Size = New System.Drawing.Size(250, 26)
        Me.PBalance.TabIndex = 105
        '
        'LBalance
        '
        Me.LBalance.BackColor = System.Drawing.Color.Transparent
        Me.LBalance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBalance.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBalance.ForeColor = System.Drawing.Color.Black
        Me.LBalance.Location = New System.Drawing.Point(63, 0)
        Me.LBalance.Name = "LBalance"
        Me.LBalance.Size = New System.Drawing.Size(187, 26)
        Me.LBalance.TabIndex = 50
        Me.LBalance.Text = "0.00"
        Me.LBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L4
        '
        Me.L4.Dock = System.Windows.Forms.DockStyle.Left
        Me.L4.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.L4.ForeColor = System.Drawing.Color.Blue
        Me.L4.Location = New System.Drawing.Point(0, 0)
        Me.L4.Name = "L4"
        Me.L4.Size = New System.Drawing.Size(63, 26)
        Me.L4.TabIndex = 49
        Me.L4.Text = "Balance"
        Me.L4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PDebit
        '
        Me.PDebit.Controls.Add(Me.LDebit)
        Me.PDebit.Controls.Add(Me.L5)
        Me.PDebit.Location = New System.Drawing.Point(3, 195)
        Me.PDebit.Name = "PDebit"
        Me.PDebit.Size = New System.Drawing.Size(250, 26)
        Me.PDebit.TabIndex = 106
        '
        'LDebit
        '
        Me.LDebit.BackColor = System.Drawing.Color.Transparent
        Me.LDebit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LDebit.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LDebit.ForeColor = System.Drawing.Color.Black
        Me.LDebit.Location = New System.Drawing.Point(62, 0)
        Me.LDebit.Name = "LDebit"
        Me.LDebit.Size = New System.Drawing.Size(188, 26)
        Me.LDebit.TabIndex = 42
        Me.LDebit.Text = "0.00"
        Me.LDebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L5
        '
        Me.L5.Dock = System.Windows.Forms.DockStyle.Left
        Me.L5.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.L5.ForeColor = System.Drawing.Color.Blue
        Me.L5.Location = New System.Drawing.Point(0, 0)
        Me.L5.Name = "L5"
        Me.L5.Size = New System.Drawing.Size(62, 26)
        Me.L5.TabIndex = 41
        Me.L5.Text = "Debit"
        Me.L5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PCredit
        '
        Me.PCredit.Controls.Add(Me.LCredit)
        Me.PCredit.Controls.Add(Me.L6)
        Me.PCredit.Location = New System.Drawing.Point(3, 227)
        Me.PCredit.Name = "PCredit"
        Me.PCredit.Size = New System.Drawing.Size(250, 26)
        Me.PCredit.TabIndex = 107
        '
        'LCredit
        '
        Me.LCredit.BackColor = System.Drawing.Color.Transparent
        Me.LCredit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LCredit.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCredit.ForeColor = System.Drawing.Color.Black
        Me.LCredit.Location = New System.Drawing.Point(63, 0)
        Me.LCredit.Name = "LCredit"
        Me.LCredit.Size = New System.Drawing.Size(187, 26)
        Me.LCredit.TabIndex = 52
        Me.LCredit.Text = "0.00"
        Me.LCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L6
        '
        Me.L6.Dock = System.Windows.Forms.DockStyle.Left
        Me.L6.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.L6.ForeColor = System.Drawing.Color.Blue
        Me.L6.Location = New System.Drawing.Point(0, 0)
        Me.L6.Name = "L6"
        Me.L6.Size = New System.Drawing.Size(63, 26)
        Me.L6.TabIndex = 51
        Me.L6.Text = "Credit"
        Me.L6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel12.Controls.Add(Me.LNetAmount)
        Me.Panel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel12.ForeColor = System.Drawing.Color.White
        Me.Panel12.Location = New System.Drawing.Point(3, 259)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(250, 50)
        Me.Panel12.TabIndex = 108
        '
        'LNetAmount
        '
        Me.LNetAmount.BackColor = System.Drawing.Color.Transparent
        Me.LNetAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LNetAmount.Font = New System.Drawing.Font("Times New Roman", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LNetAmount.ForeColor = System.Drawing.Color.White
        Me.LNetAmount.Location = New System.Drawing.Point(0, 0)
        Me.LNetAmount.Name = "LNetAmount"
        Me.LNetAmount.Size = New System.Drawing.Size(250, 50)
        Me.LNetAmount.TabIndex = 4
        Me.LNetAmount.Text = "0.00"
        Me.LNetAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel39
        '
        Me.Panel39.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel39.Controls.Add(Me.Label82)
        Me.Panel39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel39.Location = New System.Drawing.Point(3, 315)
        Me.Panel39.Name = "Panel39"
        Me.Panel39.Size = New System.Drawing.Size(331, 0)
        Me.Panel39.TabIndex = 110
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
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.SalesType)
        Me.Panel17.Location = New System.Drawing.Point(3, 321)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(250, 26)
        Me.Panel17.TabIndex = 111
        '
        'SalesType
        '
        Me.SalesType.BackColor = System.Drawing.Color.Transparent
        Me.SalesType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SalesType.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SalesType.ForeColor = System.Drawing.Color.Black
        Me.SalesType.Location = New System.Drawing.Point(0, 0)
        Me.SalesType.Name = "SalesType"
        Me.SalesType.Size = New System.Drawing.Size(250, 26)
        Me.SalesType.TabIndex = 5
        Me.SalesType.Text = "VNo"
        Me.SalesType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.BTN_Bulkamount)
        Me.Panel18.Location = New System.Drawing.Point(3, 353)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(250, 26)
        Me.Panel18.TabIndex = 112
        '
        'BTN_Bulkamount
        '
        Me.BTN_Bulkamount.BackColor = System.Drawing.Color.Tomato
        Me.BTN_Bulkamount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BTN_Bulkamount.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.BTN_Bulkamount.ForeColor = System.Drawing.Color.Blue
        Me.BTN_Bulkamount.Location = New System.Drawing.Point(0, 0)
        Me.BTN_Bulkamount.Name = "BTN_Bulkamount"
        Me.BTN_Bulkamount.Size = New System.Drawing.Size(250, 26)
        Me.BTN_Bulkamount.TabIndex = 51
        Me.BTN_Bulkamount.Text = "Bulkamount"
        Me.BTN_Bulkamount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn2.HeaderText = "CID"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Visible = False
        Me.DataGridViewTextBoxColumn2.Width = 113
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn3.HeaderText = "PID"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Visible = False
        Me.DataGridViewTextBoxColumn3.Width = 112
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn4.HeaderText = "TowardVNO"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn4.Width = 150
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn5.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 250
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn6.HeaderText = "Pending Amount"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 150
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle4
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
        'MASTER_AGENCYCASHCLEAR
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Azure
        Me.ClientSize = New System.Drawing.Size(934, 568)
        Me.Controls.Add(Me.CenterPanel)
        Me.Controls.Add(Me.ToolStripPanel)
        Me.Controls.Add(Me.Panel14)
        Me.Controls.Add(Me.Panel16)
        Me.Controls.Add(Me.Panel15)
        Me.Controls.Add(Me.Panel11)
        Me.Font = New System.Drawing.Font("Californian FB", 11.25!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MASTER_AGENCYCASHCLEAR"
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "CASH"
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.ToolStripPanel.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.CenterPanel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.PPaid.ResumeLayout(False)
        Me.PCash.ResumeLayout(False)
        Me.PAccount.ResumeLayout(False)
        Me.PBalance.ResumeLayout(False)
        Me.PDebit.ResumeLayout(False)
        Me.PCredit.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel39.ResumeLayout(False)
        Me.Panel39.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.Panel18.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

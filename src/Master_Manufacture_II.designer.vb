Partial Class Master_Manufacture_II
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle75 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle76 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle77 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle78 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle79 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle80 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle81 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle82 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle83 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle85 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle86 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle87 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle91 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle92 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle93 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle94 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle95 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle96 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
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
        Me.TopPanel = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button2 = New System.Windows.Forms.Button
        Me.RawAmount = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.ProAmount = New System.Windows.Forms.Button
        Me.TDate = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TInvoice = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lstatus = New System.Windows.Forms.Button
        Me.BTNNew = New System.Windows.Forms.Button
        Me.BTNSearch = New System.Windows.Forms.Button
        Me.BTNDelete = New System.Windows.Forms.Button
        Me.BTNSave = New System.Windows.Forms.Button
        Me.BTNEdit = New System.Windows.Forms.Button
        Me.CenterPanel = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.Rawtab = New System.Windows.Forms.TabPage
        Me.RGrid = New MyDataGridView
        Me.RCompany = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RBarcode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RProduct = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RBatchNO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RUnit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RDESCRIPTION = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RPACKAGE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RUnitQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RPurchaseRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RLOCATION = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RBALANCEQTY = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RSalesRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RNetAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CMsOPtion = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BTNBarcodePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.EditProduct = New System.Windows.Forms.ToolStripMenuItem
        Me.EditBatch = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.TEMPLATEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.Protab = New System.Windows.Forms.TabPage
        Me.PGrid = New MyDataGridView
        Me.PCompany = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PBarcode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PProduct = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PBatchNO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PUnit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PUnitQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PPurchaseRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PLOCATION = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PBALANCEQTY = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PNetAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PSalesRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PMRPRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PPackageName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PMFDDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PExpiryDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PSalesIncluded = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BWeight = New System.Windows.Forms.DataGridViewTextBoxColumn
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
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.CenterPanel.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Rawtab.SuspendLayout()
        CType(Me.RGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMsOPtion.SuspendLayout()
        Me.Protab.SuspendLayout()
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'TopPanel
        '
        Me.TopPanel.AutoSize = True
        Me.TopPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.TopPanel.BackgroundImage = Global.cynetra.My.Resources.Resources.mnuback
        Me.TopPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TopPanel.Controls.Add(Me.Panel1)
        Me.TopPanel.Controls.Add(Me.Panel2)
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TopPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopPanel.Name = "TopPanel"
        Me.TopPanel.Size = New System.Drawing.Size(909, 110)
        Me.TopPanel.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.RawAmount)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.ProAmount)
        Me.Panel1.Controls.Add(Me.TDate)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TInvoice)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 76)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(909, 34)
        Me.Panel1.TabIndex = 43
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.LightSalmon
        Me.Button2.Location = New System.Drawing.Point(457, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 34)
        Me.Button2.TabIndex = 71
        Me.Button2.Text = "Rawmaterial:"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.UseVisualStyleBackColor = True
        '
        'RawAmount
        '
        Me.RawAmount.AutoSize = True
        Me.RawAmount.Dock = System.Windows.Forms.DockStyle.Right
        Me.RawAmount.FlatAppearance.BorderSize = 0
        Me.RawAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RawAmount.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold)
        Me.RawAmount.ForeColor = System.Drawing.Color.White
        Me.RawAmount.Location = New System.Drawing.Point(557, 0)
        Me.RawAmount.Name = "RawAmount"
        Me.RawAmount.Size = New System.Drawing.Size(46, 34)
        Me.RawAmount.TabIndex = 70
        Me.RawAmount.Text = "0.00"
        Me.RawAmount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RawAmount.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.LightSalmon
        Me.Button3.Location = New System.Drawing.Point(603, 0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(94, 34)
        Me.Button3.TabIndex = 69
        Me.Button3.Text = "Production:"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ProAmount
        '
        Me.ProAmount.AutoSize = True
        Me.ProAmount.Dock = System.Windows.Forms.DockStyle.Right
        Me.ProAmount.FlatAppearance.BorderSize = 0
        Me.ProAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ProAmount.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ProAmount.ForeColor = System.Drawing.Color.White
        Me.ProAmount.Location = New System.Drawing.Point(697, 0)
        Me.ProAmount.Name = "ProAmount"
        Me.ProAmount.Size = New System.Drawing.Size(46, 34)
        Me.ProAmount.TabIndex = 66
        Me.ProAmount.Text = "0.00"
        Me.ProAmount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ProAmount.UseVisualStyleBackColor = True
        '
        'TDate
        '
        Me.TDate.Dock = System.Windows.Forms.DockStyle.Right
        Me.TDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TDate.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TDate.ForeColor = System.Drawing.Color.White
        Me.TDate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TDate.Location = New System.Drawing.Point(743, 0)
        Me.TDate.Name = "TDate"
        Me.TDate.Size = New System.Drawing.Size(138, 34)
        Me.TDate.TabIndex = 65
        Me.TDate.Text = "Date"
        Me.TDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(881, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 34)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "(T)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TInvoice
        '
        Me.TInvoice.Dock = System.Windows.Forms.DockStyle.Left
        Me.TInvoice.FlatAppearance.BorderSize = 0
        Me.TInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TInvoice.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold)
        Me.TInvoice.ForeColor = System.Drawing.Color.White
        Me.TInvoice.Location = New System.Drawing.Point(99, 0)
        Me.TInvoice.Name = "TInvoice"
        Me.TInvoice.Size = New System.Drawing.Size(129, 34)
        Me.TInvoice.TabIndex = 5
        Me.TInvoice.Text = "VNo"
        Me.TInvoice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TInvoice.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.LightSalmon
        Me.Button1.Location = New System.Drawing.Point(0, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(99, 34)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Job Number"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImage = Global.cynetra.My.Resources.Resources.mnu_back_2
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.lstatus)
        Me.Panel2.Controls.Add(Me.BTNNew)
        Me.Panel2.Controls.Add(Me.BTNSearch)
        Me.Panel2.Controls.Add(Me.BTNDelete)
        Me.Panel2.Controls.Add(Me.BTNSave)
        Me.Panel2.Controls.Add(Me.BTNEdit)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(909, 76)
        Me.Panel2.TabIndex = 42
        '
        'lstatus
        '
        Me.lstatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstatus.FlatAppearance.BorderSize = 0
        Me.lstatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lstatus.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lstatus.ForeColor = System.Drawing.Color.Black
        Me.lstatus.Location = New System.Drawing.Point(129, 0)
        Me.lstatus.Name = "lstatus"
        Me.lstatus.Size = New System.Drawing.Size(308, 76)
        Me.lstatus.TabIndex = 75
        Me.lstatus.UseVisualStyleBackColor = True
        '
        'BTNNew
        '
        Me.BTNNew.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNNew.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTNNew.FlatAppearance.BorderSize = 0
        Me.BTNNew.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BTNNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTNNew.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold)
        Me.BTNNew.ForeColor = System.Drawing.Color.Black
        Me.BTNNew.Image = Global.cynetra.My.Resources.Resources.recent
        Me.BTNNew.Location = New System.Drawing.Point(437, 0)
        Me.BTNNew.Name = "BTNNew"
        Me.BTNNew.Size = New System.Drawing.Size(123, 76)
        Me.BTNNew.TabIndex = 74
        Me.BTNNew.Text = "New (Ctrl+N)"
        Me.BTNNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BTNNew.UseVisualStyleBackColor = True
        '
        'BTNSearch
        '
        Me.BTNSearch.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTNSearch.FlatAppearance.BorderSize = 0
        Me.BTNSearch.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BTNSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTNSearch.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold)
        Me.BTNSearch.ForeColor = System.Drawing.Color.Black
        Me.BTNSearch.Image = Global.cynetra.My.Resources.Resources.searchbatch
        Me.BTNSearch.Location = New System.Drawing.Point(560, 0)
        Me.BTNSearch.Name = "BTNSearch"
        Me.BTNSearch.Size = New System.Drawing.Size(123, 76)
        Me.BTNSearch.TabIndex = 73
        Me.BTNSearch.Text = "Search (Ctrl+H)"
        Me.BTNSearch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BTNSearch.UseVisualStyleBackColor = True
        '
        'BTNDelete
        '
        Me.BTNDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BTNDelete.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNDelete.FlatAppearance.BorderSize = 0
        Me.BTNDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BTNDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTNDelete.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTNDelete.ForeColor = System.Drawing.Color.Black
        Me.BTNDelete.Image = Global.cynetra.My.Resources.Resources.d_delete
        Me.BTNDelete.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNDelete.Location = New System.Drawing.Point(0, 0)
        Me.BTNDelete.Name = "BTNDelete"
        Me.BTNDelete.Size = New System.Drawing.Size(129, 76)
        Me.BTNDelete.TabIndex = 72
        Me.BTNDelete.Text = "&Delete (Ctrl+D)"
        Me.BTNDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BTNDelete.UseVisualStyleBackColor = True
        '
        'BTNSave
        '
        Me.BTNSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTNSave.FlatAppearance.BorderSize = 0
        Me.BTNSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BTNSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTNSave.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold)
        Me.BTNSave.ForeColor = System.Drawing.Color.Black
        Me.BTNSave.Image = Global.cynetra.My.Resources.Resources.d_Save
        Me.BTNSave.Location = New System.Drawing.Point(683, 0)
        Me.BTNSave.Name = "BTNSave"
        Me.BTNSave.Size = New System.Drawing.Size(106, 76)
        Me.BTNSave.TabIndex = 70
        Me.BTNSave.Text = "Save (Ctrl+S)"
        Me.BTNSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BTNSave.UseVisualStyleBackColor = True
        '
        'BTNEdit
        '
        Me.BTNEdit.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTNEdit.FlatAppearance.BorderSize = 0
        Me.BTNEdit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BTNEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTNEdit.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold)
        Me.BTNEdit.ForeColor = System.Drawing.Color.Black
        Me.BTNEdit.Image = Global.cynetra.My.Resources.Resources.d_edit
        Me.BTNEdit.Location = New System.Drawing.Point(789, 0)
        Me.BTNEdit.Name = "BTNEdit"
        Me.BTNEdit.Size = New System.Drawing.Size(120, 76)
        Me.BTNEdit.TabIndex = 68
        Me.BTNEdit.Text = "Edit    (Ctrl+E)"
        Me.BTNEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BTNEdit.UseVisualStyleBackColor = True
        '
        'CenterPanel
        '
        Me.CenterPanel.AutoSize = True
        Me.CenterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.CenterPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CenterPanel.Controls.Add(Me.TabControl1)
        Me.CenterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CenterPanel.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.CenterPanel.Location = New System.Drawing.Point(0, 110)
        Me.CenterPanel.Name = "CenterPanel"
        Me.CenterPanel.Size = New System.Drawing.Size(909, 245)
        Me.CenterPanel.TabIndex = 13
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.Rawtab)
        Me.TabControl1.Controls.Add(Me.Protab)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Californian FB", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(909, 245)
        Me.TabControl1.TabIndex = 2
        '
        'Rawtab
        '
        Me.Rawtab.Controls.Add(Me.RGrid)
        Me.Rawtab.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rawtab.Location = New System.Drawing.Point(4, 34)
        Me.Rawtab.Name = "Rawtab"
        Me.Rawtab.Padding = New System.Windows.Forms.Padding(3)
        Me.Rawtab.Size = New System.Drawing.Size(901, 207)
        Me.Rawtab.TabIndex = 0
        Me.Rawtab.Text = "Rawmaterial"
        Me.Rawtab.UseVisualStyleBackColor = True
        '
        'RGrid
        '
        Me.RGrid.AccessibleRole = System.Windows.Forms.AccessibleRole.IpAddress
        Me.RGrid.AllowUserToAddRows = False
        DataGridViewCellStyle36.BackColor = System.Drawing.Color.LightYellow
        Me.RGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle36
        Me.RGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.RGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle60.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle60.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle60.ForeColor = System.Drawing.Color.Brown
        DataGridViewCellStyle60.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle60.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle60.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle60
        Me.RGrid.ColumnHeadersHeight = 33
        Me.RGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.RGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RCompany, Me.RBarcode, Me.RProduct, Me.RBatchNO, Me.RUnit, Me.RDESCRIPTION, Me.RPACKAGE, Me.RQuantity, Me.RUnitQty, Me.RPurchaseRate, Me.RLOCATION, Me.RBALANCEQTY, Me.RSalesRate, Me.RNetAmount})
        Me.RGrid.ContextMenuStrip = Me.CMsOPtion
        Me.RGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RGrid.GridColor = System.Drawing.Color.SteelBlue
        Me.RGrid.Location = New System.Drawing.Point(3, 3)
        Me.RGrid.Name = "RGrid"
        Me.RGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle61.BackColor = System.Drawing.Color.Azure
        DataGridViewCellStyle61.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle61.ForeColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle61.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle61.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle61.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle61
        Me.RGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle75.BackColor = System.Drawing.Color.LightCyan
        Me.RGrid.RowsDefaultCellStyle = DataGridViewCellStyle75
        Me.RGrid.RowTemplate.Height = 28
        Me.RGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.RGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.RGrid.Size = New System.Drawing.Size(895, 201)
        Me.RGrid.TabIndex = 7
        '
        'RCompany
        '
        DataGridViewCellStyle76.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle76.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle76.ForeColor = System.Drawing.Color.Black
        Me.RCompany.DefaultCellStyle = DataGridViewCellStyle76
        Me.RCompany.HeaderText = "COMPANY"
        Me.RCompany.Name = "RCompany"
        Me.RCompany.ReadOnly = True
        Me.RCompany.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.RCompany.Visible = False
        '
        'RBarcode
        '
        DataGridViewCellStyle77.ForeColor = System.Drawing.Color.Black
        Me.RBarcode.DefaultCellStyle = DataGridViewCellStyle77
        Me.RBarcode.HeaderText = "BARCODE"
        Me.RBarcode.Name = "RBarcode"
        Me.RBarcode.Width = 134
        '
        'RProduct
        '
        DataGridViewCellStyle78.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle78.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle78.ForeColor = System.Drawing.Color.Black
        Me.RProduct.DefaultCellStyle = DataGridViewCellStyle78
        Me.RProduct.HeaderText = "PRODUCT"
        Me.RProduct.Name = "RProduct"
        Me.RProduct.ReadOnly = True
        Me.RProduct.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RProduct.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.RProduct.Width = 133
        '
        'RBatchNO
        '
        DataGridViewCellStyle79.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle79.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle79.ForeColor = System.Drawing.Color.Black
        Me.RBatchNO.DefaultCellStyle = DataGridViewCellStyle79
        Me.RBatchNO.HeaderText = "BATCH"
        Me.RBatchNO.Name = "RBatchNO"
        Me.RBatchNO.ReadOnly = True
        Me.RBatchNO.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RBatchNO.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.RBatchNO.Width = 134
        '
        'RUnit
        '
        DataGridViewCellStyle80.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle80.ForeColor = System.Drawing.Color.Black
        Me.RUnit.DefaultCellStyle = DataGridViewCellStyle80
        Me.RUnit.HeaderText = "UNIT"
        Me.RUnit.Name = "RUnit"
        Me.RUnit.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RUnit.Width = 133
        '
        'RDESCRIPTION
        '
        Me.RDESCRIPTION.HeaderText = "DESCRIPTION"
        Me.RDESCRIPTION.Name = "RDESCRIPTION"
        '
        'RPACKAGE
        '
        Me.RPACKAGE.HeaderText = "PACKAGE"
        Me.RPACKAGE.Name = "RPACKAGE"
        '
        'RQuantity
        '
        Me.RQuantity.DataPropertyName = "1"
        DataGridViewCellStyle81.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle81.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle81.ForeColor = System.Drawing.Color.Black
        Me.RQuantity.DefaultCellStyle = DataGridViewCellStyle81
        Me.RQuantity.HeaderText = "QTY"
        Me.RQuantity.Name = "RQuantity"
        Me.RQuantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.RQuantity.Width = 134
        '
        'RUnitQty
        '
        Me.RUnitQty.DataPropertyName = "1"
        DataGridViewCellStyle82.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle82.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle82.ForeColor = System.Drawing.Color.Black
        Me.RUnitQty.DefaultCellStyle = DataGridViewCellStyle82
        Me.RUnitQty.HeaderText = "UNITQTY"
        Me.RUnitQty.Name = "RUnitQty"
        Me.RUnitQty.ReadOnly = True
        Me.RUnitQty.Visible = False
        '
        'RPurchaseRate
        '
        Me.RPurchaseRate.DataPropertyName = "1"
        DataGridViewCellStyle83.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle83.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle83.ForeColor = System.Drawing.Color.Black
        Me.RPurchaseRate.DefaultCellStyle = DataGridViewCellStyle83
        Me.RPurchaseRate.HeaderText = "RATE"
        Me.RPurchaseRate.Name = "RPurchaseRate"
        Me.RPurchaseRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.RPurchaseRate.Width = 133
        '
        'RLOCATION
        '
        DataGridViewCellStyle84.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle84.ForeColor = System.Drawing.Color.Black
        Me.RLOCATION.DefaultCellStyle = DataGridViewCellStyle84
        Me.RLOCATION.HeaderText = "LOCATION"
        Me.RLOCATION.Name = "RLOCATION"
        Me.RLOCATION.ReadOnly = True
        Me.RLOCATION.Visible = False
        '
        'RBALANCEQTY
        '
        DataGridViewCellStyle85.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle85.ForeColor = System.Drawing.Color.Black
        Me.RBALANCEQTY.DefaultCellStyle = DataGridViewCellStyle85
        Me.RBALANCEQTY.HeaderText = "BALANCE"
        Me.RBALANCEQTY.Name = "RBALANCEQTY"
        Me.RBALANCEQTY.ReadOnly = True
        Me.RBALANCEQTY.Visible = False
        '
        'RSalesRate
        '
        Me.RSalesRate.DataPropertyName = "1"
        DataGridViewCellStyle86.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle86.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle86.ForeColor = System.Drawing.Color.Black
        Me.RSalesRate.DefaultCellStyle = DataGridViewCellStyle86
        Me.RSalesRate.HeaderText = "SALESRATE"
        Me.RSalesRate.Name = "RSalesRate"
        Me.RSalesRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.RSalesRate.Visible = False
        '
        'RNetAmount
        '
        DataGridViewCellStyle87.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle87.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle87.ForeColor = System.Drawing.Color.Black
        Me.RNetAmount.DefaultCellStyle = DataGridViewCellStyle87
        Me.RNetAmount.HeaderText = "NETAMOUNT"
        Me.RNetAmount.Name = "RNetAmount"
        Me.RNetAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.RNetAmount.Width = 134
        '
        'CMsOPtion
        '
        Me.CMsOPtion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BTNBarcodePrint, Me.ToolStripSeparator1, Me.EditProduct, Me.EditBatch, Me.ToolStripSeparator4, Me.ToolStripMenuItem1, Me.ToolStripSeparator2, Me.TEMPLATEToolStripMenuItem, Me.ToolStripSeparator3})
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
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(142, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuItem1.Text = "DELETE"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(142, 6)
        '
        'TEMPLATEToolStripMenuItem
        '
        Me.TEMPLATEToolStripMenuItem.Name = "TEMPLATEToolStripMenuItem"
        Me.TEMPLATEToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.TEMPLATEToolStripMenuItem.Text = "TEMPLATE"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(142, 6)
        '
        'Protab
        '
        Me.Protab.Controls.Add(Me.PGrid)
        Me.Protab.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Protab.Location = New System.Drawing.Point(4, 34)
        Me.Protab.Name = "Protab"
        Me.Protab.Padding = New System.Windows.Forms.Padding(3)
        Me.Protab.Size = New System.Drawing.Size(901, 207)
        Me.Protab.TabIndex = 1
        Me.Protab.Text = "Production"
        Me.Protab.UseVisualStyleBackColor = True
        '
        'PGrid
        '
        Me.PGrid.AccessibleRole = System.Windows.Forms.AccessibleRole.IpAddress
        Me.PGrid.AllowUserToAddRows = False
        DataGridViewCellStyle37.BackColor = System.Drawing.Color.LightYellow
        Me.PGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle37
        Me.PGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle40.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle40.ForeColor = System.Drawing.Color.Brown
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle40
        Me.PGrid.ColumnHeadersHeight = 33
        Me.PGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PCompany, Me.PBarcode, Me.PProduct, Me.PBatchNO, Me.PUnit, Me.PQuantity, Me.PUnitQty, Me.PPurchaseRate, Me.PLOCATION, Me.PBALANCEQTY, Me.PNetAmount, Me.PSalesRate, Me.PMRPRate, Me.PPackageName, Me.PDescription, Me.PMFDDate, Me.PExpiryDate, Me.PSalesIncluded, Me.BWeight})
        Me.PGrid.ContextMenuStrip = Me.CMsOPtion
        Me.PGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PGrid.GridColor = System.Drawing.Color.SteelBlue
        Me.PGrid.Location = New System.Drawing.Point(3, 3)
        Me.PGrid.Name = "PGrid"
        Me.PGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle41.BackColor = System.Drawing.Color.Azure
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle41.ForeColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle41.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle41.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle41.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle41
        Me.PGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle42.BackColor = System.Drawing.Color.LightCyan
        Me.PGrid.RowsDefaultCellStyle = DataGridViewCellStyle42
        Me.PGrid.RowTemplate.Height = 28
        Me.PGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PGrid.Size = New System.Drawing.Size(895, 201)
        Me.PGrid.TabIndex = 12
        '
        'PCompany
        '
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle43.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle43.ForeColor = System.Drawing.Color.Black
        Me.PCompany.DefaultCellStyle = DataGridViewCellStyle43
        Me.PCompany.HeaderText = "COMPANY"
        Me.PCompany.Name = "PCompany"
        Me.PCompany.ReadOnly = True
        Me.PCompany.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PCompany.Visible = False
        '
        'PBarcode
        '
        DataGridViewCellStyle44.ForeColor = System.Drawing.Color.Black
        Me.PBarcode.DefaultCellStyle = DataGridViewCellStyle44
        Me.PBarcode.HeaderText = "BARCODE"
        Me.PBarcode.Name = "PBarcode"
        Me.PBarcode.Width = 67
        '
        'PProduct
        '
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle45.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle45.ForeColor = System.Drawing.Color.Black
        Me.PProduct.DefaultCellStyle = DataGridViewCellStyle45
        Me.PProduct.HeaderText = "PRODUCT"
        Me.PProduct.Name = "PProduct"
        Me.PProduct.ReadOnly = True
        Me.PProduct.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PProduct.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PProduct.Width = 67
        '
        'PBatchNO
        '
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle46.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle46.ForeColor = System.Drawing.Color.Black
        Me.PBatchNO.DefaultCellStyle = DataGridViewCellStyle46
        Me.PBatchNO.HeaderText = "BATCH"
        Me.PBatchNO.Name = "PBatchNO"
        Me.PBatchNO.ReadOnly = True
        Me.PBatchNO.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PBatchNO.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PBatchNO.Width = 66
        '
        'PUnit
        '
        DataGridViewCellStyle47.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle47.ForeColor = System.Drawing.Color.Black
        Me.PUnit.DefaultCellStyle = DataGridViewCellStyle47
        Me.PUnit.HeaderText = "UNIT"
        Me.PUnit.Name = "PUnit"
        Me.PUnit.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PUnit.Width = 67
        '
        'PQuantity
        '
        Me.PQuantity.DataPropertyName = "1"
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle48.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle48.ForeColor = System.Drawing.Color.Black
        Me.PQuantity.DefaultCellStyle = DataGridViewCellStyle48
        Me.PQuantity.HeaderText = "QTY"
        Me.PQuantity.Name = "PQuantity"
        Me.PQuantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PQuantity.Width = 67
        '
        'PUnitQty
        '
        Me.PUnitQty.DataPropertyName = "1"
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle49.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle49.ForeColor = System.Drawing.Color.Black
        Me.PUnitQty.DefaultCellStyle = DataGridViewCellStyle49
        Me.PUnitQty.HeaderText = "UNITQTY"
        Me.PUnitQty.Name = "PUnitQty"
        Me.PUnitQty.ReadOnly = True
        Me.PUnitQty.Visible = False
        '
        'PPurchaseRate
        '
        Me.PPurchaseRate.DataPropertyName = "1"
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle50.ForeColor = System.Drawing.Color.Black
        Me.PPurchaseRate.DefaultCellStyle = DataGridViewCellStyle50
        Me.PPurchaseRate.HeaderText = "RATE"
        Me.PPurchaseRate.Name = "PPurchaseRate"
        Me.PPurchaseRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PPurchaseRate.Width = 67
        '
        'PLOCATION
        '
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle51.ForeColor = System.Drawing.Color.Black
        Me.PLOCATION.DefaultCellStyle = DataGridViewCellStyle51
        Me.PLOCATION.HeaderText = "LOCATION"
        Me.PLOCATION.Name = "PLOCATION"
        Me.PLOCATION.ReadOnly = True
        Me.PLOCATION.Visible = False
        '
        'PBALANCEQTY
        '
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.Black
        Me.PBALANCEQTY.DefaultCellStyle = DataGridViewCellStyle52
        Me.PBALANCEQTY.HeaderText = "BALANCE"
        Me.PBALANCEQTY.Name = "PBALANCEQTY"
        Me.PBALANCEQTY.ReadOnly = True
        Me.PBALANCEQTY.Visible = False
        '
        'PNetAmount
        '
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle53.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle53.ForeColor = System.Drawing.Color.Black
        Me.PNetAmount.DefaultCellStyle = DataGridViewCellStyle53
        Me.PNetAmount.HeaderText = "NETAMOUNT"
        Me.PNetAmount.Name = "PNetAmount"
        Me.PNetAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PNetAmount.Width = 67
        '
        'PSalesRate
        '
        Me.PSalesRate.DataPropertyName = "1"
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle54.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle54.ForeColor = System.Drawing.Color.Black
        Me.PSalesRate.DefaultCellStyle = DataGridViewCellStyle54
        Me.PSalesRate.HeaderText = "Salesrate"
        Me.PSalesRate.Name = "PSalesRate"
        Me.PSalesRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PSalesRate.Width = 66
        '
        'PMRPRate
        '
        Me.PMRPRate.HeaderText = "MRPRate"
        Me.PMRPRate.Name = "PMRPRate"
        Me.PMRPRate.Width = 67
        '
        'PPackageName
        '
        Me.PPackageName.HeaderText = "Packagename"
        Me.PPackageName.Name = "PPackageName"
        Me.PPackageName.Width = 67
        '
        'PDescription
        '
        Me.PDescription.HeaderText = "Description"
        Me.PDescription.Name = "PDescription"
        Me.PDescription.Width = 67
        '
        'PMFDDate
        '
        Me.PMFDDate.HeaderText = "MFDDate"
        Me.PMFDDate.Name = "PMFDDate"
        Me.PMFDDate.Width = 66
        '
        'PExpiryDate
        '
        Me.PExpiryDate.HeaderText = "PExpirydate"
        Me.PExpiryDate.Name = "PExpiryDate"
        Me.PExpiryDate.Width = 67
        '
        'PSalesIncluded
        '
        Me.PSalesIncluded.HeaderText = "PSalesIncluded"
        Me.PSalesIncluded.Name = "PSalesIncluded"
        Me.PSalesIncluded.Width = 67
        '
        'BWeight
        '
        Me.BWeight.HeaderText = "BWeight"
        Me.BWeight.Name = "BWeight"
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
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridViewTextBoxColumn9.HeaderText = "Rate"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 60
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle39
        Me.DataGridViewTextBoxColumn10.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 50
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle91.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle91
        Me.DataGridViewTextBoxColumn11.HeaderText = "Free"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 40
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle92.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle92
        Me.DataGridViewTextBoxColumn12.HeaderText = "Tax"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 45
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle93.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle93
        Me.DataGridViewTextBoxColumn13.HeaderText = "NetAmount"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Width = 75
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle94.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle94
        Me.DataGridViewTextBoxColumn14.HeaderText = "NetAmount"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 120
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle95.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle95
        Me.DataGridViewTextBoxColumn15.HeaderText = "NetAmount"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 120
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle96.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle96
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
        'Master_Manufacture_II
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.BTNSave
        Me.ClientSize = New System.Drawing.Size(909, 355)
        Me.ControlBox = False
        Me.Controls.Add(Me.CenterPanel)
        Me.Controls.Add(Me.TopPanel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Name = "Master_Manufacture_II"
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SALES"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TopPanel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.CenterPanel.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Rawtab.ResumeLayout(False)
        CType(Me.RGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMsOPtion.ResumeLayout(False)
        Me.Protab.ResumeLayout(False)
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TopPanel As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents RawAmount As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TDate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TInvoice As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BTNNew As System.Windows.Forms.Button
    Friend WithEvents BTNSearch As System.Windows.Forms.Button
    Friend WithEvents BTNDelete As System.Windows.Forms.Button
    Friend WithEvents BTNSave As System.Windows.Forms.Button
    Friend WithEvents BTNEdit As System.Windows.Forms.Button
    Friend WithEvents CenterPanel As System.Windows.Forms.Panel
    Friend WithEvents Rawtab As System.Windows.Forms.TabPage
    Friend WithEvents RCompany As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RBarcode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RBatchNO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RDESCRIPTION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RPACKAGE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RUnitQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RPurchaseRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RLOCATION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RBALANCEQTY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RSalesRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RNetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CMsOPtion As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BTNBarcodePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EditProduct As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TEMPLATEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Protab As System.Windows.Forms.TabPage
    Friend WithEvents PBarcode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PLOCATION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PBALANCEQTY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NoEnterColumn1 As cynetra.NoEnterColumn
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MASTER_CASH
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle21 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle22 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle23 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle24 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle25 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle26 = New System.Windows.Forms.DataGridViewCellStyle
        Me.CenterPanel = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.PGrid = New cynetra.MyDataGridView
        Me.TYPE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ACCOUNT = New cynetra.NoEnterColumn
        Me.CONTRA = New cynetra.NoEnterColumn
        Me.AMOUNT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NETAMOUNT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BANK = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CHEQUENO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COLLECTIONDATE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COMMENT1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COMMENT2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COMMENT3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Balanceamt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OPENINGBALANCEAMT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BTNSaveTemplate = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CGrid = New cynetra.MyDataGridView
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TVNo = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.LNetAmount = New System.Windows.Forms.Label
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.lstatus = New System.Windows.Forms.Label
        Me.TDate = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TAccount = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LData = New System.Windows.Forms.Label
        Me.BTNNew = New System.Windows.Forms.Label
        Me.BTNEdit = New System.Windows.Forms.Label
        Me.BTNSave = New System.Windows.Forms.Label
        Me.BTNDELETE = New System.Windows.Forms.Label
        Me.BTNSearch = New System.Windows.Forms.Label
        Me.BTNPrint = New System.Windows.Forms.Label
        Me.BTNReprint = New System.Windows.Forms.Label
        Me.BTNCancel = New System.Windows.Forms.Label
        Me.BTN_Type = New System.Windows.Forms.Label
        Me.BTN_Refresh = New System.Windows.Forms.Label
        Me.TopPanel = New System.Windows.Forms.Panel
        Me.TSType = New System.Windows.Forms.Label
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
        Me.Panel4.SuspendLayout()
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.CGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel13.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'CenterPanel
        '
        Me.CenterPanel.AutoSize = True
        Me.CenterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.CenterPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CenterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CenterPanel.Controls.Add(Me.Panel4)
        Me.CenterPanel.Controls.Add(Me.PGrid)
        Me.CenterPanel.Controls.Add(Me.Panel3)
        Me.CenterPanel.Controls.Add(Me.Panel1)
        Me.CenterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CenterPanel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CenterPanel.Location = New System.Drawing.Point(0, 106)
        Me.CenterPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.CenterPanel.Name = "CenterPanel"
        Me.CenterPanel.Size = New System.Drawing.Size(1176, 636)
        Me.CenterPanel.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(833, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 624)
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
        'PGrid
        '
        Me.PGrid.AllowUserToAddRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightYellow
        Me.PGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.PGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Azure
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Brown
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.InactiveCaption
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.PGrid.ColumnHeadersHeight = 40
        Me.PGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TYPE, Me.ACCOUNT, Me.CONTRA, Me.AMOUNT, Me.NETAMOUNT, Me.BANK, Me.CHEQUENO, Me.COLLECTIONDATE, Me.COMMENT1, Me.COMMENT2, Me.COMMENT3, Me.Balanceamt, Me.OPENINGBALANCEAMT})
        Me.PGrid.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PGrid.GridColor = System.Drawing.Color.SteelBlue
        Me.PGrid.Location = New System.Drawing.Point(0, 0)
        Me.PGrid.Name = "PGrid"
        Me.PGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Azure
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.PGrid.RowHeadersWidth = 45
        Me.PGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LightCyan
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        Me.PGrid.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.PGrid.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.PGrid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        Me.PGrid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.PGrid.RowTemplate.Height = 30
        Me.PGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PGrid.Size = New System.Drawing.Size(843, 624)
        Me.PGrid.TabIndex = 44
        '
        'TYPE
        '
        Me.TYPE.HeaderText = "TYPE"
        Me.TYPE.Name = "TYPE"
        '
        'ACCOUNT
        '
        Me.ACCOUNT.HeaderText = "ACCOUNT"
        Me.ACCOUNT.Name = "ACCOUNT"
        '
        'CONTRA
        '
        Me.CONTRA.HeaderText = "CONTRA"
        Me.CONTRA.Name = "CONTRA"
        '
        'AMOUNT
        '
        Me.AMOUNT.HeaderText = "AMOUNT"
        Me.AMOUNT.Name = "AMOUNT"
        '
        'NETAMOUNT
        '
        Me.NETAMOUNT.HeaderText = "NETAMOUNT"
        Me.NETAMOUNT.Name = "NETAMOUNT"
        '
        'BANK
        '
        Me.BANK.HeaderText = "BANK"
        Me.BANK.Name = "BANK"
        '
        'CHEQUENO
        '
        Me.CHEQUENO.HeaderText = "CHEQUENO"
        Me.CHEQUENO.Name = "CHEQUENO"
        '
        'COLLECTIONDATE
        '
        Me.COLLECTIONDATE.HeaderText = "COLLECTIONDATE"
        Me.COLLECTIONDATE.Name = "COLLECTIONDATE"
        '
        'COMMENT1
        '
        Me.COMMENT1.HeaderText = "COMMENT1"
        Me.COMMENT1.Name = "COMMENT1"
        '
        'COMMENT2
        '
        Me.COMMENT2.HeaderText = "COMMENT2"
        Me.COMMENT2.Name = "COMMENT2"
        '
        'COMMENT3
        '
        Me.COMMENT3.HeaderText = "COMMENT3"
        Me.COMMENT3.Name = "COMMENT3"
        '
        'Balanceamt
        '
        Me.Balanceamt.HeaderText = "Balanceamt"
        Me.Balanceamt.Name = "Balanceamt"
        '
        'OPENINGBALANCEAMT
        '
        Me.OPENINGBALANCEAMT.HeaderText = "OPENINGBALANCEAMT"
        Me.OPENINGBALANCEAMT.Name = "OPENINGBALANCEAMT"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BTNSaveTemplate})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(125, 26)
        '
        'BTNSaveTemplate
        '
        Me.BTNSaveTemplate.Name = "BTNSaveTemplate"
        Me.BTNSaveTemplate.Size = New System.Drawing.Size(124, 22)
        Me.BTNSaveTemplate.Text = "Template"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 624)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(843, 10)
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
        Me.Panel1.Controls.Add(Me.CGrid)
        Me.Panel1.Controls.Add(Me.Panel13)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Panel9)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(843, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(331, 634)
        Me.Panel1.TabIndex = 40
        '
        'CGrid
        '
        Me.CGrid.AccessibleDescription = "212, 232, 252"
        Me.CGrid.AllowUserToAddRows = False
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.LightYellow
        Me.CGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.CGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.CGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.CGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Brown
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.CGrid.ColumnHeadersHeight = 25
        Me.CGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.CGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CGrid.GridColor = System.Drawing.Color.SteelBlue
        Me.CGrid.Location = New System.Drawing.Point(0, 0)
        Me.CGrid.Name = "CGrid"
        Me.CGrid.ReadOnly = True
        Me.CGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.CGrid.RowHeadersVisible = False
        Me.CGrid.RowHeadersWidth = 60
        Me.CGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.LightCyan
        Me.CGrid.RowsDefaultCellStyle = DataGridViewCellStyle19
        Me.CGrid.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.CGrid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        Me.CGrid.RowTemplate.Height = 25
        Me.CGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CGrid.Size = New System.Drawing.Size(331, 485)
        Me.CGrid.TabIndex = 48
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Panel13.Controls.Add(Me.Label6)
        Me.Panel13.Controls.Add(Me.Label9)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel13.Location = New System.Drawing.Point(0, 485)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(331, 16)
        Me.Panel13.TabIndex = 47
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(331, 16)
        Me.Label6.TabIndex = 73
        Me.Label6.Text = "Voucher No"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.TVNo)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 501)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(331, 123)
        Me.Panel2.TabIndex = 46
        '
        'TVNo
        '
        Me.TVNo.BackColor = System.Drawing.Color.Transparent
        Me.TVNo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TVNo.Font = New System.Drawing.Font("Times New Roman", 39.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TVNo.ForeColor = System.Drawing.Color.OrangeRed
        Me.TVNo.Location = New System.Drawing.Point(0, -6)
        Me.TVNo.Name = "TVNo"
        Me.TVNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TVNo.Size = New System.Drawing.Size(331, 56)
        Me.TVNo.TabIndex = 64
        Me.TVNo.Text = "TVNo"
        Me.TVNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Panel6.Controls.Add(Me.Label24)
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 50)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(331, 16)
        Me.Panel6.TabIndex = 63
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label24.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(0, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(331, 16)
        Me.Label24.TabIndex = 73
        Me.Label24.Text = "Amount"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.LNetAmount)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 66)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(331, 57)
        Me.Panel5.TabIndex = 62
        '
        'LNetAmount
        '
        Me.LNetAmount.BackColor = System.Drawing.Color.Transparent
        Me.LNetAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LNetAmount.Font = New System.Drawing.Font("Times New Roman", 39.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LNetAmount.ForeColor = System.Drawing.Color.OrangeRed
        Me.LNetAmount.Location = New System.Drawing.Point(0, 0)
        Me.LNetAmount.Name = "LNetAmount"
        Me.LNetAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LNetAmount.Size = New System.Drawing.Size(331, 57)
        Me.LNetAmount.TabIndex = 15
        Me.LNetAmount.Text = "Amount"
        Me.LNetAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel9.Controls.Add(Me.Label4)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(0, 624)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(331, 10)
        Me.Panel9.TabIndex = 45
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
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel7.Controls.Add(Me.lstatus)
        Me.Panel7.Controls.Add(Me.TDate)
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Controls.Add(Me.TAccount)
        Me.Panel7.Controls.Add(Me.Label1)
        Me.Panel7.Controls.Add(Me.LData)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(0, 73)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1176, 33)
        Me.Panel7.TabIndex = 41
        '
        'lstatus
        '
        Me.lstatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lstatus.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.lstatus.ForeColor = System.Drawing.Color.White
        Me.lstatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lstatus.Location = New System.Drawing.Point(166, 0)
        Me.lstatus.Name = "lstatus"
        Me.lstatus.Size = New System.Drawing.Size(678, 33)
        Me.lstatus.TabIndex = 61
        Me.lstatus.Text = "Date"
        Me.lstatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TDate
        '
        Me.TDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.TDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TDate.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TDate.ForeColor = System.Drawing.Color.White
        Me.TDate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TDate.Location = New System.Drawing.Point(28, 0)
        Me.TDate.Name = "TDate"
        Me.TDate.Size = New System.Drawing.Size(138, 33)
        Me.TDate.TabIndex = 60
        Me.TDate.Text = "Date"
        Me.TDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 33)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "(T)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TAccount
        '
        Me.TAccount.Dock = System.Windows.Forms.DockStyle.Right
        Me.TAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TAccount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TAccount.ForeColor = System.Drawing.Color.White
        Me.TAccount.Location = New System.Drawing.Point(844, 0)
        Me.TAccount.Name = "TAccount"
        Me.TAccount.Size = New System.Drawing.Size(304, 33)
        Me.TAccount.TabIndex = 58
        Me.TAccount.Text = "Account"
        Me.TAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(1148, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 33)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "(M)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LData
        '
        Me.LData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LData.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LData.ForeColor = System.Drawing.Color.White
        Me.LData.Location = New System.Drawing.Point(0, 0)
        Me.LData.Name = "LData"
        Me.LData.Size = New System.Drawing.Size(1176, 33)
        Me.LData.TabIndex = 56
        Me.LData.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTNNew
        '
        Me.BTNNew.BackColor = System.Drawing.Color.Transparent
        Me.BTNNew.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNNew.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNNew.ForeColor = System.Drawing.Color.Black
        Me.BTNNew.Image = My.Resources.Resources.searchbatch
        Me.BTNNew.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNNew.Location = New System.Drawing.Point(0, 0)
        Me.BTNNew.Name = "BTNNew"
        Me.BTNNew.Size = New System.Drawing.Size(70, 73)
        Me.BTNNew.TabIndex = 42
        Me.BTNNew.Text = "(N)ew"
        Me.BTNNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BTNEdit
        '
        Me.BTNEdit.BackColor = System.Drawing.Color.Transparent
        Me.BTNEdit.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNEdit.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNEdit.ForeColor = System.Drawing.Color.Black
        Me.BTNEdit.Image = My.Resources.Resources.d_edit
        Me.BTNEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNEdit.Location = New System.Drawing.Point(70, 0)
        Me.BTNEdit.Name = "BTNEdit"
        Me.BTNEdit.Size = New System.Drawing.Size(70, 73)
        Me.BTNEdit.TabIndex = 43
        Me.BTNEdit.Text = "(E)dit"
        Me.BTNEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BTNSave
        '
        Me.BTNSave.BackColor = System.Drawing.Color.Transparent
        Me.BTNSave.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNSave.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNSave.ForeColor = System.Drawing.Color.Black
        Me.BTNSave.Image = My.Resources.Resources.d_Save
        Me.BTNSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNSave.Location = New System.Drawing.Point(140, 0)
        Me.BTNSave.Name = "BTNSave"
        Me.BTNSave.Size = New System.Drawing.Size(70, 73)
        Me.BTNSave.TabIndex = 44
        Me.BTNSave.Tag = "m1*"
        Me.BTNSave.Text = "(S)ave"
        Me.BTNSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNSave.Visible = False
        '
        'BTNDELETE
        '
        Me.BTNDELETE.BackColor = System.Drawing.Color.Transparent
        Me.BTNDELETE.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNDELETE.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNDELETE.ForeColor = System.Drawing.Color.Black
        Me.BTNDELETE.Image = My.Resources.Resources.d_delete
        Me.BTNDELETE.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNDELETE.Location = New System.Drawing.Point(210, 0)
        Me.BTNDELETE.Name = "BTNDELETE"
        Me.BTNDELETE.Size = New System.Drawing.Size(70, 73)
        Me.BTNDELETE.TabIndex = 45
        Me.BTNDELETE.Tag = "m2*"
        Me.BTNDELETE.Text = "(D)elete"
        Me.BTNDELETE.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNDELETE.Visible = False
        '
        'BTNSearch
        '
        Me.BTNSearch.BackColor = System.Drawing.Color.Transparent
        Me.BTNSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNSearch.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNSearch.ForeColor = System.Drawing.Color.Black
        Me.BTNSearch.Image = My.Resources.Resources.d_keyboard
        Me.BTNSearch.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNSearch.Location = New System.Drawing.Point(280, 0)
        Me.BTNSearch.Name = "BTNSearch"
        Me.BTNSearch.Size = New System.Drawing.Size(70, 73)
        Me.BTNSearch.TabIndex = 46
        Me.BTNSearch.Tag = "m10*"
        Me.BTNSearch.Text = "Searc(H)"
        Me.BTNSearch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNSearch.Visible = False
        '
        'BTNPrint
        '
        Me.BTNPrint.BackColor = System.Drawing.Color.Transparent
        Me.BTNPrint.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNPrint.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNPrint.ForeColor = System.Drawing.Color.Black
        Me.BTNPrint.Image = My.Resources.Resources.reportopen
        Me.BTNPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNPrint.Location = New System.Drawing.Point(350, 0)
        Me.BTNPrint.Name = "BTNPrint"
        Me.BTNPrint.Size = New System.Drawing.Size(70, 73)
        Me.BTNPrint.TabIndex = 47
        Me.BTNPrint.Tag = "m3*"
        Me.BTNPrint.Text = "(P)rint"
        Me.BTNPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNPrint.Visible = False
        '
        'BTNReprint
        '
        Me.BTNReprint.BackColor = System.Drawing.Color.Transparent
        Me.BTNReprint.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNReprint.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNReprint.ForeColor = System.Drawing.Color.Black
        Me.BTNReprint.Image = My.Resources.Resources.recent
        Me.BTNReprint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNReprint.Location = New System.Drawing.Point(420, 0)
        Me.BTNReprint.Name = "BTNReprint"
        Me.BTNReprint.Size = New System.Drawing.Size(70, 73)
        Me.BTNReprint.TabIndex = 48
        Me.BTNReprint.Tag = "m3*"
        Me.BTNReprint.Text = "(R)e-Print"
        Me.BTNReprint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNReprint.Visible = False
        '
        'BTNCancel
        '
        Me.BTNCancel.BackColor = System.Drawing.Color.Transparent
        Me.BTNCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTNCancel.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTNCancel.ForeColor = System.Drawing.Color.Black
        Me.BTNCancel.Image = My.Resources.Resources.Cancel
        Me.BTNCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTNCancel.Location = New System.Drawing.Point(490, 0)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.Size = New System.Drawing.Size(70, 73)
        Me.BTNCancel.TabIndex = 49
        Me.BTNCancel.Tag = "m3*"
        Me.BTNCancel.Text = "(C)ancel"
        Me.BTNCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTNCancel.Visible = False
        '
        'BTN_Type
        '
        Me.BTN_Type.BackColor = System.Drawing.Color.Transparent
        Me.BTN_Type.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTN_Type.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTN_Type.ForeColor = System.Drawing.Color.Black
        Me.BTN_Type.Image = My.Resources.Resources.bulkunit
        Me.BTN_Type.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_Type.Location = New System.Drawing.Point(1062, 0)
        Me.BTN_Type.Name = "BTN_Type"
        Me.BTN_Type.Size = New System.Drawing.Size(114, 73)
        Me.BTN_Type.TabIndex = 53
        Me.BTN_Type.Text = "Type"
        Me.BTN_Type.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BTN_Refresh
        '
        Me.BTN_Refresh.BackColor = System.Drawing.Color.Transparent
        Me.BTN_Refresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTN_Refresh.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.BTN_Refresh.ForeColor = System.Drawing.Color.Black
        Me.BTN_Refresh.Image = My.Resources.Resources.bulkproduct
        Me.BTN_Refresh.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_Refresh.Location = New System.Drawing.Point(977, 0)
        Me.BTN_Refresh.Name = "BTN_Refresh"
        Me.BTN_Refresh.Size = New System.Drawing.Size(85, 73)
        Me.BTN_Refresh.TabIndex = 52
        Me.BTN_Refresh.Text = "Refresh"
        Me.BTN_Refresh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TopPanel
        '
        Me.TopPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.TopPanel.BackgroundImage = My.Resources.Resources.mnu_back_2
        Me.TopPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TopPanel.Controls.Add(Me.TSType)
        Me.TopPanel.Controls.Add(Me.BTN_Refresh)
        Me.TopPanel.Controls.Add(Me.BTN_Type)
        Me.TopPanel.Controls.Add(Me.BTNCancel)
        Me.TopPanel.Controls.Add(Me.BTNReprint)
        Me.TopPanel.Controls.Add(Me.BTNPrint)
        Me.TopPanel.Controls.Add(Me.BTNSearch)
        Me.TopPanel.Controls.Add(Me.BTNDELETE)
        Me.TopPanel.Controls.Add(Me.BTNSave)
        Me.TopPanel.Controls.Add(Me.BTNEdit)
        Me.TopPanel.Controls.Add(Me.BTNNew)
        Me.TopPanel.Controls.Add(Me.Panel7)
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.TopPanel.Name = "TopPanel"
        Me.TopPanel.Size = New System.Drawing.Size(1176, 106)
        Me.TopPanel.TabIndex = 1
        '
        'TSType
        '
        Me.TSType.BackColor = System.Drawing.Color.Transparent
        Me.TSType.Dock = System.Windows.Forms.DockStyle.Right
        Me.TSType.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.TSType.ForeColor = System.Drawing.Color.Black
        Me.TSType.Image = My.Resources.Resources.connect
        Me.TSType.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.TSType.Location = New System.Drawing.Point(847, 0)
        Me.TSType.Name = "TSType"
        Me.TSType.Size = New System.Drawing.Size(130, 73)
        Me.TSType.TabIndex = 54
        Me.TSType.Text = "Company"
        Me.TSType.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn2.HeaderText = "CID"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Visible = False
        Me.DataGridViewTextBoxColumn2.Width = 113
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn3.HeaderText = "PID"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Visible = False
        Me.DataGridViewTextBoxColumn3.Width = 112
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn4.HeaderText = "TowardVNO"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn4.Width = 150
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn5.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 250
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn6.HeaderText = "Pending Amount"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 150
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle26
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
        'MASTER_CASH
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Azure
        Me.ClientSize = New System.Drawing.Size(1176, 742)
        Me.Controls.Add(Me.CenterPanel)
        Me.Controls.Add(Me.TopPanel)
        Me.Font = New System.Drawing.Font("Californian FB", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MASTER_CASH"
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " "
        Me.CenterPanel.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.CGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.TopPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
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
    Friend WithEvents CenterPanel As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BTNSaveTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents BTNNew As System.Windows.Forms.Label
    Friend WithEvents BTNEdit As System.Windows.Forms.Label
    Friend WithEvents BTNSave As System.Windows.Forms.Label
    Friend WithEvents BTNDELETE As System.Windows.Forms.Label
    Friend WithEvents BTNSearch As System.Windows.Forms.Label
    Public WithEvents BTNReprint As System.Windows.Forms.Label
    Public WithEvents BTNCancel As System.Windows.Forms.Label
    Friend WithEvents BTN_Refresh As System.Windows.Forms.Label
    Friend WithEvents TopPanel As System.Windows.Forms.Panel
    Public WithEvents LData As System.Windows.Forms.Label
    Public WithEvents TAccount As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TDate As System.Windows.Forms.Label
    Private WithEvents BTNPrint As System.Windows.Forms.Label
    Friend WithEvents lstatus As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents PGrid As cynetra.MyDataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents CGrid As cynetra.MyDataGridView
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents BTN_Type As System.Windows.Forms.Label
    Public WithEvents TSType As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents LNetAmount As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TVNo As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Private WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TYPE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ACCOUNT As cynetra.NoEnterColumn
    Friend WithEvents CONTRA As cynetra.NoEnterColumn
    Friend WithEvents AMOUNT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NETAMOUNT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BANK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CHEQUENO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COLLECTIONDATE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COMMENT1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COMMENT2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COMMENT3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Balanceamt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OPENINGBALANCEAMT As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.CGrid = New cynetra.MyDataGridView()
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
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.TDate = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Panel38 = New System.Windows.Forms.Panel()
        Me.TPricelist = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Panel36 = New System.Windows.Forms.Panel()
        Me.PPoints = New System.Windows.Forms.Panel()
        Me.LPoint1 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.LPointscustomerdetails = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PRefund = New System.Windows.Forms.Panel()
        Me.LRefund = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PBalance = New System.Windows.Forms.Panel()
        Me.LBAmount = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LBalance = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Salestype = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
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
        Me.Panel25.SuspendLayout()
        Me.Panel38.SuspendLayout()
        Me.Panel36.SuspendLayout()
        Me.PPoints.SuspendLayout()
        Me.PRefund.SuspendLayout()
        Me.PBalance.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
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
        Me.Panel2.Controls.Add(Me.LPointscustomerdetails)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(542, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(299, 606)
        Me.Panel2.TabIndex = 45
        '
        'Panel11
        '
        Me.Panel11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.CGrid)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(0, 111)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(299, 89)
        Me.Panel11.TabIndex = 430
        '
        'CGrid
        '
        Me.CGrid.AccessibleDescription = "212, 232, 252"
        Me.CGrid.AllowUserToAddRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightYellow
        Me.CGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.CGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.CGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.CGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Brown
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.CGrid.ColumnHeadersHeight = 25
        Me.CGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.CGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CGrid.GridColor = System.Drawing.Color.SteelBlue
        Me.CGrid.Location = New System.Drawing.Point(0, 0)
        Me.CGrid.Name = "CGrid"
        Me.CGrid.ReadOnly = True
        Me.CGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Bisque
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.CGrid.RowHeadersVisible = False
        Me.CGrid.RowHeadersWidth = 60
        Me.CGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LightCyan
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Goldenrod
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.CGrid.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.CGrid.RowTemplate.Height = 20
        Me.CGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CGrid.Size = New System.Drawing.Size(297, 87)
        Me.CGrid.TabIndex = 141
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
        Me.Panel35.Location = New System.Drawing.Point(0, 200)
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
        Me.Panel13.Location = New System.Drawing.Point(0, 210)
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
        Me.Panel26.Location = New System.Drawing.Point(0, 230)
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
        Me.Panel33.Location = New System.Drawing.Point(0, 250)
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
        Me.Panel14.Location = New System.Drawing.Point(0, 270)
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
        Me.Panel15.Location = New System.Drawing.Point(0, 280)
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
        Me.Panel18.Location = New System.Drawing.Point(0, 300)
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
        Me.Panel19.Location = New System.Drawing.Point(0, 320)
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
        Me.Panel20.Location = New System.Drawing.Point(0, 340)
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
        Me.Panel23.Location = New System.Drawing.Point(0, 360)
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
        Me.Panel21.Location = New System.Drawing.Point(0, 380)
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
        Me.PVoucherPanel.Controls.Add(Me.Panel4)
        Me.PVoucherPanel.Controls.Add(Me.Panel3)
        Me.PVoucherPanel.Controls.Add(Me.PBalance)
        Me.PVoucherPanel.Controls.Add(Me.PRefund)
        Me.PVoucherPanel.Controls.Add(Me.Label8)
        Me.PVoucherPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PVoucherPanel.Location = New System.Drawing.Point(0, 415)
        Me.PVoucherPanel.Name = "PVoucherPanel"
        Me.PVoucherPanel.Size = New System.Drawing.Size(299, 89)
        Me.PVoucherPanel.TabIndex = 413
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
        'Panel25
        '
        Me.Panel25.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Panel25.Controls.Add(Me.TDate)
        Me.Panel25.Controls.Add(Me.Label81)
        Me.Panel25.Controls.Add(Me.Label45)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel25.Location = New System.Drawing.Point(0, 504)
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
        Me.Panel38.Controls.Add(Me.Label22)
        Me.Panel38.Controls.Add(Me.Label61)
        Me.Panel38.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel38.Location = New System.Drawing.Point(0, 524)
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
        'Label22
        '
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label22.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(0, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(36, 20)
        Me.Label22.TabIndex = 72
        Me.Label22.Text = "(F6)"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.Panel36.Location = New System.Drawing.Point(0, 544)
        Me.Panel36.Name = "Panel36"
        Me.Panel36.Size = New System.Drawing.Size(299, 19)
        Me.Panel36.TabIndex = 409
        '
        'PPoints
        '
        Me.PPoints.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.PPoints.Controls.Add(Me.Label4)
        Me.PPoints.Controls.Add(Me.LPoint1)
        Me.PPoints.Controls.Add(Me.Label77)
        Me.PPoints.Dock = System.Windows.Forms.DockStyle.Top
        Me.PPoints.Location = New System.Drawing.Point(0, 0)
        Me.PPoints.Name = "PPoints"
        Me.PPoints.Size = New System.Drawing.Size(299, 19)
        Me.PPoints.TabIndex = 119
        Me.PPoints.Visible = False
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
        Me.LPoint1.Visible = False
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
        'LPointscustomerdetails
        '
        Me.LPointscustomerdetails.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LPointscustomerdetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LPointscustomerdetails.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.LPointscustomerdetails.ForeColor = System.Drawing.Color.Black
        Me.LPointscustomerdetails.Location = New System.Drawing.Point(0, 563)
        Me.LPointscustomerdetails.Name = "LPointscustomerdetails"
        Me.LPointscustomerdetails.Size = New System.Drawing.Size(299, 43)
        Me.LPointscustomerdetails.TabIndex = 408
        Me.LPointscustomerdetails.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LPointscustomerdetails.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(95, 318)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(256, 100)
        Me.Panel1.TabIndex = 46
        '
        'PRefund
        '
        Me.PRefund.BackColor = System.Drawing.Color.Transparent
        Me.PRefund.Controls.Add(Me.LRefund)
        Me.PRefund.Controls.Add(Me.Label6)
        Me.PRefund.Controls.Add(Me.Label2)
        Me.PRefund.Dock = System.Windows.Forms.DockStyle.Top
        Me.PRefund.Location = New System.Drawing.Point(0, 0)
        Me.PRefund.Name = "PRefund"
        Me.PRefund.Size = New System.Drawing.Size(299, 25)
        Me.PRefund.TabIndex = 415
        '
        'LRefund
        '
        Me.LRefund.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LRefund.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LRefund.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LRefund.ForeColor = System.Drawing.Color.Black
        Me.LRefund.Location = New System.Drawing.Point(121, 0)
        Me.LRefund.Name = "LRefund"
        Me.LRefund.Size = New System.Drawing.Size(178, 25)
        Me.LRefund.TabIndex = 70
        Me.LRefund.Text = "0.00"
        Me.LRefund.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 25)
        Me.Label6.TabIndex = 69
        Me.Label6.Text = "F12.Last VNo:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'PBalance
        '
        Me.PBalance.BackColor = System.Drawing.Color.Transparent
        Me.PBalance.Controls.Add(Me.LBAmount)
        Me.PBalance.Controls.Add(Me.Label14)
        Me.PBalance.Controls.Add(Me.Label15)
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
        'Label14
        '
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label14.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(121, 20)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "Lastvoucher Rs:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.LBalance)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 45)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(299, 20)
        Me.Panel3.TabIndex = 417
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
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(121, 20)
        Me.Label5.TabIndex = 69
        Me.Label5.Text = "Balance Rs:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(36, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(263, 19)
        Me.Label4.TabIndex = 73
        Me.Label4.Text = "Message"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Salestype)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 65)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(299, 20)
        Me.Panel4.TabIndex = 418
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
        'Label16
        '
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label16.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(0, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(121, 20)
        Me.Label16.TabIndex = 69
        Me.Label16.Text = "Type:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(841, 606)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "Form2"
        Me.Text = "Form2"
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
        Me.Panel25.ResumeLayout(False)
        Me.Panel25.PerformLayout()
        Me.Panel38.ResumeLayout(False)
        Me.Panel38.PerformLayout()
        Me.Panel36.ResumeLayout(False)
        Me.PPoints.ResumeLayout(False)
        Me.PPoints.PerformLayout()
        Me.PRefund.ResumeLayout(False)
        Me.PRefund.PerformLayout()
        Me.PBalance.ResumeLayout(False)
        Me.PBalance.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Public WithEvents CGrid As MyDataGridView
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Private WithEvents TInvoice As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Private WithEvents LAcccountinformation As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Private WithEvents TAccount As System.Windows.Forms.Label
    Private WithEvents LAccount As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel35 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Private WithEvents UnitqtyLBL As System.Windows.Forms.Label
    Private WithEvents Label13 As System.Windows.Forms.Label
    Private WithEvents LQty As System.Windows.Forms.Label
    Private WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Private WithEvents FreeQuantityLBL As System.Windows.Forms.Label
    Private WithEvents Label48 As System.Windows.Forms.Label
    Private WithEvents LDiscount As System.Windows.Forms.Label
    Private WithEvents Label51 As System.Windows.Forms.Label
    Public WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Panel33 As System.Windows.Forms.Panel
    Private WithEvents LTax As System.Windows.Forms.Label
    Private WithEvents Label25 As System.Windows.Forms.Label
    Private WithEvents LFreeQty As System.Windows.Forms.Label
    Private WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Private WithEvents LGross As System.Windows.Forms.Label
    Private WithEvents LMrpValue As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Private WithEvents LNetAmount As System.Windows.Forms.Label
    Private WithEvents Label46 As System.Windows.Forms.Label
    Public WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Private WithEvents LDiscount_II As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Private WithEvents NetchargeLBL As System.Windows.Forms.Label
    Private WithEvents BTNNetcharges As System.Windows.Forms.Label
    Public WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Private WithEvents LInvoiceamount As System.Windows.Forms.Label
    Private WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Private WithEvents LInvoicevalue As System.Windows.Forms.Label
    Public WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents PVoucherPanel As System.Windows.Forms.Panel
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Private WithEvents TDate As System.Windows.Forms.Label
    Private WithEvents Label81 As System.Windows.Forms.Label
    Public WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Private WithEvents TPricelist As System.Windows.Forms.Label
    Private WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Panel36 As System.Windows.Forms.Panel
    Friend WithEvents PPoints As System.Windows.Forms.Panel
    Private WithEvents LPoint1 As System.Windows.Forms.Label
    Public WithEvents Label77 As System.Windows.Forms.Label
    Private WithEvents LPointscustomerdetails As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PBalance As System.Windows.Forms.Panel
    Private WithEvents LBAmount As System.Windows.Forms.Label
    Private WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PRefund As System.Windows.Forms.Panel
    Private WithEvents LRefund As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Private WithEvents LBalance As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Private WithEvents Salestype As System.Windows.Forms.Label
    Private WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MASTER_RETURNADJUSTMENTS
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.TVNo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TBILLAMOUNT = New System.Windows.Forms.TextBox
        Me.PGrid = New System.Windows.Forms.DataGridView
        Me.VNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BillDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.InvoiceValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Balance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Amount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label3 = New System.Windows.Forms.Label
        Me.LAdjusted = New System.Windows.Forms.Label
        Me.BTNOK = New System.Windows.Forms.Button
        Me.BTNCancel = New System.Windows.Forms.Button
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "VNo."
        '
        'TVNo
        '
        Me.TVNo.Location = New System.Drawing.Point(60, 12)
        Me.TVNo.Name = "TVNo"
        Me.TVNo.ReadOnly = True
        Me.TVNo.Size = New System.Drawing.Size(150, 20)
        Me.TVNo.TabIndex = 1
        Me.TVNo.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(230, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Amount"
        '
        'TBILLAMOUNT
        '
        Me.TBILLAMOUNT.Location = New System.Drawing.Point(290, 12)
        Me.TBILLAMOUNT.Name = "TBILLAMOUNT"
        Me.TBILLAMOUNT.ReadOnly = True
        Me.TBILLAMOUNT.Size = New System.Drawing.Size(120, 20)
        Me.TBILLAMOUNT.TabIndex = 3
        Me.TBILLAMOUNT.TabStop = False
        Me.TBILLAMOUNT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PGrid
        '
        Me.PGrid.AllowUserToAddRows = False
        Me.PGrid.AllowUserToDeleteRows = False
        Me.PGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.VNo, Me.BillDate, Me.InvoiceValue, Me.Balance, Me.Amount})
        Me.PGrid.Location = New System.Drawing.Point(12, 42)
        Me.PGrid.Name = "PGrid"
        Me.PGrid.RowHeadersWidth = 25
        Me.PGrid.Size = New System.Drawing.Size(520, 250)
        Me.PGrid.TabIndex = 4
        '
        'VNo
        '
        Me.VNo.HeaderText = "Bill No"
        Me.VNo.Name = "VNo"
        Me.VNo.ReadOnly = True
        Me.VNo.Width = 110
        '
        'BillDate
        '
        Me.BillDate.HeaderText = "Date"
        Me.BillDate.Name = "BillDate"
        Me.BillDate.ReadOnly = True
        Me.BillDate.Width = 80
        '
        'InvoiceValue
        '
        Me.InvoiceValue.HeaderText = "Bill Amount"
        Me.InvoiceValue.Name = "InvoiceValue"
        Me.InvoiceValue.ReadOnly = True
        Me.InvoiceValue.Width = 90
        '
        'Balance
        '
        Me.Balance.HeaderText = "Balance"
        Me.Balance.Name = "Balance"
        Me.Balance.ReadOnly = True
        Me.Balance.Width = 90
        '
        'Amount
        '
        Me.Amount.HeaderText = "Adjust"
        Me.Amount.Name = "Amount"
        Me.Amount.Width = 90
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 308)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Adjusted"
        '
        'LAdjusted
        '
        Me.LAdjusted.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LAdjusted.Location = New System.Drawing.Point(70, 303)
        Me.LAdjusted.Name = "LAdjusted"
        Me.LAdjusted.Size = New System.Drawing.Size(120, 23)
        Me.LAdjusted.TabIndex = 6
        Me.LAdjusted.Text = "0.00"
        Me.LAdjusted.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTNOK
        '
        Me.BTNOK.Location = New System.Drawing.Point(376, 302)
        Me.BTNOK.Name = "BTNOK"
        Me.BTNOK.Size = New System.Drawing.Size(75, 25)
        Me.BTNOK.TabIndex = 7
        Me.BTNOK.Text = "OK"
        Me.BTNOK.UseVisualStyleBackColor = True
        '
        'BTNCancel
        '
        Me.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNCancel.Location = New System.Drawing.Point(457, 302)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.Size = New System.Drawing.Size(75, 25)
        Me.BTNCancel.TabIndex = 8
        Me.BTNCancel.Text = "Cancel"
        Me.BTNCancel.UseVisualStyleBackColor = True
        '
        'MASTER_RETURNADJUSTMENTS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BTNCancel
        Me.ClientSize = New System.Drawing.Size(544, 337)
        Me.Controls.Add(Me.BTNCancel)
        Me.Controls.Add(Me.BTNOK)
        Me.Controls.Add(Me.LAdjusted)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PGrid)
        Me.Controls.Add(Me.TBILLAMOUNT)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TVNo)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MASTER_RETURNADJUSTMENTS"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "RETURN ADJUSTMENTS"
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TVNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TBILLAMOUNT As System.Windows.Forms.TextBox
    Friend WithEvents PGrid As System.Windows.Forms.DataGridView
    Friend WithEvents VNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BillDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InvoiceValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Balance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LAdjusted As System.Windows.Forms.Label
    Friend WithEvents BTNOK As System.Windows.Forms.Button
    Friend WithEvents BTNCancel As System.Windows.Forms.Button
End Class

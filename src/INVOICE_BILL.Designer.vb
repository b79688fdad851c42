<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class INVOICE_BILL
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
        Me.INVOICETEXT = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.LBillAmount = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.LRoundedNetamount = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TCash = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.LBalance = New System.Windows.Forms.Label
        Me.BTNOK = New System.Windows.Forms.Button
        Me.BTNCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Bill No."
        '
        'INVOICETEXT
        '
        Me.INVOICETEXT.Location = New System.Drawing.Point(130, 12)
        Me.INVOICETEXT.Name = "INVOICETEXT"
        Me.INVOICETEXT.ReadOnly = True
        Me.INVOICETEXT.Size = New System.Drawing.Size(150, 20)
        Me.INVOICETEXT.TabIndex = 9
        Me.INVOICETEXT.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Bill Amount"
        '
        'LBillAmount
        '
        Me.LBillAmount.Location = New System.Drawing.Point(130, 40)
        Me.LBillAmount.Name = "LBillAmount"
        Me.LBillAmount.Size = New System.Drawing.Size(150, 23)
        Me.LBillAmount.TabIndex = 3
        Me.LBillAmount.Text = "0.00"
        Me.LBillAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Net Amount"
        '
        'LRoundedNetamount
        '
        Me.LRoundedNetamount.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LRoundedNetamount.ForeColor = System.Drawing.Color.Blue
        Me.LRoundedNetamount.Location = New System.Drawing.Point(130, 68)
        Me.LRoundedNetamount.Name = "LRoundedNetamount"
        Me.LRoundedNetamount.Size = New System.Drawing.Size(150, 26)
        Me.LRoundedNetamount.TabIndex = 5
        Me.LRoundedNetamount.Text = "0.00"
        Me.LRoundedNetamount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Cash"
        '
        'TCash
        '
        Me.TCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TCash.Location = New System.Drawing.Point(130, 103)
        Me.TCash.Name = "TCash"
        Me.TCash.Size = New System.Drawing.Size(150, 26)
        Me.TCash.TabIndex = 0
        Me.TCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 143)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Balance"
        '
        'LBalance
        '
        Me.LBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBalance.ForeColor = System.Drawing.Color.Red
        Me.LBalance.Location = New System.Drawing.Point(130, 138)
        Me.LBalance.Name = "LBalance"
        Me.LBalance.Size = New System.Drawing.Size(150, 23)
        Me.LBalance.TabIndex = 8
        Me.LBalance.Text = "0.00"
        Me.LBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTNOK
        '
        Me.BTNOK.Location = New System.Drawing.Point(124, 175)
        Me.BTNOK.Name = "BTNOK"
        Me.BTNOK.Size = New System.Drawing.Size(75, 25)
        Me.BTNOK.TabIndex = 10
        Me.BTNOK.Text = "OK"
        Me.BTNOK.UseVisualStyleBackColor = True
        '
        'BTNCancel
        '
        Me.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNCancel.Location = New System.Drawing.Point(205, 175)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.Size = New System.Drawing.Size(75, 25)
        Me.BTNCancel.TabIndex = 11
        Me.BTNCancel.Text = "Cancel"
        Me.BTNCancel.UseVisualStyleBackColor = True
        '
        'INVOICE_BILL
        '
        Me.AcceptButton = Me.BTNOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BTNCancel
        Me.ClientSize = New System.Drawing.Size(294, 212)
        Me.Controls.Add(Me.BTNCancel)
        Me.Controls.Add(Me.BTNOK)
        Me.Controls.Add(Me.LBalance)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TCash)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LRoundedNetamount)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LBillAmount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.INVOICETEXT)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "INVOICE_BILL"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CASH"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents INVOICETEXT As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LBillAmount As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LRoundedNetamount As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TCash As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LBalance As System.Windows.Forms.Label
    Friend WithEvents BTNOK As System.Windows.Forms.Button
    Friend WithEvents BTNCancel As System.Windows.Forms.Button
End Class

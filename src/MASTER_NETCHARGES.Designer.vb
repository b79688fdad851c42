<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MASTER_NETCHARGES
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
        Me.DGV = New System.Windows.Forms.DataGridView
        Me.ChargeType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Account = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Amount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Remarks1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Remarks2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Remarks3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Remarks4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Remarks5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Remarks6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label2 = New System.Windows.Forms.Label
        Me.NetchargeLBL = New System.Windows.Forms.Label
        Me.BTNOK = New System.Windows.Forms.Button
        Me.BTNCancel = New System.Windows.Forms.Button
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ChargeType, Me.Account, Me.Amount, Me.Remarks1, Me.Remarks2, Me.Remarks3, Me.Remarks4, Me.Remarks5, Me.Remarks6})
        Me.DGV.Location = New System.Drawing.Point(12, 42)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 25
        Me.DGV.Size = New System.Drawing.Size(760, 260)
        Me.DGV.TabIndex = 2
        '
        'ChargeType
        '
        Me.ChargeType.HeaderText = "Type"
        Me.ChargeType.Items.AddRange(New Object() {"Add", "Less"})
        Me.ChargeType.Name = "type"
        Me.ChargeType.Width = 60
        '
        'Account
        '
        Me.Account.HeaderText = "Account"
        Me.Account.Name = "Account"
        Me.Account.Width = 160
        '
        'Amount
        '
        Me.Amount.HeaderText = "Amount"
        Me.Amount.Name = "Amount"
        Me.Amount.Width = 80
        '
        'Remarks1
        '
        Me.Remarks1.HeaderText = "Remarks1"
        Me.Remarks1.Name = "Remarks1"
        Me.Remarks1.Width = 70
        '
        'Remarks2
        '
        Me.Remarks2.HeaderText = "Remarks2"
        Me.Remarks2.Name = "Remarks2"
        Me.Remarks2.Width = 70
        '
        'Remarks3
        '
        Me.Remarks3.HeaderText = "Remarks3"
        Me.Remarks3.Name = "Remarks3"
        Me.Remarks3.Width = 70
        '
        'Remarks4
        '
        Me.Remarks4.HeaderText = "Remarks4"
        Me.Remarks4.Name = "Remarks4"
        Me.Remarks4.Width = 70
        '
        'Remarks5
        '
        Me.Remarks5.HeaderText = "Remarks5"
        Me.Remarks5.Name = "Remarks5"
        Me.Remarks5.Width = 70
        '
        'Remarks6
        '
        Me.Remarks6.HeaderText = "Remarks6"
        Me.Remarks6.Name = "Remarks6"
        Me.Remarks6.Width = 70
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 318)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Total"
        '
        'NetchargeLBL
        '
        Me.NetchargeLBL.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetchargeLBL.ForeColor = System.Drawing.Color.Red
        Me.NetchargeLBL.Location = New System.Drawing.Point(60, 313)
        Me.NetchargeLBL.Name = "NetchargeLBL"
        Me.NetchargeLBL.Size = New System.Drawing.Size(120, 23)
        Me.NetchargeLBL.TabIndex = 4
        Me.NetchargeLBL.Text = "0.00"
        Me.NetchargeLBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTNOK
        '
        Me.BTNOK.Location = New System.Drawing.Point(616, 312)
        Me.BTNOK.Name = "BTNOK"
        Me.BTNOK.Size = New System.Drawing.Size(75, 25)
        Me.BTNOK.TabIndex = 5
        Me.BTNOK.Text = "OK"
        Me.BTNOK.UseVisualStyleBackColor = True
        '
        'BTNCancel
        '
        Me.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNCancel.Location = New System.Drawing.Point(697, 312)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.Size = New System.Drawing.Size(75, 25)
        Me.BTNCancel.TabIndex = 6
        Me.BTNCancel.Text = "Cancel"
        Me.BTNCancel.UseVisualStyleBackColor = True
        '
        'MASTER_NETCHARGES
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BTNCancel
        Me.ClientSize = New System.Drawing.Size(784, 347)
        Me.Controls.Add(Me.BTNCancel)
        Me.Controls.Add(Me.BTNOK)
        Me.Controls.Add(Me.NetchargeLBL)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.TVNo)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MASTER_NETCHARGES"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "NET CHARGES"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TVNo As System.Windows.Forms.TextBox
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents ChargeType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Account As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NetchargeLBL As System.Windows.Forms.Label
    Friend WithEvents BTNOK As System.Windows.Forms.Button
    Friend WithEvents BTNCancel As System.Windows.Forms.Button
End Class

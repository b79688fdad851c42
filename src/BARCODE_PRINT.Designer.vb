<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BARCODE_PRINT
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
        Me.TITLELabel = New System.Windows.Forms.Label()
        Me.LGrid = New System.Windows.Forms.DataGridView()
        Me.LProduct = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LBarcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LLabels = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PButtons = New System.Windows.Forms.Panel()
        Me.BTNPrint = New System.Windows.Forms.Button()
        Me.BTNCancel = New System.Windows.Forms.Button()
        CType(Me.LGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'TITLELabel
        '
        Me.TITLELabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TITLELabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.TITLELabel.Location = New System.Drawing.Point(0, 0)
        Me.TITLELabel.Name = "TITLELabel"
        Me.TITLELabel.Size = New System.Drawing.Size(520, 30)
        Me.TITLELabel.TabIndex = 0
        Me.TITLELabel.Text = "BARCODE PRINT"
        Me.TITLELabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LGrid
        '
        Me.LGrid.AllowUserToAddRows = False
        Me.LGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LProduct, Me.LBarcode, Me.LRate, Me.LLabels})
        Me.LGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LGrid.Location = New System.Drawing.Point(0, 30)
        Me.LGrid.Name = "LGrid"
        Me.LGrid.Size = New System.Drawing.Size(520, 290)
        Me.LGrid.TabIndex = 1
        '
        'LProduct
        '
        Me.LProduct.HeaderText = "PRODUCT"
        Me.LProduct.Name = "LProduct"
        Me.LProduct.ReadOnly = True
        Me.LProduct.Width = 200
        '
        'LBarcode
        '
        Me.LBarcode.HeaderText = "BARCODE"
        Me.LBarcode.Name = "LBarcode"
        Me.LBarcode.ReadOnly = True
        Me.LBarcode.Width = 120
        '
        'LRate
        '
        Me.LRate.HeaderText = "RATE"
        Me.LRate.Name = "LRate"
        Me.LRate.ReadOnly = True
        Me.LRate.Width = 70
        '
        'LLabels
        '
        Me.LLabels.HeaderText = "LABELS"
        Me.LLabels.Name = "LLabels"
        Me.LLabels.Width = 70
        '
        'PButtons
        '
        Me.PButtons.Controls.Add(Me.BTNPrint)
        Me.PButtons.Controls.Add(Me.BTNCancel)
        Me.PButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PButtons.Location = New System.Drawing.Point(0, 320)
        Me.PButtons.Name = "PButtons"
        Me.PButtons.Size = New System.Drawing.Size(520, 40)
        Me.PButtons.TabIndex = 2
        '
        'BTNPrint
        '
        Me.BTNPrint.Location = New System.Drawing.Point(336, 8)
        Me.BTNPrint.Name = "BTNPrint"
        Me.BTNPrint.Size = New System.Drawing.Size(80, 25)
        Me.BTNPrint.TabIndex = 0
        Me.BTNPrint.Text = "&Print"
        '
        'BTNCancel
        '
        Me.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNCancel.Location = New System.Drawing.Point(426, 8)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.Size = New System.Drawing.Size(80, 25)
        Me.BTNCancel.TabIndex = 1
        Me.BTNCancel.Text = "&Cancel"
        '
        'BARCODE_PRINT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BTNCancel
        Me.ClientSize = New System.Drawing.Size(520, 360)
        Me.Controls.Add(Me.LGrid)
        Me.Controls.Add(Me.TITLELabel)
        Me.Controls.Add(Me.PButtons)
        Me.Name = "BARCODE_PRINT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Barcode Print"
        CType(Me.LGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TITLELabel As System.Windows.Forms.Label
    Friend WithEvents LGrid As System.Windows.Forms.DataGridView
    Friend WithEvents LProduct As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LBarcode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LLabels As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PButtons As System.Windows.Forms.Panel
    Friend WithEvents BTNPrint As System.Windows.Forms.Button
    Friend WithEvents BTNCancel As System.Windows.Forms.Button
End Class

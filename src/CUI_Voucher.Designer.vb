<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CUI_Voucher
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
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.PButtons = New System.Windows.Forms.Panel()
        Me.BTNSave = New System.Windows.Forms.Button()
        Me.BTNClose = New System.Windows.Forms.Button()
        Me.PButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid1.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.Size = New System.Drawing.Size(420, 520)
        Me.PropertyGrid1.TabIndex = 0
        '
        'PButtons
        '
        Me.PButtons.Controls.Add(Me.BTNSave)
        Me.PButtons.Controls.Add(Me.BTNClose)
        Me.PButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PButtons.Location = New System.Drawing.Point(0, 520)
        Me.PButtons.Name = "PButtons"
        Me.PButtons.Size = New System.Drawing.Size(420, 40)
        Me.PButtons.TabIndex = 1
        '
        'BTNSave
        '
        Me.BTNSave.Location = New System.Drawing.Point(236, 8)
        Me.BTNSave.Name = "BTNSave"
        Me.BTNSave.Size = New System.Drawing.Size(80, 25)
        Me.BTNSave.TabIndex = 0
        Me.BTNSave.Text = "&Save"
        '
        'BTNClose
        '
        Me.BTNClose.Location = New System.Drawing.Point(326, 8)
        Me.BTNClose.Name = "BTNClose"
        Me.BTNClose.Size = New System.Drawing.Size(80, 25)
        Me.BTNClose.TabIndex = 1
        Me.BTNClose.Text = "&Close"
        '
        'CUI_Voucher
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 560)
        Me.Controls.Add(Me.PropertyGrid1)
        Me.Controls.Add(Me.PButtons)
        Me.Name = "CUI_Voucher"
        Me.Text = "Print Layout"
        Me.PButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents PButtons As System.Windows.Forms.Panel
    Friend WithEvents BTNSave As System.Windows.Forms.Button
    Friend WithEvents BTNClose As System.Windows.Forms.Button
End Class

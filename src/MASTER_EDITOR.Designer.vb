<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MASTER_EDITOR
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
        Me.PFields = New System.Windows.Forms.TableLayoutPanel()
        Me.PButtons = New System.Windows.Forms.Panel()
        Me.BTNSave = New System.Windows.Forms.Button()
        Me.BTNCancel = New System.Windows.Forms.Button()
        Me.PButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'PFields
        '
        Me.PFields.ColumnCount = 2
        Me.PFields.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.PFields.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PFields.Location = New System.Drawing.Point(0, 0)
        Me.PFields.Name = "PFields"
        Me.PFields.Padding = New System.Windows.Forms.Padding(8)
        Me.PFields.Size = New System.Drawing.Size(380, 200)
        Me.PFields.TabIndex = 0
        '
        'PButtons
        '
        Me.PButtons.Controls.Add(Me.BTNSave)
        Me.PButtons.Controls.Add(Me.BTNCancel)
        Me.PButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PButtons.Location = New System.Drawing.Point(0, 200)
        Me.PButtons.Name = "PButtons"
        Me.PButtons.Size = New System.Drawing.Size(380, 40)
        Me.PButtons.TabIndex = 1
        '
        'BTNSave
        '
        Me.BTNSave.Location = New System.Drawing.Point(212, 8)
        Me.BTNSave.Name = "BTNSave"
        Me.BTNSave.Size = New System.Drawing.Size(75, 25)
        Me.BTNSave.TabIndex = 0
        Me.BTNSave.Text = "&Save"
        '
        'BTNCancel
        '
        Me.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNCancel.Location = New System.Drawing.Point(293, 8)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.Size = New System.Drawing.Size(75, 25)
        Me.BTNCancel.TabIndex = 1
        Me.BTNCancel.Text = "Cancel"
        '
        'MASTER_EDITOR
        '
        Me.AcceptButton = Me.BTNSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BTNCancel
        Me.ClientSize = New System.Drawing.Size(380, 240)
        Me.Controls.Add(Me.PFields)
        Me.Controls.Add(Me.PButtons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MASTER_EDITOR"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MASTER_EDITOR"
        Me.PButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PFields As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PButtons As System.Windows.Forms.Panel
    Friend WithEvents BTNSave As System.Windows.Forms.Button
    Friend WithEvents BTNCancel As System.Windows.Forms.Button
End Class

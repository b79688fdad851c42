<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SEARCHDIALOG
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
        Me.SEARCHTXT = New System.Windows.Forms.TextBox()
        Me.SGrid = New System.Windows.Forms.DataGridView()
        CType(Me.SGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TITLELabel
        '
        Me.TITLELabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TITLELabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.TITLELabel.Location = New System.Drawing.Point(0, 0)
        Me.TITLELabel.Name = "TITLELabel"
        Me.TITLELabel.Size = New System.Drawing.Size(600, 24)
        Me.TITLELabel.TabIndex = 0
        Me.TITLELabel.Text = "SEARCH"
        Me.TITLELabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SEARCHTXT
        '
        Me.SEARCHTXT.Dock = System.Windows.Forms.DockStyle.Top
        Me.SEARCHTXT.Location = New System.Drawing.Point(0, 24)
        Me.SEARCHTXT.Name = "SEARCHTXT"
        Me.SEARCHTXT.Size = New System.Drawing.Size(600, 20)
        Me.SEARCHTXT.TabIndex = 1
        '
        'SGrid
        '
        Me.SGrid.AllowUserToAddRows = False
        Me.SGrid.AllowUserToDeleteRows = False
        Me.SGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.SGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SGrid.Location = New System.Drawing.Point(0, 44)
        Me.SGrid.MultiSelect = False
        Me.SGrid.Name = "SGrid"
        Me.SGrid.ReadOnly = True
        Me.SGrid.RowHeadersVisible = False
        Me.SGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SGrid.Size = New System.Drawing.Size(600, 356)
        Me.SGrid.TabIndex = 2
        '
        'SEARCHDIALOG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.SGrid)
        Me.Controls.Add(Me.SEARCHTXT)
        Me.Controls.Add(Me.TITLELabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SEARCHDIALOG"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SEARCH"
        CType(Me.SGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TITLELabel As System.Windows.Forms.Label
    Friend WithEvents SEARCHTXT As System.Windows.Forms.TextBox
    Friend WithEvents SGrid As System.Windows.Forms.DataGridView
End Class

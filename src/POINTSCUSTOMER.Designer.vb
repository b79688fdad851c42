<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class POINTSCUSTOMER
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
        Me.LPOINTSID = New System.Windows.Forms.Label()
        Me.TPOINTSID = New System.Windows.Forms.TextBox()
        Me.BTNOK = New System.Windows.Forms.Button()
        Me.BTNCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LPOINTSID
        '
        Me.LPOINTSID.AutoSize = True
        Me.LPOINTSID.Location = New System.Drawing.Point(12, 15)
        Me.LPOINTSID.Name = "LPOINTSID"
        Me.LPOINTSID.Text = "Customer"
        '
        'TPOINTSID
        '
        Me.TPOINTSID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.TPOINTSID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TPOINTSID.Location = New System.Drawing.Point(80, 12)
        Me.TPOINTSID.Name = "TPOINTSID"
        Me.TPOINTSID.Size = New System.Drawing.Size(208, 20)
        Me.TPOINTSID.TabIndex = 0
        '
        'BTNOK
        '
        Me.BTNOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BTNOK.Location = New System.Drawing.Point(130, 44)
        Me.BTNOK.Name = "BTNOK"
        Me.BTNOK.Size = New System.Drawing.Size(75, 25)
        Me.BTNOK.TabIndex = 8
        Me.BTNOK.Text = "OK"
        '
        'BTNCancel
        '
        Me.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNCancel.Location = New System.Drawing.Point(212, 44)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.Size = New System.Drawing.Size(75, 25)
        Me.BTNCancel.TabIndex = 9
        Me.BTNCancel.Text = "Cancel"
        '
        'POINTSCUSTOMER
        '
        Me.AcceptButton = Me.BTNOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BTNCancel
        Me.ClientSize = New System.Drawing.Size(300, 80)
        Me.Controls.Add(Me.LPOINTSID)
        Me.Controls.Add(Me.TPOINTSID)
        Me.Controls.Add(Me.BTNOK)
        Me.Controls.Add(Me.BTNCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "POINTSCUSTOMER"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "POINTS CUSTOMER"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LPOINTSID As System.Windows.Forms.Label
    Friend WithEvents TPOINTSID As System.Windows.Forms.TextBox
    Friend WithEvents BTNOK As System.Windows.Forms.Button
    Friend WithEvents BTNCancel As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Logon_Search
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
        Me.SEARCHTXT = New System.Windows.Forms.TextBox()
        Me.LList = New System.Windows.Forms.ListBox()
        Me.BTNOK = New System.Windows.Forms.Button()
        Me.BTNCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'SEARCHTXT
        '
        Me.SEARCHTXT.Location = New System.Drawing.Point(12, 12)
        Me.SEARCHTXT.Name = "SEARCHTXT"
        Me.SEARCHTXT.Size = New System.Drawing.Size(256, 20)
        Me.SEARCHTXT.TabIndex = 0
        '
        'LList
        '
        Me.LList.Location = New System.Drawing.Point(12, 38)
        Me.LList.Name = "LList"
        Me.LList.Size = New System.Drawing.Size(256, 160)
        Me.LList.TabIndex = 1
        '
        'BTNOK
        '
        Me.BTNOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BTNOK.Location = New System.Drawing.Point(110, 208)
        Me.BTNOK.Name = "BTNOK"
        Me.BTNOK.Size = New System.Drawing.Size(75, 25)
        Me.BTNOK.TabIndex = 8
        Me.BTNOK.Text = "OK"
        '
        'BTNCancel
        '
        Me.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNCancel.Location = New System.Drawing.Point(192, 208)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.Size = New System.Drawing.Size(75, 25)
        Me.BTNCancel.TabIndex = 9
        Me.BTNCancel.Text = "Cancel"
        '
        'Logon_Search
        '
        Me.AcceptButton = Me.BTNOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BTNCancel
        Me.ClientSize = New System.Drawing.Size(280, 244)
        Me.Controls.Add(Me.SEARCHTXT)
        Me.Controls.Add(Me.LList)
        Me.Controls.Add(Me.BTNOK)
        Me.Controls.Add(Me.BTNCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Logon_Search"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SEARCH"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SEARCHTXT As System.Windows.Forms.TextBox
    Friend WithEvents LList As System.Windows.Forms.ListBox
    Friend WithEvents BTNOK As System.Windows.Forms.Button
    Friend WithEvents BTNCancel As System.Windows.Forms.Button
End Class

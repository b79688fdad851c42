' Declares the fields of a Windows Forms window: labels, panels, a batch-number text box, a
' context-menu item and eleven grid text columns, plus three form-level values. The constructor
' builds the controls, and Dispose tears them down together with the designer's component
' container.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MASTER_AGENCYCLEAR
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and Friend exposes them to any code
    ''' in the same assembly.
    ''' </summary>
    Friend WithEvents L6 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents LNetAmount As System.Windows.Forms.Label
    Friend WithEvents Panel39 As System.Windows.Forms.Panel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents SalesType As System.Windows.Forms.Label
    Friend WithEvents TDate As System.Windows.Forms.Label
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents BTN_Bulkamount As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BTNData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents TBatchNo As System.Windows.Forms.TextBox
    Friend WithEvents Account As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Contra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MODE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VNO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AMOUNT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PAID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Netamount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BALANCE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COMMENT1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COMMENT2 As System.Windows.Forms.DataGridViewTextBoxColumn

    Dim modes As String = ""
    ''' <summary>
    ''' Public, so code outside the form can set or read it, and it starts as an empty string rather
    ''' than Nothing.
    ''' </summary>
    Public Searchvno As String = ""
    ''' <summary>
    ''' A value type, so until it is assigned it holds DateTime.MinValue, not Nothing.
    ''' </summary>
    Dim DateValue As DateTime

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents fields are assigned before any event
    ''' handler touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose (disposing True), and
        ' components is Nothing when no container-owned component was created.
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        ' Always reached, so the base form frees its window handle and child controls on both
        ' paths.
        MyBase.Dispose(disposing)
    End Sub

End Class

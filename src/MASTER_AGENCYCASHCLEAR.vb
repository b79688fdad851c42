' Designer half of a Windows Forms form that lays out labels, panels, a context menu and a data
' grid's text columns, plus a few form-level fields for row counts, modes, a searched voucher
' number and a date. The constructor builds the controls, and Dispose tears down the designer's
' component container before the base form releases its own resources.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MASTER_AGENCYCASHCLEAR
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets other parts of this class attach handlers to these controls with Handles
    ''' clauses, and Friend exposes them to the rest of the assembly.
    ''' </summary>
    Friend WithEvents LCredit As System.Windows.Forms.Label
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

    ''' <summary>
    ''' Int16 caps this count at 32767.
    ''' </summary>
    Dim totalrows As Int16 = 0
    Dim modes As String = ""
    ''' <summary>
    ''' Public, so code outside the form can read or set it.
    ''' </summary>
    Public Searchvno As String = ""
    Dim Cash_Split_VNO_Based As Integer = 0
    Dim DateValue As Date

    ''' <summary>
    ''' InitializeComponent must run here so the declared controls exist before other code uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when no container-owned components exist, and disposing is
        ' False on the finalizer path, where managed objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form still releases its window resources.
        MyBase.Dispose(disposing)
    End Sub
End Class

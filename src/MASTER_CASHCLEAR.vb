' Declares the controls and a few state fields of the MASTER_CASHCLEAR Windows form. It releases
' the form's component container on disposal and builds the form's layout through
' InitializeComponent in the constructor.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MASTER_CASHCLEAR
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only when disposing is True, meaning Dispose was called
        ' explicitly. The Nothing check covers a form whose container holds no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs on every path and after the components, so the form's own resources
        ' are released even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls, and Friend makes
    ''' them reachable from anywhere in the assembly.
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

    ''' <summary>
    ''' Dim at class level makes modes and DateValue private to the form, while Searchvno is Public
    ''' so code outside the form can read or set it.
    ''' </summary>
    Dim modes As String = ""
    Public Searchvno As String = ""
    ''' <summary>
    ''' DateValue holds Date.MinValue until it is assigned.
    ''' </summary>
    Dim DateValue As Date

    ''' <summary>
    ''' InitializeComponent runs first so every control field is created before anything else uses
    ''' it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class

Imports System.Data
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MASTER_SALES_SUPERMART
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets any code in the same assembly reach these grid columns, and WithEvents lets
    ''' methods attach to their events through Handles clauses; each field holds Nothing until a
    ''' column object is assigned to it.
    ''' </summary>
    Friend WithEvents DiscountRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Weight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Weightscale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExDuty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExDutyAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Variance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderDeliveryVNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Gross As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Visual Basic ignores case in identifiers, so Othercostrate1 and othercostrate2 are told
    ''' apart only by their final digit, and renaming one to differ only in case from another member
    ''' would clash.
    ''' </summary>
    Friend WithEvents Othercostrate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostrate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Othercostamount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostamount2 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' TAX is declared as cynetra.NoEnterColumn rather than DataGridViewTextBoxColumn, so its cell
    ''' behaviour comes from that type.
    ''' </summary>
    Friend WithEvents TAX As cynetra.NoEnterColumn
    Friend WithEvents TAXAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Salesman shares the cynetra.NoEnterColumn type with TAX, unlike the neighbouring columns.
    ''' </summary>
    Friend WithEvents Salesman As cynetra.NoEnterColumn
    Friend WithEvents BSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BStyle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BPattern As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BWeight As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' DT is Nothing until something assigns it, so any member access before that throws
    ''' NullReferenceException.
    ''' </summary>
    Dim DT As DataTable
    ''' <summary>
    ''' An unassigned Date holds 1 January of year 1 at midnight, not the current date, so reading
    ''' DateValue before it is set yields that value silently.
    ''' </summary>
    Dim DateValue As Date
    ''' <summary>
    ''' BFont is Nothing until assigned, and since Font implements IDisposable, any Font stored here
    ''' holds its GDI+ resources until Dispose is called on it.
    ''' </summary>
    Dim BFont As Font
End Class

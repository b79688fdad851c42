' Declares the fields of a Windows Forms form: a custom grid control, its typed column objects,
' labels, group boxes, a date picker, toolstrip buttons and menu items, and then four plain state
' fields. Each control field is Friend WithEvents. Any method of this class can therefore bind to
' the control's events with a Handles clause, and other code in the same assembly can reach the
' control by name. The imported Crystal Reports and SqlClient namespaces let code in this class
' use their types without full qualification.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Master_Sales
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the field is WithEvents, assigning a new grid instance to it moves every
    ''' Handles-bound handler from the old object to the new one. Code that holds a separate
    ''' reference to the old grid would no longer get those events.
    ''' </summary>
    Friend WithEvents CGrid As MyDataGridView
    Friend WithEvents PointsIDLbl As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PointsInfoLBL As System.Windows.Forms.Label
    Friend WithEvents CPointLbl As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents OPointLbl As System.Windows.Forms.Label
    Friend WithEvents LOPntLBL As System.Windows.Forms.Label
    Friend WithEvents IPointLbl As System.Windows.Forms.Label
    Friend WithEvents TPointLbl As System.Windows.Forms.Label
    Friend WithEvents ILbl As System.Windows.Forms.Label
    Friend WithEvents PointDiscountLBL As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents LFullName As System.Windows.Forms.Label
    Friend WithEvents LBalance As System.Windows.Forms.Label
    Friend WithEvents LCredit As System.Windows.Forms.Label
    Friend WithEvents LAddress As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents LDate As System.Windows.Forms.Label
    ''' <summary>
    ''' The picker's Value is a full DateTime, so it carries the time of day as well as the date
    ''' unless code strips it.
    ''' </summary>
    Friend WithEvents TDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents BTNSetreprint As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Unlike the plain ToolStripButton fields around it, a ToolStripDropDownButton opens a list of
    ''' items when clicked instead of raising a single action.
    ''' </summary>
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BTN_Multiprint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_TEMP_SETTINGS As System.Windows.Forms.ToolStripButton
    Friend WithEvents BTN_Local_UserID As System.Windows.Forms.ToolStripButton
    Friend WithEvents PurchaserateLBL As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupGrandNetamount As System.Windows.Forms.GroupBox
    Friend WithEvents GrandNetamount As System.Windows.Forms.Label
    Friend WithEvents BTN_PointsIssue As System.Windows.Forms.ToolStripButton
    Friend WithEvents BTNNetcharges As System.Windows.Forms.ToolStripButton
    Friend WithEvents BTNDelivery As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' This field and the other column fields down to Remarks1 hold column objects. Code can use a
    ''' column's Index or Name through its field instead of a hard-coded position or string, which
    ''' stays correct if the column order in the collection changes.
    ''' </summary>
    Friend WithEvents CID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Company As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Barcode As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' NoEnterColumn is a separate column type. It is used for eight columns: BENEFIT, Product,
    ''' BatchNO, Unit, PRICELIST, FreeProduct, TAX and Salesman. The remaining columns are plain
    ''' DataGridViewTextBoxColumn.
    ''' </summary>
    Friend WithEvents BENEFIT As NoEnterColumn
    Friend WithEvents Product As NoEnterColumn
    Friend WithEvents BatchNO As NoEnterColumn
    Friend WithEvents Unit As NoEnterColumn
    Friend WithEvents Quantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PRICELIST As NoEnterColumn
    Friend WithEvents UnitQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchaseRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LOCATION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BALANCEQTY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CODE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalesRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Inclrate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MRPRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Package As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FreeProduct As NoEnterColumn
    Friend WithEvents FreeProductQty As System.Windows.Forms.DataGridViewTextBoxColumn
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
    Friend WithEvents Othercostrate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostrate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Othercostamount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostamount2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAX As NoEnterColumn
    Friend WithEvents TAXAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Salesman As NoEnterColumn
    Friend WithEvents BSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BStyle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BPattern As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BTNOrder As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Like a toolbar button, a ToolStripMenuItem raises Click when chosen, so a Handles clause
    ''' binds to it the same way.
    ''' </summary>
    Friend WithEvents EditBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMSDelete As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Dim at class level makes this a Private field. As a String it holds Nothing until code
    ''' assigns it.
    ''' </summary>
    Dim KeyValue As String
    ''' <summary>
    ''' Public, so code outside the form can read or replace it. It is Nothing until set.
    ''' </summary>
    Public TABLE As String
    ''' <summary>
    ''' Starts at 0, the Integer default, until code stores a value.
    ''' </summary>
    Private BeforeDelete As Integer
    ''' <summary>
    ''' Starts as False, the Boolean default, for each new instance of the form.
    ''' </summary>
    Private FRMCLOSED As Boolean
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MASTER_INVENTORY
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is Friend, so any code in this assembly can read or replace it. Because
    ''' of WithEvents, assigning a new control to a field moves its Handles-clause event handlers
    ''' from the old control to the new one, and setting the field to Nothing detaches them. Every
    ''' field holds Nothing until something assigns it, so using one before that throws
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents TaxLBL As System.Windows.Forms.Label
    Friend WithEvents GrossLBL As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BILLLBL As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents DiscountLBL As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A FlowLayoutPanel places its children one after another in the order of its Controls
    ''' collection and wraps them when space runs out. A hidden child takes no space, so later
    ''' children shift up to fill the gap and no hole is left.
    ''' </summary>
    Friend WithEvents TopPNL2 As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' Panel, TextBox and Label fields here come in groups that share a suffix. Which control sits
    ''' inside which panel is set by each container's Controls collection, not by the order of these
    ''' declarations.
    ''' </summary>
    Friend WithEvents PBatchNo As System.Windows.Forms.Panel
    Friend WithEvents TBatchNo As System.Windows.Forms.TextBox
    Friend WithEvents LBatchNo As System.Windows.Forms.Label
    Friend WithEvents PQuantity As System.Windows.Forms.Panel
    Friend WithEvents TQuantity As System.Windows.Forms.TextBox
    Friend WithEvents LQuantity As System.Windows.Forms.Label
    Friend WithEvents PRate As System.Windows.Forms.Panel
    Friend WithEvents TRate As System.Windows.Forms.TextBox
    Friend WithEvents LRate As System.Windows.Forms.Label
    Friend WithEvents PMRP As System.Windows.Forms.Panel
    Friend WithEvents TMRP As System.Windows.Forms.TextBox
    Friend WithEvents LMRP As System.Windows.Forms.Label
    Friend WithEvents PDiscount As System.Windows.Forms.Panel
    Friend WithEvents TDiscount As System.Windows.Forms.TextBox
    Friend WithEvents LDiscount As System.Windows.Forms.Label
    Friend WithEvents ErrorLable As System.Windows.Forms.Label
    ''' <summary>
    ''' The two flow panels are separate containers, so each one wraps and orders its own children
    ''' on its own. Moving a child from one to the other changes which sequence it joins.
    ''' </summary>
    Friend WithEvents TopPNL1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PDate As System.Windows.Forms.Panel
    Friend WithEvents PInvoice As System.Windows.Forms.Panel
    Friend WithEvents TInvoice As System.Windows.Forms.TextBox
    Friend WithEvents LInvoice As System.Windows.Forms.Label
    Friend WithEvents PAccount As System.Windows.Forms.Panel
    Friend WithEvents TAccount As System.Windows.Forms.TextBox
    Friend WithEvents LAccount As System.Windows.Forms.Label
    Friend WithEvents PPricelist As System.Windows.Forms.Panel
    Friend WithEvents TPricelist As System.Windows.Forms.TextBox
    Friend WithEvents LPricelist As System.Windows.Forms.Label
    Friend WithEvents PSalesman As System.Windows.Forms.Panel
    Friend WithEvents TSalesman As System.Windows.Forms.TextBox
    Friend WithEvents LSalesman As System.Windows.Forms.Label
    Friend WithEvents PDoctor As System.Windows.Forms.Panel
    Friend WithEvents TDoctor As System.Windows.Forms.TextBox
    Friend WithEvents LDoctor As System.Windows.Forms.Label
    Friend WithEvents PPatient As System.Windows.Forms.Panel
    Friend WithEvents TPatient As System.Windows.Forms.TextBox
    Friend WithEvents LPatient As System.Windows.Forms.Label
    Friend WithEvents PTowardsVno As System.Windows.Forms.Panel
    Friend WithEvents TTowardsvno As System.Windows.Forms.TextBox
    Friend WithEvents LTowardsvno As System.Windows.Forms.Label
    Friend WithEvents NetchargeLBL As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CGridPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' This grid is typed cynetra.MyDataGridView instead of the framework DataGridView, so the
    ''' events a Handles clause can bind to through this field are the ones that type exposes.
    ''' </summary>
    Friend WithEvents CGrid As cynetra.MyDataGridView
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
    ''' A DateTimePicker's Value is a DateTime and is never empty. Setting it outside the MinDate to
    ''' MaxDate range throws ArgumentOutOfRangeException, so code that loads a stored date into it
    ''' needs a value inside that range.
    ''' </summary>
    Friend WithEvents TDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents BTNSetreprint As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Unlike the ToolStripButton fields, this type opens a list of items when clicked.
    ''' BTN_Multiprint is the only ToolStripMenuItem declared here.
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
    ''' The order of these column fields does not set the grid's column order. That comes from the
    ''' order the columns are added to the grid and from their DisplayIndex, so reordering these
    ''' lines changes nothing on screen.
    ''' </summary>
    Friend WithEvents CID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Company As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Barcode As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Some columns are typed cynetra.NoEnterColumn and others DataGridViewTextBoxColumn, so code
    ''' that casts a column or its cells has to match the type declared for that particular column.
    ''' </summary>
    Friend WithEvents BENEFIT As cynetra.NoEnterColumn
    Friend WithEvents Product As cynetra.NoEnterColumn
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so BatchNO would clash with any other member
    ''' spelled BatchNo in any casing. Here it differs from TBatchNo, PBatchNo and LBatchNo only by
    ''' their one-letter prefix. The same holds for Quantity, PRICELIST and Salesman against their
    ''' prefixed counterparts.
    ''' </summary>
    Friend WithEvents BatchNO As cynetra.NoEnterColumn
    Friend WithEvents Unit As cynetra.NoEnterColumn
    Friend WithEvents Quantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PRICELIST As cynetra.NoEnterColumn
    Friend WithEvents UnitQty As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A grid cell stores its value as Object. An unfilled cell reads back as Nothing, or as DBNull
    ''' when the data comes from a bound table. Code that does arithmetic on rate, quantity or
    ''' amount columns must convert the value in a way that handles both, or the conversion throws.
    ''' </summary>
    Friend WithEvents PurchaseRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LOCATION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BALANCEQTY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CODE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalesRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Inclrate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MRPRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Package As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FreeProduct As cynetra.NoEnterColumn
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
    ''' <summary>
    ''' Gross, tax, discount and net amounts are separate columns, so each is stored apart in every
    ''' row. Nothing in these declarations keeps them consistent; whatever writes one of them has to
    ''' recompute the others that depend on it.
    ''' </summary>
    Friend WithEvents Gross As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Othercostrate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostrate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Othercostamount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostamount2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAX As cynetra.NoEnterColumn
    Friend WithEvents TAXAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A field name can match a column's Name property, but the grid finds columns by that Name
    ''' string at run time. Renaming this field does not change the key that string lookups such as
    ''' Columns("Salesman") depend on.
    ''' </summary>
    Friend WithEvents Salesman As cynetra.NoEnterColumn
    Friend WithEvents BSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BStyle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BPattern As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks1 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This button is declared after the column fields, yet its place on its tool strip comes from
    ''' that strip's Items collection, not from where this line sits.
    ''' </summary>
    Friend WithEvents BTNOrder As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Both names are typed String because one As clause covers every name in the list. Each starts
    ''' as Nothing, and the VB = operator treats Nothing as equal to an empty string.
    ''' </summary>
    Dim KeyValue As String
    ''' <summary>
    ''' A Public field rather than a property, so other forms can read and overwrite it with no
    ''' notification to this form.
    ''' </summary>
    Public TABLE As String

    ''' <summary>
    ''' Both are Integer and start at 0.
    ''' </summary>
    Dim BeforeDelete As Integer
    ''' <summary>
    ''' FRMCLOSED is a Boolean and so starts False. Like BeforeDelete and KeyValue, it is declared
    ''' with Dim at class level, which makes it Private, so only code in this partial class can
    ''' change it, unlike the Public TABLE field.
    ''' </summary>
    Dim FRMCLOSED As Boolean
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With DesignerGenerated on the class and no Sub New written, the compiler supplies a
    ''' constructor that calls InitializeComponent. A hand-written Sub New has to make that call
    ''' itself, or none of the controls below are created. components is declared without New, so it
    ''' stays Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Both KeyValue and PartyID are String, because one As clause covers every name in the list.
    ''' </summary>
    Dim KeyValue As String
    ''' <summary>
    ''' Public, so any code holding this form instance can read or overwrite it directly. Until
    ''' something assigns it, it is Nothing rather than an empty string, so calling a String method
    ''' on it first would throw NullReferenceException.
    ''' </summary>
    Public CurrentGrid As String
    ''' <summary>
    ''' Also Public and Nothing until assigned. Each instance of the form keeps its own copy, so a
    ''' value set on one open instance is not seen by another.
    ''' </summary>
    Public TABLE As String
    ''' <summary>
    ''' Starts at 0. Double arithmetic on amounts can drift, for example 0.1 + 0.2 gives
    ''' 0.30000000000000004, so compare or display it after rounding. Dividing by a zero Double
    ''' gives Infinity or NaN rather than throwing.
    ''' </summary>
    Dim HTAX As Double
    ''' <summary>
    ''' An unassigned Date holds Date.MinValue, not the current date.
    ''' </summary>
    Dim DateValue As Date
    ''' <summary>
    ''' Starts at 0. Visual Basic checks Integer overflow unless the project turns that off, so
    ''' going past 2,147,483,647 raises OverflowException instead of wrapping.
    ''' </summary>
    Dim BeforeDelete As Integer
    ''' <summary>
    ''' Starts False for every new instance of the form. A form that is closed and then opened again
    ''' as a new instance does not keep the value from the earlier one.
    ''' </summary>
    Dim FRMCLOSED As Boolean

#Region "Designer Variable"
    ''' <summary>
    ''' A WithEvents field is really a property. Assigning it a new control moves every
    ''' Handles-clause handler for that field onto the new object, and assigning Nothing detaches
    ''' them.
    ''' </summary>
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' BTNSearch through BTNNew are Labels, not Buttons. A Label cannot take focus, so Tab and
    ''' Enter never land on it and it has no PerformClick. Keyboard access to these actions has to
    ''' come from handlers on other controls.
    ''' </summary>
    Friend WithEvents BTNSearch As System.Windows.Forms.Label
    ''' <summary>
    ''' A Label still raises Click when the mouse clicks it, so a Click handler works for mouse use
    ''' even though the control cannot take focus.
    ''' </summary>
    Friend WithEvents BTN_Refresh As System.Windows.Forms.Label
    Friend WithEvents BTNCancel As System.Windows.Forms.Label
    Friend WithEvents BTNPrint As System.Windows.Forms.Label
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Panel30 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Unlike the Label buttons, items on this MenuStrip can be reached from the keyboard through
    ''' the menu. Each item raises Click whether the mouse or the keyboard chose it.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' As a ToolStripMenuItem this has PerformClick, so code can run its Click handlers directly.
    ''' That is not possible for the Label-based buttons.
    ''' </summary>
    Friend WithEvents BTN_Purchaseorder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Materialreceipt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Estimateamount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Templateupdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTNDELETE As System.Windows.Forms.Label
    Friend WithEvents BTNSave As System.Windows.Forms.Label
    Friend WithEvents BTNNew As System.Windows.Forms.Label
    Friend WithEvents Panel37 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Text on this Label from a thread other than the one that created the form raises
    ''' InvalidOperationException when cross-thread checks are on, which is the default under the
    ''' debugger.
    ''' </summary>
    Friend WithEvents ErrorLable As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents LAccount As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel35 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Panel33 As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents LMrpValue As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Visible or Enabled on a Panel applies to every control inside it. Hiding or
    ''' disabling this panel hides or disables all of its children together.
    ''' </summary>
    Friend WithEvents PVoucherPanel As System.Windows.Forms.Panel
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Panel36 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The same cascade applies here. Children of this panel stay hidden while it is hidden, even
    ''' if their own Visible is True.
    ''' </summary>
    Friend WithEvents PPoints As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents LPoint1 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    ''' <summary>
    ''' A separator only divides menu items. It raises no useful Click and cannot be selected.
    ''' </summary>
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Panel31 As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ChangeunitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Username As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents BTNChangeuser As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ContextMenuStrip appears only when it is assigned to a control's ContextMenuStrip property
    ''' or when Show is called. Until then its items never raise Click.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertManualBillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeBillPrefixToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel32 As System.Windows.Forms.Panel
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' BTNNetcharges is also a Label, so the same focus and keyboard limits apply to it.
    ''' </summary>
    Friend WithEvents BTNNetcharges As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Panel34 As System.Windows.Forms.Panel
    ''' <summary>
    ''' TCashreceipt is a TextBox, so its Text can hold any typed characters. An amount read from it
    ''' has to be parsed and cannot be assumed numeric or non-empty.
    ''' </summary>
    Friend WithEvents TCashreceipt As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Panel39 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The user cannot edit a Label. Any amount it shows is text written by code, and reading it
    ''' back needs parsing, just as for TCashreceipt.
    ''' </summary>
    Friend WithEvents LRefund As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    ''' <summary>
    ''' Same as LRefund: this shows text only, so a figure taken from it is a String, not a number.
    ''' </summary>
    Friend WithEvents LBalances As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    ''' <summary>
    ''' Cells looked up by a string key match a column's Name property, not this field name. The two
    ''' agree only if Name is set to the same text, so renaming a field here does not rename the
    ''' key.
    ''' </summary>
    Friend WithEvents CID As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Looking up a cell by integer index depends on the column order set in InitializeComponent.
    ''' If users reorder columns, DisplayIndex can differ from Index, and lookups by position then
    ''' need Index.
    ''' </summary>
    Friend WithEvents PID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Company As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Barcode As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The field is typed as cynetra.NoEnterColumn, not DataGridViewTextBoxColumn. Code that uses
    ''' this field sees the members of that type.
    ''' </summary>
    Friend WithEvents BENEFIT As cynetra.NoEnterColumn
    Friend WithEvents Groupname As cynetra.NoEnterColumn
    Friend WithEvents Product As cynetra.NoEnterColumn
    Friend WithEvents BatchNO As cynetra.NoEnterColumn
    Friend WithEvents Unit As cynetra.NoEnterColumn
    ''' <summary>
    ''' A cell's Value is an Object and is Nothing in a new row. CDbl(Nothing) returns 0, but
    ''' CDbl("") throws InvalidCastException, so an empty quantity must be checked before
    ''' converting.
    ''' </summary>
    Friend WithEvents Quantity As cynetra.NoEnterColumn
    Friend WithEvents PRICELIST As cynetra.NoEnterColumn
    Friend WithEvents UnitQty As System.Windows.Forms.DataGridViewTextBoxColumn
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
    Friend WithEvents Deductionrate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Deductionamount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Weight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Deductionrate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Deductionamount2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Weightscale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExDuty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExDutyAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Variance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderDeliveryVNo As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The same Object-to-number rules hold for every amount column. A cell left as Nothing
    ''' converts to 0, and a cell holding non-numeric text throws when converted.
    ''' </summary>
    Friend WithEvents Gross As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Othercostrate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostrate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Othercostamount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostamount2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAX As cynetra.NoEnterColumn
    Friend WithEvents TAXAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Because every numeric column is read as an Object, a value such as NetAmount has to be
    ''' converted before use, and that conversion must expect Nothing, empty text and non-numeric
    ''' text.
    ''' </summary>
    Friend WithEvents NetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Also typed as cynetra.NoEnterColumn, so it keeps that type's members like the other columns
    ''' declared this way.
    ''' </summary>
    Friend WithEvents Salesman As cynetra.NoEnterColumn
    Friend WithEvents BSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BStyle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BPattern As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BWeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Salesinclrate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WeightPlusQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Inc_GrossVat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Inc_GrossDiscount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Inc_Rate As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A ToolStripMenuItem with Enabled set to False raises no Click, whether from the mouse, the
    ''' keyboard or PerformClick.
    ''' </summary>
    Friend WithEvents btnincentives As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel40 As System.Windows.Forms.Panel
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    ''' <summary>
    ''' The last designer field. Declaring a new control here, on top of creating it in
    ''' InitializeComponent, is what makes it reachable by name and able to use Handles clauses.
    ''' </summary>
    Friend WithEvents BTN_ChangeVNo As System.Windows.Forms.ToolStripMenuItem
#End Region

End Class

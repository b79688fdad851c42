Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each Friend WithEvents field can be reached from any code in the same assembly. A method
    ''' declared with Handles on the field attaches when a control is assigned to it and detaches
    ''' when the field is set to another control or to Nothing, so swapping the control keeps the
    ''' handlers wired to whatever the field currently holds.
    ''' </summary>
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' These command controls are Labels rather than Buttons. A Label cannot take focus, so it is
    ''' skipped by Tab and does not react to Enter or Space. It cannot be set as the form's
    ''' AcceptButton or CancelButton because it does not implement IButtonControl. It only acts
    ''' through mouse events such as Click.
    ''' </summary>
    Friend WithEvents BTNSearch As System.Windows.Forms.Label
    ''' <summary>
    ''' Like BTNSearch, this and the other BTN-prefixed Label fields take no keyboard input of their
    ''' own. Any keyboard shortcut that should trigger them has to come from form-level key handling
    ''' that calls the same code their Click handlers run.
    ''' </summary>
    Friend WithEvents BTN_Refresh As System.Windows.Forms.Label
    Friend WithEvents BTNCancel As System.Windows.Forms.Label
    Friend WithEvents BTNPrint As System.Windows.Forms.Label
    ''' <summary>
    ''' A Panel passes its Visible and Enabled state down to its child controls. Hiding or disabling
    ''' a panel here therefore hides or disables everything placed inside it, without touching each
    ''' child's own property value.
    ''' </summary>
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Panel30 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Unlike the Label commands, ToolStripMenuItem entries on a MenuStrip can be opened from the
    ''' keyboard through the menu and can carry ShortcutKeys. Their Click events fire for both mouse
    ''' and keyboard selection.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Purchaseorder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Materialreceipt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Estimateamount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Templateupdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTNReprint As System.Windows.Forms.Label
    Friend WithEvents BTNDELETE As System.Windows.Forms.Label
    Friend WithEvents BTNSave As System.Windows.Forms.Label
    Friend WithEvents BTNNew As System.Windows.Forms.Label
    Friend WithEvents Panel37 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ErrorLable As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents LAcccountinformation As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents LAccount As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel35 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents FreeQuantityLBL As System.Windows.Forms.Label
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
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents BTNNetcharges As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents PVoucherPanel As System.Windows.Forms.Panel
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents LBalance As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    ''' <summary>
    ''' TDate is a Label, so it holds only text. A date shown there has to be parsed back before
    ''' use, and Date.Parse reads it according to the current culture, so the display format and the
    ''' parsing culture must match.
    ''' </summary>
    Friend WithEvents TDate As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Panel36 As System.Windows.Forms.Panel
    ''' <summary>
    ''' When this panel is hidden, all of its child labels are hidden with it, including the ones
    ''' that show point values.
    ''' </summary>
    Friend WithEvents PPoints As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents LPoint1 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents TMessage As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Salestype As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Panel31 As System.Windows.Forms.Panel
    Friend WithEvents Pointscustomer As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PNL_SUMMARY As System.Windows.Forms.Panel
    Friend WithEvents ChangeunitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Username As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents LSalesman As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    ''' <summary>
    ''' These are the named columns. Column order and grid membership are set where each column is
    ''' created, not by the order of these declarations.
    ''' </summary>
    Friend WithEvents CID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Company As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Barcode As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The columns declared as NoEnterColumn are BENEFIT, Groupname, Product, BatchNO, Unit,
    ''' PRICELIST, FreeProduct, TAX and Salesman. Their declared type here must accept the object
    ''' assigned to each field where the column is built, so changing one column's type means
    ''' changing both places together.
    ''' </summary>
    Friend WithEvents BENEFIT As NoEnterColumn
    Friend WithEvents Groupname As NoEnterColumn
    Friend WithEvents Product As NoEnterColumn
    Friend WithEvents BatchNO As NoEnterColumn
    Friend WithEvents Unit As NoEnterColumn
    Friend WithEvents Quantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PRICELIST As NoEnterColumn
    Friend WithEvents UnitQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchaseRate As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' VB names are case-insensitive, so this column field shadows the inherited Form.Location
    ''' property. Inside this class, Location and Me.Location mean the column, and the form's
    ''' position has to be reached through MyBase.Location.
    ''' </summary>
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
    Friend WithEvents Gross As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Othercostrate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' VB identifiers are case-insensitive, so the lower-case start of othercostrate2 and
    ''' othercostamount2 has no effect. Writing Othercostrate2 anywhere in the class refers to this
    ''' same field.
    ''' </summary>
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
    Friend WithEvents Remarks2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BWeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Salesinclrate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WeightPlusQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Inc_GrossVat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Inc_GrossDiscount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Inc_Rate As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' BTNChangeuser is a menu item, not a Label like the other BTN fields. It can therefore be
    ''' reached from the keyboard through the menu.
    ''' </summary>
    Friend WithEvents BTNChangeuser As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ContextMenuStrip opens on right-click only after it is assigned to some control's
    ''' ContextMenuStrip property, or when code calls its Show method. Declaring it alone does not
    ''' attach it to anything.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertManualBillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeBillPrefixToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region "Variable Declaration"
    ''' <summary>
    ''' This field is private and holds Nothing until it is assigned. Calling an instance method
    ''' such as Trim on it before that throws NullReferenceException, while String.IsNullOrEmpty
    ''' treats the unset and empty cases alike.
    ''' </summary>
    Private KeyValue As String
    ''' <summary>
    ''' This Public String starts as Nothing, like TABLE, PGridSearch and Grid_Search_By below.
    ''' </summary>
    Public CurrentGrid As String
    ''' <summary>
    ''' As a public field rather than a property, TABLE can be overwritten by any code holding a
    ''' reference to the form, and this class is not notified. Readers here see only the value most
    ''' recently stored.
    ''' </summary>
    Public TABLE As String
    ''' <summary>
    ''' A Double field starts at 0 until it is assigned.
    ''' </summary>
    Private HTAX As Double

    ''' <summary>
    ''' A Date field that was never assigned holds Date.MinValue, not the current date.
    ''' </summary>
    Private DateValue As Date

    ''' <summary>
    ''' An Integer field starts at 0. VB checks integer arithmetic for overflow by default, so a
    ''' result above Integer.MaxValue (2147483647) raises OverflowException instead of wrapping to a
    ''' negative number.
    ''' </summary>
    Private BeforeDelete As Integer
    ''' <summary>
    ''' A Boolean field starts as False, so the form reads as not closed until this class sets it.
    ''' Being Private, it can change only through code in this class.
    ''' </summary>
    Private FRMCLOSED As Boolean
#End Region


End Class

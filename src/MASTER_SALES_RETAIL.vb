' Declares the controls of a Windows Forms form (labels, panels, a menu strip with its items, and
' the columns of a data grid) along with a few private and public state fields. Every control
' field is Friend WithEvents. Any handler with a Handles clause on such a field follows whatever
' instance is assigned to it, and is detached from the old instance when the field is reassigned.
' The grid columns mix framework DataGridViewTextBoxColumn fields with cynetra.NoEnterColumn
' fields. The DesignerGenerated attribute marks the class as form code maintained by the Windows
' Forms designer, so control fields are normally changed through the designer.
Imports System.Data.SqlClient
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MASTER_SALES_RETAIL
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' BTNSearch, BTN_Refresh, BTNCancel and BTNPrint are Label controls, not Buttons. A Label is
    ''' not selectable, so it cannot be reached with Tab. It also cannot be the form's AcceptButton
    ''' or CancelButton, because those properties need an IButtonControl. Any button-like behaviour
    ''' must therefore come from Click or other mouse handlers.
    ''' </summary>
    Friend WithEvents BTNSearch As System.Windows.Forms.Label
    Friend WithEvents BTN_Refresh As System.Windows.Forms.Label
    Friend WithEvents BTNCancel As System.Windows.Forms.Label
    Friend WithEvents BTNPrint As System.Windows.Forms.Label
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Panel30 As System.Windows.Forms.Panel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These BTN_ fields are ToolStripMenuItem objects, not Labels. A Handles
    ''' BTN_Purchaseorder.Click handler fires when the menu item is chosen, which includes selection
    ''' from the keyboard, unlike the Label buttons.
    ''' </summary>
    Friend WithEvents BTN_Purchaseorder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Materialreceipt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Estimateamount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Templateupdate As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' BTNReprint, BTNDELETE, BTNSave and BTNNew are Labels as well, so the focus and AcceptButton
    ''' limits noted for BTNSearch apply to them too.
    ''' </summary>
    Friend WithEvents BTNReprint As System.Windows.Forms.Label
    Friend WithEvents BTNDELETE As System.Windows.Forms.Label
    Friend WithEvents BTNSave As System.Windows.Forms.Label
    Friend WithEvents BTNNew As System.Windows.Forms.Label
    Friend WithEvents Panel37 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' ErrorLable keeps that spelling. Any Handles clause or other reference must use it exactly as
    ''' written, or the code will not compile.
    ''' </summary>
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
    ''' <summary>
    ''' BTNNetcharges is another Label, not a Button, so it has the same focus limits as the other
    ''' BTN labels.
    ''' </summary>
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
    Friend WithEvents TDate As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Panel36 As System.Windows.Forms.Panel
    Friend WithEvents PPoints As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents LPoint1 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents TMessage As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Salestype As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Each DataGridViewTextBoxColumn field holds a column object, not a cell. Values are read
    ''' through a row's Cells collection, indexed by the column's Index or Name. The order of these
    ''' declarations has no effect on the order in which the columns appear in the grid.
    ''' </summary>
    Friend WithEvents CID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Company As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Barcode As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' BENEFIT is typed as cynetra.NoEnterColumn rather than as a framework column. Changing it to
    ''' DataGridViewTextBoxColumn would also require changing the code that creates the column,
    ''' since the field type and the created instance must match.
    ''' </summary>
    Friend WithEvents BENEFIT As cynetra.NoEnterColumn
    Friend WithEvents Groupname As cynetra.NoEnterColumn
    Friend WithEvents Product As cynetra.NoEnterColumn
    Friend WithEvents BatchNO As cynetra.NoEnterColumn
    Friend WithEvents Unit As cynetra.NoEnterColumn
    ''' <summary>
    ''' Quantity sits among NoEnterColumn fields but is a plain DataGridViewTextBoxColumn. Declaring
    ''' a column as one type or the other decides which class its cells come from.
    ''' </summary>
    Friend WithEvents Quantity As System.Windows.Forms.DataGridViewTextBoxColumn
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
    ''' <summary>
    ''' DiscountRate and DiscountAmount are separate columns, so each holds its own cell value.
    ''' Nothing in these declarations links one to the other.
    ''' </summary>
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
    Friend WithEvents othercostrate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Othercostamount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostamount2 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' TAX is a NoEnterColumn while TAXAmount and NetAmount are framework text box columns. The two
    ''' kinds can sit side by side in one grid.
    ''' </summary>
    Friend WithEvents TAX As cynetra.NoEnterColumn
    Friend WithEvents TAXAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Salesman is the last of the NoEnterColumn fields. The B-prefixed, Remarks and BWeight fields
    ''' that follow are all plain text box columns.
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
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Panel31 As System.Windows.Forms.Panel
    Friend WithEvents Pointscustomer As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' PNL_SUMMARY is a Panel. Any controls placed on it are disposed with it when the form
    ''' disposes its controls.
    ''' </summary>
    Friend WithEvents PNL_SUMMARY As System.Windows.Forms.Panel

    ''' <summary>
    ''' A Dim at class level is Private, so KeyValue is visible to every part of this partial class
    ''' but not from outside. It starts as Nothing. VB's = treats Nothing as equal to "", but
    ''' calling a String method on it before it is assigned throws NullReferenceException.
    ''' </summary>
    Dim KeyValue As String
    ''' <summary>
    ''' CurrentGrid and TABLE are Public, so any code holding a reference to this form can read or
    ''' overwrite them. Both start as Nothing until assigned.
    ''' </summary>
    Public CurrentGrid As String
    Public TABLE As String
    ''' <summary>
    ''' HTAX is a binary Double while CashReceived below is Decimal. A Double holds 0.1 only
    ''' approximately, so 0.1 + 0.2 kept here compares unequal to 0.3, whereas the same sum in
    ''' Decimal is exactly 0.3. Assigning a Double to a Decimal is a narrowing conversion, which
    ''' Option Strict On rejects without CDec. BatchAvail starts False.
    ''' </summary>
    Dim HTAX As Double
    ''' <summary>
    ''' DateValue is a value type, so it starts at Date.MinValue rather than Nothing. In VB,
    ''' DateValue = Nothing is True for that default, because Nothing converts to the type's default
    ''' value.
    ''' </summary>
    Dim DateValue As Date
    ''' <summary>
    ''' VB.NET applies one As clause to every name before it, so BeforeDelete and CellEditEnded are both
    ''' Integer, not Object.
    ''' </summary>
    Dim BeforeDelete As Integer
    ''' <summary>
    ''' FRMCLOSED is a private Boolean that starts False and stays False until some code in this
    ''' class assigns it.
    ''' </summary>
    Dim FRMCLOSED As Boolean

End Class

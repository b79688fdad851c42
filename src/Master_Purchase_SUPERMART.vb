Imports System.Data.SqlClient
Imports System.IO.File
Imports System.Drawing.Printing
Imports System.Math
Imports System.Runtime.InteropServices.Marshal
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel

Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Master_Purchase_SUPERMART
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes this label reachable from any code in the same assembly, not only from this
    ''' form, so code elsewhere in the assembly can read or change its Text and visibility directly.
    ''' </summary>
    Friend WithEvents ErrorLable As System.Windows.Forms.Label
    ''' <summary>
    ''' Because the field is declared WithEvents, any method with a Handles BTNSaveTemplate.Click
    ''' clause is wired to whatever object the field holds at the time; assigning a different menu
    ''' item moves that wiring to the new item, and assigning Nothing removes it.
    ''' </summary>
    Friend WithEvents BTNSaveTemplate As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripSeparator only draws a dividing line between neighbouring items and cannot be
    ''' selected, so arrow-key navigation through the menu passes over it.
    ''' </summary>
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Despite its prefix this is a Label, not a Button: it raises Click for the mouse, but a Label
    ''' never takes focus, so Tab never lands on it and Enter or Space cannot activate it from the
    ''' keyboard.
    ''' </summary>
    Friend WithEvents BTNSearch As System.Windows.Forms.Label
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    ''' <summary>
    ''' WinForms controls must be updated on the thread that created them; setting this label's Text
    ''' from another thread raises InvalidOperationException while cross-thread checks are enabled,
    ''' so background work has to pass through Invoke.
    ''' </summary>
    Friend WithEvents LStatus As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents STools As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripMenuItem raises the same Click event for a mouse click and for its ShortcutKeys
    ''' when those are set, so one handler covers both routes, and setting Enabled to False blocks
    ''' both.
    ''' </summary>
    Friend WithEvents BTN_Purchaseorder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Materialreceipt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Estimateamount As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Panel is a container: controls placed in it take Location, Anchor and Dock relative to the
    ''' panel, and hiding or disabling the panel hides or disables every control inside it.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel35 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents UnitqtyLBL As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Panel33 As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Label.Text is a String, so a figure shown here has to be formatted going in and parsed
    ''' coming out; CDbl on an empty Text throws InvalidCastException rather than returning 0.
    ''' </summary>
    Friend WithEvents LAccount As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents LMrpValue As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Like BTNSearch, this is a Label with a button-style name, so only the mouse can trigger its
    ''' Click.
    ''' </summary>
    Friend WithEvents BTNNetcharges As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents LInvoiceamount As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents LInvoicevalue As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents p6 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel36 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Another Label with a button prefix; it has the same mouse-only Click behaviour as BTNSearch.
    ''' </summary>
    Friend WithEvents BTN_Type As System.Windows.Forms.Label
    Friend WithEvents Panel40 As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents C_Discount As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents BTNInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTNRefDate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BTN_Local_CompanyID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Purchasereturn As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The order of these field declarations has no effect on where the columns appear in the grid
    ''' or in what order they are visited.
    ''' </summary>
    Friend WithEvents CID As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The field is only a reference to the column; code that looks a column up by string through
    ''' Columns("...") uses the column's Name property, which renaming this field does not change.
    ''' </summary>
    Friend WithEvents BDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Company As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Barcode As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This column's declared type is cynetra.NoEnterColumn, so casting it to
    ''' DataGridViewTextBoxColumn succeeds only if that type derives from it.
    ''' </summary>
    Friend WithEvents Groupname As cynetra.NoEnterColumn
    Friend WithEvents BENEFIT As cynetra.NoEnterColumn
    Friend WithEvents Product As cynetra.NoEnterColumn
    Friend WithEvents BatchNO As cynetra.NoEnterColumn
    Friend WithEvents Unit As cynetra.NoEnterColumn
    ''' <summary>
    ''' A cell's Value is typed Object and is Nothing in a cell never filled in, such as the new-row
    ''' placeholder; CDbl(Nothing) gives 0, while CDbl(DBNull.Value) throws InvalidCastException, so
    ''' bound and unbound grids fail differently.
    ''' </summary>
    Friend WithEvents Quantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PRICELIST As cynetra.NoEnterColumn
    Friend WithEvents UnitQty As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Text typed into a text box column comes back as a String unless the column's ValueType is
    ''' set; Val("12,50") stops at the comma and gives 12, whereas CDbl follows the current
    ''' culture's decimal separator.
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
    ''' Math.Round with no MidpointRounding argument rounds halves to even, so Math.Round(2.5) gives
    ''' 2 and Math.Round(3.5) gives 4; amounts rounded that way can differ by one unit from a hand
    ''' calculation that rounds halves up.
    ''' </summary>
    Friend WithEvents Gross As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAX As cynetra.NoEnterColumn
    Friend WithEvents TAXAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BPattern As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BStyle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks1 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Dates in a text box column arrive as typed text; Date.Parse reads them by the current
    ''' culture, so 03/04 means March 4 on one machine and 3 April on another, and an unparsable
    ''' entry throws FormatException.
    ''' </summary>
    Friend WithEvents BExpiryDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BMFRDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BComment3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents splinclrate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents deductionrate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents deductionrate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents deductionamount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents deductionamount2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostrate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostamount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostrate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostamount2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BWeight As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Columns added after this one would likewise be independent of the field list; each is
    ''' reached only through its own field or through its Name in the grid's Columns collection.
    ''' </summary>
    Friend WithEvents WeightPlusQty As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' String fields start as Nothing. Calling a member such as Length or Trim on one before it is
    ''' assigned throws NullReferenceException.
    ''' </summary>
    Private KeyValue As String
    ''' <summary>
    ''' These Public fields can be read and set from outside this class. Renaming one or changing
    ''' its type means checking every caller that touches it.
    ''' </summary>
    Public CurrentGrid As String
    ''' <summary>
    ''' Its value is whatever outside code last assigned; nothing in this class validates it or
    ''' restricts it.
    ''' </summary>
    Public TABLE As String
    ''' <summary>
    ''' Double stores binary fractions, so 0.1 + 0.2 gives 0.30000000000000004. Round a tax figure
    ''' before comparing it or showing it.
    ''' </summary>
    Private HTAX As Double
    ''' <summary>
    ''' Until it is assigned, this holds Date.MinValue, not the current date. A check for an unset
    ''' date has to test against that value.
    ''' </summary>
    Private DateValue As Date

    ''' <summary>
    ''' Integer fields start at 0 until code assigns them.
    ''' </summary>
    Private BeforeDelete As Integer
    ''' <summary>
    ''' Boolean fields start as False, so until code sets this one it reads False, whatever state
    ''' the form's window is actually in.
    ''' </summary>
    Private FRMCLOSED As Boolean

End Class

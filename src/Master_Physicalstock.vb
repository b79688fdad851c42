' Declares the designer-managed members of a Windows Forms window: labels, panels, a menu strip
' with tool items, and typed data grid columns. All of these are held in WithEvents fields so that
' handlers with a Handles clause can bind to them. Alongside them sit form-level state fields that
' the rest of the partial class reads and sets: two DataTables, grid position indexes, mode and
' action strings, flags, and running totals. Field initializers run first, then the constructor
' runs InitializeComponent. Dispose releases the components container before handing cleanup to
' the Form base class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Master_Physicalstock
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed resources are released only when disposing is True, which means Dispose was
        ' called from code rather than from a finalizer. The Nothing check skips the call when the
        ' form has no components container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on every path, so the Form base class still does its own cleanup even
        ' when components is Nothing or disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause attach to these objects. Assigning a new
    ''' object to such a field detaches the handlers from the old object and attaches them to the
    ''' new one.
    ''' </summary>
    Friend WithEvents ErrorLable As System.Windows.Forms.Label
    Friend WithEvents BTNSaveTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BTNSearch As System.Windows.Forms.Label
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents LStatus As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Purchaseorder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Materialreceipt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Estimateamount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel35 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents LAccount As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Panel30 As System.Windows.Forms.Panel
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents p6 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel36 As System.Windows.Forms.Panel
    Friend WithEvents BTN_Type As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each grid column is declared as its own field, so code can reach a column directly through
    ''' the field rather than by index or name lookup in the grid's Columns collection. Most columns
    ''' are plain text-box columns; the ones typed as NoEnterColumn differ only in that declared
    ''' type here.
    ''' </summary>
    Friend WithEvents CID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Company As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Barcode As System.Windows.Forms.DataGridViewTextBoxColumn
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
    Friend WithEvents TAX As NoEnterColumn
    Friend WithEvents TAXAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BPattern As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BStyle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BExpiryDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BMFRDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BComment3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents splinclrate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents deductionrate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents deductionamount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostrate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostamount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostrate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents othercostamount2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BWeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents UnitqtyLBL As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    ''' <summary>
    ''' DT and LoadDT start as empty DataTables with no columns and no rows. Code that reads them
    ''' before they are filled gets zero rows instead of a null reference.
    ''' </summary>
    Dim DT As New DataTable
    Dim KeyValue As String
    Dim PartyID As String = ""
    ''' <summary>
    ''' Zero is also the index of the first grid row, so these starting values cannot be told apart
    ''' from a real position on row 0, column 0. The same holds for OLDCellRIndex and OLDCellCIndex
    ''' further down.
    ''' </summary>
    Dim RowIndex As Integer = 0
    Public CurrentGrid As String
    Public TABLE As String
    ''' <summary>
    ''' BatchAvail starts True, so any check on it passes until some code sets it to False.
    ''' </summary>
    Dim BatchAvail As Boolean = True
    ''' <summary>
    ''' HTAX is a Double, unlike the Decimal totals below, so arithmetic on it uses binary floating
    ''' point.
    ''' </summary>
    Private HTAX As Double
    ''' <summary>
    ''' HeaderControls is a non-generic Hashtable, so its keys and values are typed as Object and
    ''' callers must cast what they read. Looking up a missing key returns Nothing rather than
    ''' throwing.
    ''' </summary>
    Dim HeaderControls As New Hashtable
    Public PGridSearch As String = ""
    Dim LastField_Focus As Boolean = False
    Dim BatchFocus As Boolean = False
    Public Grid_Search_By As String = ""
    Public TAB_Enter_By As Boolean = True
    Public BENEFIT_SEARCH As Integer = 0
    Public DIRECT_GRID_FOCUS As Integer = 0
    Public AFTER_SALES_HEADER_CLEAR As Integer = 0
    ''' <summary>
    ''' PricelistS starts with the literal STANDARD, so any code that reads it before assigning it
    ''' sees that value and not an empty string.
    ''' </summary>
    Dim PricelistS As String = "STANDARD"
    ''' <summary>
    ''' An unassigned Date field holds Date.MinValue, so code comparing DateValue must not treat
    ''' that value as a real entry.
    ''' </summary>
    Dim DateValue As Date

    Dim HeaderIn As Boolean = False
    Dim AddingLastLoadedRow As Boolean = False
    ''' <summary>
    ''' These three totals are Decimal, which stores base-10 amounts exactly. For example, adding
    ''' 0.1 ten times gives exactly 1 here, whereas the same sum in a Double such as HTAX does not.
    ''' </summary>
    Dim LInvoicevalue As Decimal = 0
    Dim LNetamount As Decimal = 0
    Dim LRoundedof As Decimal = 0
    ''' <summary>
    ''' BeforeDelete and CellEditEnded default to 0, and FRMCLOSED defaults to False. Code reading
    ''' them before assignment sees those values.
    ''' </summary>
    Dim BeforeDelete As Integer
    Dim CellEditEnded As Integer = 0
    Dim FRMCLOSED As Boolean
    Dim TransactionType As String = ""
    ''' <summary>
    ''' Mode starts as NEW and Action as empty, so a freshly constructed form begins in that mode
    ''' until other code changes it.
    ''' </summary>
    Dim Mode As String = "NEW"
    Dim Action As String = ""
    ''' <summary>
    ''' ViewData and MSales both start False. MSales is Public, so other forms can set it between
    ''' construction and showing this one.
    ''' </summary>
    Dim ViewData As Boolean = False
    Public MSales As Boolean = False
    Dim LoadDT As New DataTable
    Dim OLDCellRIndex As Integer = 0
    Dim OLDCellCIndex As Integer = 0

    ''' <summary>
    ''' InitializeComponent runs after the field initializers above, so those defaults already hold
    ''' when it executes. It must run before any control field is used, because until then those
    ''' WithEvents fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class

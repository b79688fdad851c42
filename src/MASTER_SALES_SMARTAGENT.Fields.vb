' Declares the sales form's instance state (data tables, the selected party, row and cell
' positions, mode strings, flags and counters), along with the constructor that builds the
' designer controls and the Dispose override that releases them.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Both DataTable fields are created empty with each form instance, so they start with no rows
    ''' or columns.
    ''' </summary>
    Dim DT As New DataTable
    Dim PartyID As String = ""
    Dim RowIndex As Integer = 0
    Dim BatchAvail As Boolean = True
    Dim HeaderControls As New Hashtable
    Dim LastField As String = ""
    Public PGridSearch As String = ""
    Dim LastField_Focus As Boolean = False
    Dim BatchFocus As Boolean = False
    Public Grid_Search_By As String = ""
    Public TAB_Enter_By As Boolean = True
    Public BENEFIT_SEARCH As Integer = 0
    Public DIRECT_GRID_FOCUS As Integer = 0
    Public AFTER_SALES_HEADER_CLEAR As Integer = 0
    ''' <summary>
    ''' The string fields start at fixed defaults per instance ("STANDARD" here, "NEW" for Mode).
    ''' </summary>
    Dim PricelistS As String = "STANDARD"
    Dim HeaderIn As Boolean = False
    Dim AddingLastLoadedRow As Boolean = False
    Dim TCashreceipt As Decimal = 0
    Dim CellEditEnded As Integer = 0
    Dim TransactionType As String = ""
    Dim Mode As String = "NEW"
    Dim Action As String = ""
    Dim NEWBILL_PRICELIST_CHANGE As Integer = 0
    Dim SALES_THREAD_SLEEP As Integer = 0
    Dim SALES_THREAD_SLEEP_TIME As Integer = 0
    Dim EditVNO As Boolean = False
    Dim ViewData As Boolean = False
    Dim OLDCellRIndex As Integer = 0
    Dim OLDCellCIndex As Integer = 0
    Dim MULTIUSER_BILLING As Integer = 0
    Dim NextUserIndex As Integer = 0
    Dim PRICELIST_COUNT As Integer = 0
    Public Goto_VNO As String = ""
    Public MSales As Boolean = False
    Dim LoadDT As New DataTable

    ''' <summary>
    ''' InitializeComponent builds the designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components can be Nothing, so the guard prevents a null dereference, and managed
        ' components are released only when disposing is True.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not disposing is True, so the form's own cleanup always
        ' happens.
        MyBase.Dispose(disposing)
    End Sub
End Class

' Holds the per-instance state of a partial Windows Forms class: data tables, grid position, mode
' and flag fields, plus the constructor and disposal. The constructor builds the designer
' controls, and Dispose releases the designer's component container before the base form's
' cleanup.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class MASTER_SALES_RETAIL
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim DT As New DataTable
    Dim PartyID As String = ""
    Dim RowIndex As Integer = 0
    Dim BatchAvail As Boolean = True
    Private HeaderControls As New Hashtable()

    Dim LastField As String = ""
    Public PGridSearch As String = ""
    Dim LastField_Focus As Boolean = False
    Dim BatchFocus As Boolean = False
    Public Grid_Search_By As String = ""
    Public TAB_Enter_By As Boolean = True
    Public BENEFIT_SEARCH As Integer = 0
    Public DIRECT_GRID_FOCUS As Integer = 0
    Public AFTER_SALES_HEADER_CLEAR As Integer = 0

    Dim PricelistS As String = "STANDARD"

    Dim HeaderIn As Boolean = False
    Dim AddingLastLoadedRow As Boolean = False
    Private CashReceived As Decimal = 0
    Private CellEditEnded As Integer = 0


    Dim TransactionType As String = ""
    ''' <summary>
    ''' Field initializers run before the constructor body, so every new instance starts with Mode
    ''' set to NEW and an empty Action.
    ''' </summary>
    Dim Mode As String = "NEW"
    Dim Action As String = ""
    Dim EditVNO As Boolean = False
    Dim ViewData As Boolean = False
    Dim OLDCellRIndex As Integer = 0
    Dim OLDCellCIndex As Integer = 0

    Public MSales As Boolean = False

    Dim LoadDT As New DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call (disposing True) and
        ' only if the designer created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class

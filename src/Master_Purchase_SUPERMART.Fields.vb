' Holds the form-level state shared across this partial form class, builds the form's controls in
' the constructor, and releases the designer component container when the form is disposed.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class Master_Purchase_SUPERMART
    Inherits System.Windows.Forms.Form

    Dim DT As New DataTable
    Dim PartyID As String = ""
    Dim RowIndex As Integer = 0
    Dim BatchAvail As Boolean = True
    Dim HeaderControls As New Hashtable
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
    Dim CellEditEnded As Integer = 0
    Dim TransactionType As String = ""
    Dim Mode As String = "NEW"
    Dim Action As String = ""
    Dim ViewData As Boolean = False
    Public MSales As Boolean = False

    Dim LoadDT As New DataTable
    Dim OLDCellRIndex As Integer = 0
    Dim OLDCellCIndex As Integer = 0

    ''' <summary>
    ''' InitializeComponent has to run before any control on the form is used, because it is what
    ''' creates and lays out those controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from the finalizer, and only
        ' when the container was actually created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs in every case, so the form's own resources are freed even when
        ' there is no component container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

End Class

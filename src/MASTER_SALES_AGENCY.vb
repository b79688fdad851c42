' Declares a Windows Forms form that keeps its working state in fields set to fixed defaults when
' each instance is created, builds its controls in the constructor, and releases its component
' container when disposed.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class MASTER_SALES_AGENCY
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each form instance gets its own empty table here.
    ''' </summary>
    Dim DT As New Data.DataTable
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

    Dim PricelistS As String = "STANDARD"
    Dim HeaderIn As Boolean = False
    Dim AddingLastLoadedRow As Boolean = False
    Dim TCashreceipt As Decimal = 0
    Dim CellEditEnded As Integer = 0
    Dim TransactionType As String = ""
    Dim Mode As String = "NEW"
    Dim Action As String = ""
    Dim EditVNO As Boolean = False
    Dim ViewData As Boolean = False
    Dim OLDCellRIndex As Integer = 0
    Dim OLDCellCIndex As Integer = 0

    Public MSales As Boolean = False
    Dim LoadDT As New DataTable

    ''' <summary>
    ''' InitializeComponent creates the form's controls, so it must run before any code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose, not during finalization, and the
        ' Nothing check covers a form that never created one.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases so the form's own resources are freed.
        MyBase.Dispose(disposing)
    End Sub

End Class

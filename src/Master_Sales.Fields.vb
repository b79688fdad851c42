' Declares the form-wide state of a partial form class, with data tables, flags, public search
' settings, a mode string that starts as NEW, account amounts and saved cell indexes, then the
' constructor that builds the designer controls and the Dispose override that releases them.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Partial Public Class Master_Sales
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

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
    Public AFTER_SALES_HEADER_CLEAR As Integer = 0
    Dim HeaderIn As Boolean = False
    Dim AddingLastLoadedRow As Boolean = False
    Dim Stop_TC As Boolean = False
    Dim Ac_balance As Decimal = 0
    Dim Ac_creditlimit As Decimal = 0
    Dim CellEditEnded As Integer = 0
    Dim Mode As String = "NEW"
    Dim Action As String = ""
    Dim ViewData As Boolean = False
    Public MSales As Boolean = False
    Dim LoadDT As New DataTable
    Dim OLDCellRIndex As Integer = 0
    Dim OLDCellCIndex As Integer = 0
    Dim WEditMode As Boolean = False
    Dim dontchangeDATE As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first, so the designer-made controls exist before other code of
    ''' the form reaches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added no components; disposing is False on a
        ' finalizer call, when managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base Form cleanup runs in both cases, after the container.
        MyBase.Dispose(disposing)
    End Sub

End Class

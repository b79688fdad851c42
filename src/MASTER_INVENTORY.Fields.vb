' Declares the state fields for the MASTER_INVENTORY form, with its constructor and Dispose
' override; the fields start at fixed defaults, such as Mode set to "NEW" and BatchAvail set to
' True.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports MdiTabControl

Partial Public Class MASTER_INVENTORY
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
    Dim DateChangeAllowed As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first, so that the form's controls exist before any other code
    ''' uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only releases the component container on an explicit Dispose call, not during
        ' finalization, and skips it when no container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether or not disposing is True, so the base Form always releases its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub
End Class

' Holds the per-instance state of a Windows Forms retail sales form, with its constructor and
' disposal override. The constructor builds the designer controls, and Dispose releases the
' designer's component container before the base form cleans up.
Imports CrystalDecisions.Shared
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports Microsoft.SqlServer.Server
Imports System.ComponentModel
Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private DT As New DataTable
    Private PartyID As String = ""
    Private RowIndex As Integer = 0
    Private BatchAvail As Boolean = True
    Private HeaderControls As New Hashtable
    Private LastField As String = ""
    Public PGridSearch As String = ""
    Private LastField_Focus As Boolean = False
    Private BatchFocus As Boolean = False
    Public Grid_Search_By As String = ""
    Public TAB_Enter_By As Boolean = True
    Public BENEFIT_SEARCH As Integer = 0
    Public DIRECT_GRID_FOCUS As Integer = 0
    Public AFTER_SALES_HEADER_CLEAR As Integer = 0

    ''' <summary>
    ''' The price list name starts as "STANDARD" for each new form instance.
    ''' </summary>
    Private PricelistS As String = "STANDARD"


    Private LastBill As String = ""
    Private HeaderIn As Boolean = False
    Private cgridoff As Integer = 0
    Private AddingLastLoadedRow As Boolean = False
    Private CellEditEnded As Integer = 0
    Private P_Enter As Boolean = False
    Private TransactionType As String = ""
    ''' <summary>
    ''' Each form instance starts in "NEW" mode.
    ''' </summary>
    Private Mode As String = "NEW"
    Private AManID As Integer = 0

    Private CName As String = ""
    Private CAddres As String = ""
    Private CPlace As String = ""
    Private cgstno As String = ""
    Private CPhone As String = ""

    Private Action As String = ""
    Private NEWBILL_PRICELIST_CHANGE As Integer = 0
    Private SALES_THREAD_SLEEP As Integer = 0
    Private SALES_THREAD_SLEEP_TIME As Integer = 0
    Private Sales_Attendar_Must_Enter As Integer = 0
    Private NO_NEED_SALES_CASHRECEIPT As Integer = 0
    Private CLASS_INCH_FEET_ADJUSTMENT_CALCULATION As Integer = 0
    Private EditVNO As Boolean = False
    Private ViewData As Boolean = False
    Private OLDCellRIndex As Integer = 0
    Private OLDCellCIndex As Integer = 0
    Private cellEnter As String = ""
    Private MULTIUSER_BILLING As Integer = 0
    Private NextUserIndex As Integer = 0
    Private PRICELIST_COUNT As Integer = 0

    Public Goto_VNO As String = ""
    Private Print_Str As String = ""
    Public MSales As Boolean = False
    Private LoadDT As New DataTable

    ''' <summary>
    ''' InitializeComponent must run before any control on the form is touched, because it creates
    ''' the controls and the components container.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only when disposing is True, meaning an explicit
        ' Dispose call rather than finalization, and only if the designer created it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own window resources are freed even when
        ' components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class

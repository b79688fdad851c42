' Declares the purchase form's state fields, mostly flags, counters and tables with starting
' values, and disposes the designer's components before the base form cleans up.
Partial Public Class Master_Purchase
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
    Public DIRECT_GRID_FOCUS As Integer = 0
    Public AFTER_SALES_HEADER_CLEAR As Integer = 0
    Dim HeaderIn As Boolean = False
    Dim AddingLastLoadedRow As Boolean = False
    Dim CellEditEnded As Integer = 0
    ''' <summary>
    ''' Each new form instance starts in "NEW" mode.
    ''' </summary>
    Dim Mode As String = "NEW"
    Dim Action As String = ""
    Dim ViewData As Boolean = False
    Public MSales As Boolean = False

    Dim LoadDT As New DataTable

    Dim OLDCellRIndex As Integer = 0
    Dim OLDCellCIndex As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, and the Nothing check covers a form
        ' whose designer created no component container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class

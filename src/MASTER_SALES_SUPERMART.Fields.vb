' Keeps a sales form's per-instance state fields, builds its controls on construction, and
' releases its component container when disposed.
Partial Public Class MASTER_SALES_SUPERMART
    Inherits System.Windows.Forms.Form

    Dim Action As String = ""
    Public TABLE As String = ""
    Dim VIEWDATA As String = ""
    Dim BarcodeTxt As Decimal = 0
    Public ORIGINALTABLE As String = ""
    Dim Grossamount As Decimal = 0
    Dim MODE As String = "NEW"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Skipped when called from finalization or when no designer components exist.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class

' Declares fields for a Windows Forms purchase form: grid columns for gross, tax and net amounts,
' batch attributes such as size, pattern, color, style, expiry and manufacturing dates, a toolbar
' button, and form-level state.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Master_Purchase
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause receive these columns' events, and assigning a
    ''' new object to one of these fields moves those handlers to it.
    ''' </summary>
    Friend WithEvents Gross As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAX As cynetra.NoEnterColumn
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
    Friend WithEvents BTNGrnvoucher As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Dim at class level makes KeyValue, HTAX, BeforeDelete and FRMCLOSED Private, while
    ''' CurrentGrid and TABLE are Public. None has an initializer, so strings start as Nothing,
    ''' numbers as 0 and the Boolean as False.
    ''' </summary>
    Dim KeyValue As String
    Public CurrentGrid As String ' ACTIVE GRID NAME
    Public TABLE As String
    Dim HTAX As Double
    Dim BeforeDelete As Integer
    Dim FRMCLOSED As Boolean
End Class

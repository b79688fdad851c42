''' <summary>
''' The grid type that the voucher screens' designers place as PGrid, CGrid and RGrid. The screens'
''' code uses only what DataGridView gives.
''' </summary>
Public Class MyDataGridView
    Inherits System.Windows.Forms.DataGridView

End Class

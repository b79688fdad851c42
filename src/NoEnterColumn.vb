''' <summary>
''' The text column type of the voucher grids' lookup columns (Product, BatchNo, Unit, TAX ...). The
''' designers set only text-box-column properties on it.
''' </summary>
Public Class NoEnterColumn
    Inherits System.Windows.Forms.DataGridViewTextBoxColumn

End Class

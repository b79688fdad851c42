''' <summary>
''' The grid type that the voucher screens' designers place as PGrid, CGrid and RGrid. The screens'
''' code uses only what DataGridView gives; under Mono it also behaves as .NET's grid where the
''' screens depend on it.
''' </summary>
Public Class MyDataGridView
    Inherits System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Mono's grid binds itself again whenever its form's binding context changes, bound or not, and
    ''' loses its current cell; the form makes that context when a grid beside it first gets a
    ''' DataSource (CGrid's list, while PGrid's cell is being entered). As in .NET, only a bound grid
    ''' binds again.
    ''' </summary>
    Protected Overrides Sub OnBindingContextChanged(ByVal e As System.EventArgs)
        If DataSource IsNot Nothing Then MyBase.OnBindingContextChanged(e)
    End Sub

    ''' <summary>
    ''' Mono adds the next new row only after the CellEndEdit of an edit in the new row: the handlers
    ''' read the edited row as the empty new row (every value Nothing), and the current cell then
    ''' jumps to the next new row. As in .NET, the edited row is a row of its own before they run.
    ''' </summary>
    Protected Overrides Sub OnCellEndEdit(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If System.Type.GetType("Mono.Runtime") IsNot Nothing AndAlso AllowUserToAddRows AndAlso e.RowIndex = NewRowIndex Then
            Dim hidden As System.Reflection.BindingFlags = System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic
            GetType(DataGridView).GetField("new_row_editing", hidden).SetValue(Me, False)
            GetType(DataGridView).GetField("editing_row", hidden).SetValue(Me, Nothing)
            GetType(DataGridView).GetMethod("PrepareEditingRow", hidden).Invoke(Me, New Object() {True, False})
        End If
        MyBase.OnCellEndEdit(e)
    End Sub

End Class

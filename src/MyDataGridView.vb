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
    ''' .NET makes a line typed into the entry row a real row as soon as typing starts, so the
    ''' screens' CellEndEdit handlers read what was typed. Mono keeps it the entry row (its cells
    ''' read empty, and the current cell then jumps to the next entry row) until after CellEndEdit;
    ''' here it is made a real row first, as Mono's EndEdit does afterwards.
    ''' </summary>
    Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
        Const Hidden As System.Reflection.BindingFlags = System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic
        Dim editing As System.Reflection.FieldInfo = GetType(DataGridView).GetField("new_row_editing", Hidden)
        If editing IsNot Nothing AndAlso e.RowIndex = NewRowIndex AndAlso CBool(editing.GetValue(Me)) Then
            editing.SetValue(Me, False)
            GetType(DataGridView).GetField("editing_row", Hidden).SetValue(Me, Nothing)
            GetType(DataGridView).GetMethod("PrepareEditingRow", Hidden).Invoke(Me, {True, False})
        End If
        MyBase.OnCellEndEdit(e)
    End Sub

    ''' <summary>
    ''' The Delete key: .NET asks UserDeletingRow for each selected row and keeps the rows it
    ''' cancels (the screens refuse deleting so in READ MODE); Mono removes them without asking.
    ''' Under Mono the rows are deleted here as .NET deletes them.
    ''' </summary>
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        If e.KeyCode <> Keys.Delete OrElse Type.GetType("Mono.Runtime") Is Nothing OrElse Not AllowUserToDeleteRows OrElse IsCurrentCellInEditMode Then Return MyBase.ProcessDataGridViewKey(e)
        For Each row As DataGridViewRow In SelectedRows.Cast(Of DataGridViewRow).ToList()
            If row.IsNewRow Then Continue For
            Dim ask As New DataGridViewRowCancelEventArgs(row)
            OnUserDeletingRow(ask)
            If Not ask.Cancel Then Rows.Remove(row) : OnUserDeletedRow(New DataGridViewRowEventArgs(row))
        Next
        Return True
    End Function

End Class

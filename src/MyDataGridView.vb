''' <summary>
''' The grid type that the voucher screens' designers place as PGrid, CGrid and RGrid. The screens'
''' code uses only what DataGridView gives; under Mono it also behaves as .NET's grid where the
''' screens depend on it.
''' </summary>
Public Class MyDataGridView
    Inherits System.Windows.Forms.DataGridView

    ' Mono ends the edit of a cell of the new row (AllowUserToAddRows) while the row is still the
    ' new row, whose cells then read as empty; it makes the row a real one and then moves the
    ' current cell to the new row below. CellEndEdit of such an edit is raised between the two, on
    ' the real row with the current cell still on it, as .NET raises it.
    Private Pending_End_Edit As DataGridViewCellEventArgs

    ' Mono parses what is typed into a cell with the converter of the type of the value the cell
    ' holds, so a cell holding the number 1 refuses "1.5"; .NET takes the text. Under Mono the
    ' value goes into the edit as text.
    Private Shared ReadOnly On_Mono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

    ' Mono begins an edit of the current cell for each message of a letter key, its key up too, and
    ' with Ctrl or Alt down (the screens' key commands, Ctrl+U ...; a dialog the command opens may
    ' see Ctrl let go, and pass the key's other messages, before the grid gets the key); the
    ' untouched new row such an edit ends in becomes a row. As in .NET only a key's press without
    ' Ctrl or Alt begins an edit.
    Private Key_Edits As Boolean = True

    Protected Overrides Function ProcessKeyMessage(ByRef m As Message) As Boolean
        Dim edits As Boolean = Key_Edits
        Key_Edits = Not On_Mono OrElse (m.Msg = &H100 AndAlso (ModifierKeys And (Keys.Control Or Keys.Alt)) = Keys.None)
        ProcessKeyMessage = MyBase.ProcessKeyMessage(m)
        Key_Edits = edits
    End Function

    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        If Not Key_Edits Then e.Cancel = True : Exit Sub
        If On_Mono AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim cell As DataGridViewCell = Rows(e.RowIndex).Cells(e.ColumnIndex)
            If cell.Value IsNot Nothing AndAlso Not IsDBNull(cell.Value) AndAlso Not TypeOf cell.Value Is String Then cell.Value = cell.Value.ToString
        End If
        MyBase.OnCellBeginEdit(e)
    End Sub

    Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
        If On_Mono AndAlso AllowUserToAddRows AndAlso e.RowIndex = NewRowIndex Then Pending_End_Edit = e : Exit Sub
        MyBase.OnCellEndEdit(e)
    End Sub

    Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
        If Pending_End_Edit IsNot Nothing Then
            Dim edit As DataGridViewCellEventArgs = Pending_End_Edit
            Pending_End_Edit = Nothing
            Dim toNewRow As Boolean = rowIndex = NewRowIndex
            MyBase.OnCellEndEdit(edit)
            ' The handler may have added rows; the move still goes to the new row.
            If toNewRow Then rowIndex = NewRowIndex
        End If
        ' Rows.Clear counts the rows and then lets the current cell go, which ends an edit of the new
        ' row: Mono then makes it a row and adds a new row that Clear leaves with the index of a row
        ' gone, and the grid's next paint throws. As in .NET nothing of such an edit stays.
        If On_Mono AndAlso rowIndex = -1 AndAlso IsCurrentCellInEditMode AndAlso CurrentCell.RowIndex = NewRowIndex Then CancelEdit()
        Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
    End Function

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
    ''' The Delete key: .NET asks UserDeletingRow for each selected row and keeps the rows it
    ''' cancels (the screens refuse deleting so in READ MODE); Mono removes them without asking.
    ''' Under Mono the rows are deleted here as .NET deletes them.
    ''' </summary>
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        If e.KeyCode <> Keys.Delete OrElse Not On_Mono OrElse Not AllowUserToDeleteRows OrElse IsCurrentCellInEditMode Then Return MyBase.ProcessDataGridViewKey(e)
        For Each row As DataGridViewRow In SelectedRows.Cast(Of DataGridViewRow).ToList()
            If row.IsNewRow Then Continue For
            Dim ask As New DataGridViewRowCancelEventArgs(row)
            OnUserDeletingRow(ask)
            If Not ask.Cancel Then Rows.Remove(row) : OnUserDeletedRow(New DataGridViewRowEventArgs(row))
        Next
        Return True
    End Function

End Class

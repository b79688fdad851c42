''' <summary>
''' The grid type that the voucher screens' designers place as PGrid, CGrid and RGrid. The screens'
''' code uses only what DataGridView gives.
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

    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        If On_Mono AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim cell As DataGridViewCell = Rows(e.RowIndex).Cells(e.ColumnIndex)
            If cell.Value IsNot Nothing AndAlso Not IsDBNull(cell.Value) AndAlso Not TypeOf cell.Value Is String Then cell.Value = cell.Value.ToString
        End If
        MyBase.OnCellBeginEdit(e)
    End Sub

    Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
        If AllowUserToAddRows AndAlso e.RowIndex = NewRowIndex Then Pending_End_Edit = e : Exit Sub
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
        Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
    End Function

End Class

' Checks a sales entry form before saving. Check_Relationship tidies the account label's Tag, then
' rejects a grid with row errors or no data rows. AssignInfo, called once per grid row, marks
' empty lookup-cell Tags with the text "Null" and sets a DBNull free-product quantity to 0.
Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits System.Windows.Forms.Form

    Private WithEvents TAccount As System.Windows.Forms.Label

    Public Function Check_Relationship() As Boolean
        ' DBNull, Nothing and the text "Null" all become 0 here, so the test below needs to check
        ' only one value.
        If IsDBNull(TAccount.Tag) Then TAccount.Tag = 0

        PricelistS = "STANDARD"

        If TAccount.Tag Is Nothing Then TAccount.Tag = 0
        If TAccount.Tag.ToString = "Null" Then TAccount.Tag = 0
        If (TAccount.Tag = 0) Or (TAccount.Text.Replace(" ", "") = "") Then
            If Not TAccount.Visible Then
                TAccount.Tag = "Null"
            Else
                ' Exit Function returns the default False, so a visible but blank account stops
                ' the save.
                Call Creditaccount_Click(Nothing, Nothing)
                Exit Function
            End If

        End If

        ' Stopping at Count - 2 leaves out the final grid row.
        For I = 0 To PGrid.Rows.Count - 2
            If PGrid.Rows(I).ErrorText <> "" Then
                MsgBox("Error In " & I + 1 & " Row.")
                Return False
            End If
        Next

        ' A RowCount of 0 or 1 means there are no rows to save.
        If (PGrid.RowCount - 1 = 0) = True Or PGrid.RowCount = 0 Then
            MsgBox("No Rows Found")
            Return False
        End If
        Return True
    End Function
    Public Sub ASSINGNULLVALUE(ByVal I As Integer, ByVal COLNAME As String)
        Dim TagIsEmpty As Boolean = False
        If PGrid.Rows(I).Cells(COLNAME).Tag Is Nothing Then TagIsEmpty = True
        If TagIsEmpty = False Then
            If IsDBNull(PGrid.Rows(I).Cells(COLNAME).Tag) Then TagIsEmpty = True
        End If
        If TagIsEmpty = False Then
            ' Val gives 0 for non-numeric text, so "Null" or "abc" also counts as empty.
            If Val(PGrid.Rows(I).Cells(COLNAME).Tag) = 0 Then TagIsEmpty = True
        End If
        If TagIsEmpty Then
            PGrid.Rows(I).Cells(COLNAME).Tag = "Null"
        End If
    End Sub
    Public Sub AssignInfo(ByVal I As Integer)
        ASSINGNULLVALUE(I, "TAX")
        ASSINGNULLVALUE(I, "FreeProduct")
        ASSINGNULLVALUE(I, "Salesman")
        ASSINGNULLVALUE(I, "BatchNo")

        If IsDBNull(PGrid.Rows(I).Cells("FreeProductQty").Value) Then PGrid.Rows(I).Cells("FreeProductQty").Value = 0
    End Sub
End Class

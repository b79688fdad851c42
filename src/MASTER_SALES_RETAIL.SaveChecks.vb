' Validates a retail sale before saving and normalises its grid values. Check_Relationship resets
' the price list to STANDARD, requires an account while the account label is visible (otherwise
' tags it "Null"), then rejects any errored row or an empty grid. AssignInfo turns empty or zero
' tags in four columns of one row into "Null" and zeroes a DBNull free-product quantity.
Partial Public Class MASTER_SALES_RETAIL
    Inherits System.Windows.Forms.Form

    Private WithEvents TAccount As System.Windows.Forms.Label

    Public Function Check_Relationship() As Boolean
        If IsDBNull(TAccount.Tag) = True Then TAccount.Tag = 0
        PricelistS = "STANDARD"
        ' DBNull, Nothing and a stored "Null" all become 0, so the test below treats them alike.
        If TAccount.Tag Is Nothing Then TAccount.Tag = 0
        If TAccount.Tag.ToString = "Null" Then TAccount.Tag = 0
        If TAccount.Tag = 0 Or TAccount.Text.Replace(" ", "") = "" Then
            If TAccount.Visible = False Then
                TAccount.Tag = "Null"
            Else

                Call Creditaccount_Click(Nothing, Nothing)

                ' Leaves with the default False, so the save halts after the credit-account
                ' handler runs.
                Exit Function
            End If
        End If

        ''check error in rows
        For I = 0 To PGrid.Rows.Count - 2
            If PGrid.Rows(I).ErrorText <> "" Then
                MsgBox("Error In " & I + 1 & " Row.")
                Return False
            End If
        Next
        ' One row counts as empty, since the loop above also skips the last row.
        If PGrid.RowCount - 1 = 0 Or PGrid.RowCount = 0 Then
            MsgBox("No Rows Found")
            Return False
        End If

        Return True
    End Function
    Public Sub ASSINGNULLVALUE(ByVal I As Integer, ByVal COLNAME As String)
        Dim IsEmpty As Boolean = False
        If PGrid.Rows(I).Cells(COLNAME).Tag Is Nothing Then IsEmpty = True
        If IsEmpty = False Then If IsDBNull(PGrid.Rows(I).Cells(COLNAME).Tag) = True Then IsEmpty = True
        ' Val also yields 0 for "" or non-numeric text, e.g. "abc", so those become "Null" too.
        If IsEmpty = False Then If Val(PGrid.Rows(I).Cells(COLNAME).Tag) = 0 Then IsEmpty = True
        If IsEmpty = True Then PGrid.Rows(I).Cells(COLNAME).Tag = "Null"
    End Sub
    ''CHECK NULL VALUES 
    Public Sub AssignInfo(ByVal I As Integer)
        ASSINGNULLVALUE(I, "TAX")
        ASSINGNULLVALUE(I, "FreeProduct")
        ASSINGNULLVALUE(I, "Salesman")
        ASSINGNULLVALUE(I, "BatchNo")

        If IsDBNull(PGrid.Rows(I).Cells("FreeProductQty").Value) = True Then PGrid.Rows(I).Cells("FreeProductQty").Value = 0

    End Sub

End Class

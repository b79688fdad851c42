' Validates a sales entry before saving and normalizes the lookup ids kept in control and
' grid-cell Tag properties. Check_Relationship sets the customer, salesman, patient and doctor
' Tags to 0 when they are empty and forces the price list to an accepted name. It then rejects the
' entry if a visible lookup has no id, a grid row carries error text, or no data rows exist;
' hidden lookups get "Null" instead. AssignInfo gives one grid row's optional lookup cells the
' same "Null" marker.
Partial Public Class Master_Sales
    Inherits System.Windows.Forms.Form

    Function Check_Relationship() As Boolean
        ' tests for all relationship needed for a valid tranasaction fails if 
        ' relationship does not yet exist

        Dim I As Integer
        If IsDBNull(TAccount.Tag) Then TAccount.Tag = 0
        If IsDBNull(TSalesman.Tag) Then TSalesman.Tag = 0
        If IsDBNull(TPatient.Tag) Then TPatient.Tag = 0
        If IsDBNull(TDoctor.Tag) Then TDoctor.Tag = 0
        TPricelist.Text = TPricelist.Text.ToUpper
        ' Matching is by substring, so "PRICE10" is kept, while text such as "WHOLESALE" falls
        ' back to "STANDARD".
        If (TPricelist.Text.ToLower.Contains("standard") = False And TPricelist.Text.ToLower.Contains("price1") = False And TPricelist.Text.ToLower.Contains("price2") = False And TPricelist.Text.ToLower.Contains("price3") = False) Then
            TPricelist.Text = "STANDARD"
        End If

        If TAccount.Tag Is Nothing Then TAccount.Tag = 0
        If TSalesman.Tag Is Nothing Then TSalesman.Tag = 0
        If TPatient.Tag Is Nothing Then TPatient.Tag = 0
        If TDoctor.Tag Is Nothing Then TDoctor.Tag = 0

        ' A Tag left as "Null" by an earlier run is reset to 0 so the numeric comparisons below
        ' work again.
        If TAccount.Tag.ToString = "Null" Then TAccount.Tag = 0
        If TSalesman.Tag.ToString = "Null" Then TSalesman.Tag = 0
        If TPatient.Tag.ToString = "Null" Then TPatient.Tag = 0
        If TDoctor.Tag.ToString = "Null" Then TDoctor.Tag = 0

        ' Hidden fields are optional and get "Null"; a visible field with no id or blank text
        ' stops validation and takes focus.
        If (TAccount.Tag = 0 Or TAccount.Text.Replace(" ", "") = "") Then
            If TAccount.Visible = False Then
                TAccount.Tag = "Null"
            Else
                ErrorLable.Text = "Required Customer!"
                TAccount.Focus()
                Return False
            End If
        End If
        If (TSalesman.Tag = 0 Or TSalesman.Text.Replace(" ", "") = "") Then
            If TSalesman.Visible = False Then
                TSalesman.Tag = "Null"
            Else
                ErrorLable.Text = "Required Salesman!"
                TSalesman.Focus()
                Return False
            End If
        End If

        If (TPatient.Tag = 0 Or TPatient.Text.Replace(" ", "") = "") Then
            If TPatient.Visible = False Then
                TPatient.Tag = "Null"
            Else
                ErrorLable.Text = "Required Patient!"
                TPatient.Focus()
                Return False
            End If
        End If
        If (TDoctor.Tag = 0 Or TDoctor.Text.Replace(" ", "") = "") Then
            If TDoctor.Visible = False Then
                TDoctor.Tag = "Null"
            Else
                ErrorLable.Text = "Required Doctor!"
                TDoctor.Focus()
                Return False
            End If
        End If

        ' The final row is skipped: with 5 rows, indexes 0 to 3 are checked, and messages number
        ' rows from 1.
        For I = 0 To PGrid.Rows.Count - 2
            If PGrid.Rows(I).ErrorText <> "" Then
                MsgBox("Error In " & I + 1 & " Row.")
                Return False
            End If
        Next

        ' A grid holding a single row is rejected like an empty one, matching the loop that
        ' ignores the last row.
        If PGrid.RowCount - 1 = 0 Or PGrid.RowCount = 0 Then
            MsgBox("No Rows Found")
            Return False
        End If
        Return True

    End Function
    ''' <summary>
    ''' Nothing, DBNull and any Tag whose Val is 0 become "Null"; since Val("Null") is 0, calling
    ''' again leaves it unchanged.
    ''' </summary>
    Sub ASSINGNULLVALUE(ByVal I As Integer, ByVal COLNAME As String)
        Dim TagMissing As Boolean = False


        If PGrid.Rows(I).Cells(COLNAME).Tag Is Nothing Then TagMissing = True
        If TagMissing = False Then
            If IsDBNull(PGrid.Rows(I).Cells(COLNAME).Tag) Then TagMissing = True
        End If
        If TagMissing = False Then
            If Val(PGrid.Rows(I).Cells(COLNAME).Tag) = 0 Then TagMissing = True
        End If
        If TagMissing = True Then
            PGrid.Rows(I).Cells(COLNAME).Tag = "Null"
        End If
    End Sub



    Sub AssignInfo(ByVal I As Integer)
        ASSINGNULLVALUE(I, "TAX")
        ASSINGNULLVALUE(I, "FreeProduct")
        ASSINGNULLVALUE(I, "Salesman")
        ASSINGNULLVALUE(I, "BatchNo")
        ' An empty free quantity becomes 0 rather than "Null".
        If IsDBNull(PGrid.Rows(I).Cells("FreeProductQty").Value) Then PGrid.Rows(I).Cells("FreeProductQty").Value = 0
    End Sub


End Class

''' <summary>
''' Edits the extra charges of voucher TVNo (Tag = voucher type). NetchargeLBL.AccessibleDescription
''' brings the charges as the screens' Load_Netcharges writes them: records ending in "~", fields
''' split by "`" in the order type, account ID, amount, Remarks1 to Remarks6. On OK each DGV row is
''' a charge (type Add or Less, the account's name with its ID in the cell's Tag, amount, remarks)
''' and NetchargeLBL.Text what they add to the bill.
''' </summary>
Public Class MASTER_NETCHARGES

    Private Sub MASTER_NETCHARGES_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = "NET CHARGES " & Me.Tag
            For Each Record As String In (NetchargeLBL.AccessibleDescription & "").Split("~"c)
                If Record.Trim = "" Then Continue For
                Dim Field() As String = Record.Split("`"c)
                ReDim Preserve Field(8)
                Dim I As Integer = DGV.Rows.Add(If((Field(0) & "").ToLower = "less", "Less", "Add"), Account_Name(Field(1)), Field(2), Field(3), Field(4), Field(5), Field(6), Field(7), Field(8))
                DGV.Rows(I).Cells("Account").Tag = Field(1)
            Next
            Total()
        Catch ex As Exception
        End Try
    End Sub

    Private Function Account_Name(ByVal ID As String) As String
        For Each R As DataRow In Get_Datatable("Select Name From Master_Account Where ID=@id", "@id", CInt(Val(ID & ""))).Rows
            Return R("Name").ToString
        Next
        Return ""
    End Function

    Private Function Account_ID(ByVal Name As String) As Integer
        For Each R As DataRow In Get_Datatable("Select ID From Master_Account Where Name=@name", "@name", Name.Trim).Rows
            Return CInt(R("ID"))
        Next
        Return 0
    End Function

    ''' <summary>NetchargeLBL shows what the charges add to the bill: the Add amounts less the Less ones.</summary>
    Private Sub Total()
        Dim Sum As Decimal = 0
        For Each Row As DataGridViewRow In DGV.Rows
            If Row.IsNewRow Then Continue For
            Sum += If(Row.Cells("type").Value & "" = "Less", -1, 1) * CDec(Val(Row.Cells("Amount").Value & ""))
        Next
        NetchargeLBL.Text = Format(Sum, "0.00")
    End Sub

    Private Sub DGV_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGV.EditingControlShowing
        Dim Editor As TextBox = TryCast(e.Control, TextBox)
        If Editor Is Nothing Then Exit Sub
        ' The grid reuses one editor for every text column, so only the account column suggests names.
        If DGV.CurrentCell.OwningColumn.Name = "Account" Then
            Dim Names As New AutoCompleteStringCollection
            For Each R As DataRow In Get_Datatable("Select Name From Master_Account Order By Name").Rows
                Names.Add(R("Name").ToString)
            Next
            Editor.AutoCompleteCustomSource = Names
            Editor.AutoCompleteSource = AutoCompleteSource.CustomSource
            Editor.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Else
            Editor.AutoCompleteMode = AutoCompleteMode.None
        End If
    End Sub

    Private Sub DGV_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellEndEdit
        If DGV.Columns(e.ColumnIndex).Name = "Account" Then
            DGV.Rows(e.RowIndex).Cells("Account").Tag = Account_ID(DGV.Rows(e.RowIndex).Cells("Account").Value & "")
        End If
        Total()
    End Sub

    Private Sub DGV_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DGV.RowsRemoved
        Total()
    End Sub

    ''' <summary>Every charge needs an account on file; a charge without a type is an Add.</summary>
    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        Try
            DGV.EndEdit()
            For Each Row As DataGridViewRow In DGV.Rows
                If Row.IsNewRow Then Continue For
                If Val(Row.Cells("Account").Tag & "") = 0 Then Row.Cells("Account").Tag = Account_ID(Row.Cells("Account").Value & "")
                If Val(Row.Cells("Account").Tag & "") = 0 Then
                    MsgBox("Select the account of every charge")
                    DGV.CurrentCell = Row.Cells("Account")
                    Exit Sub
                End If
                If Row.Cells("type").Value & "" = "" Then Row.Cells("type").Value = "Add"
            Next
            Total()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
        End Try
    End Sub

End Class

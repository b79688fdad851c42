''' <summary>
''' The plainest editor of one master row (an account, a product, a batch): a text box for each of
''' its Fields, loaded from the row RecordID (0 for a new row, which also gets the Fixed values),
''' saved back with Save. EDIT_ACCOUNT, EDIT_PRODUCT and Goto_Info open it.
''' </summary>
Public Class MASTER_EDITOR

    Public TableName As String = ""
    Public RecordID As Integer = 0
    Public Fields As String() = {}
    Public Fixed As New Dictionary(Of String, Object)

    ''' <summary>Lays out the fields, loads the row, and puts value into field for a new row.</summary>
    Public Sub Start(ByVal field As String, ByVal value As String)
        PFields.Controls.Clear()
        PFields.RowCount = Fields.Length
        For Each name As String In Fields
            PFields.Controls.Add(New Label With {.Text = name, .AutoSize = True, .Anchor = AnchorStyles.Left})
            PFields.Controls.Add(New TextBox With {.Name = "T" & name, .Dock = DockStyle.Fill})
        Next
        ClientSize = New Size(ClientSize.Width, Fields.Length * 28 + 60)
        If RecordID <> 0 Then
            Dim row As DataTable = Get_Datatable("Select " & String.Join(",", Fields) & " From " & TableName & " Where ID = @id", "@id", RecordID)
            If row.Rows.Count > 0 Then
                For Each name As String In Fields
                    Box(name).Text = C_String(row.Rows(0)(name))
                Next
            End If
        Else
            Box(field).Text = value
        End If
    End Sub

    Private Function Box(ByVal field As String) As TextBox
        Return DirectCast(PFields.Controls("T" & field), TextBox)
    End Function

    ''' <summary>The text of a field as the editor holds it.</summary>
    Public Function Value(ByVal field As String) As String
        Return Box(field).Text.Trim
    End Function

    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSave.Click
        Dim key As String = Fields(0)
        If Value(key) = "" Then MsgBox("Enter the " & key) : Box(key).Focus() : Exit Sub
        Dim values As New List(Of Object)
        For Each name As String In Fields
            values.Add("@" & name)
            values.Add(If(Value(name) = "", Nothing, Value(name)))
        Next
        Dim saved As Boolean
        If RecordID = 0 Then
            If Get_Datatable("Select ID From " & TableName & " Where " & key & " = @key", "@key", Value(key)).Rows.Count > 0 Then
                MsgBox(Value(key) & " already exists") : Box(key).Focus() : Exit Sub
            End If
            Dim columns As New List(Of String)(Fields)
            For Each pair As KeyValuePair(Of String, Object) In Fixed
                columns.Add(pair.Key)
                values.Add("@" & pair.Key)
                values.Add(pair.Value)
            Next
            saved = Cmd_Execute("Insert Into " & TableName & " (" & String.Join(",", columns) & ") Values (" & String.Join(",", columns.Select(Function(c) "@" & c)) & ")", values.ToArray)
            If saved Then RecordID = CInt(Get_Datatable("Select MAX(ID) From " & TableName & " Where " & key & " = @key", "@key", Value(key)).Rows(0)(0))
        Else
            values.Add("@id")
            values.Add(RecordID)
            saved = Cmd_Execute("Update " & TableName & " Set " & String.Join(",", Fields.Select(Function(f) f & " = @" & f)) & " Where ID = @id", values.ToArray)
        End If
        If Not saved Then MsgBox("Could not save " & Value(key)) : Exit Sub
        DialogResult = DialogResult.OK
    End Sub

End Class

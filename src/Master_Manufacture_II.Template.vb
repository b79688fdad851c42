' Saves the column layout of the raw-material grid RGrid and the production grid PGrid into the
' GridAdjustment table, with one row per column under the names RAWMATERIAL and PRODUCTION. The
' lstatus button text acts as shared mode state. While it reads READ MODE, row deletion is refused
' in both grids and the form may close whatever the grids hold.
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Drawing.Text
Partial Public Class Master_Manufacture_II
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstatus As System.Windows.Forms.Button
    Dim GridName As String

    Private Sub TEMPLATEToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TEMPLATEToolStripMenuItem.Click
        Dim Flag As Boolean = True
        ' The stored rows for this grid are removed first, so the inserts below replace the saved
        ' layout instead of adding to it.
        General_Class.Cmd_Execute("Delete From GridAdjustment Where GridName='RAWMATERIAL'")
        For i As Integer = 0 To RGrid.ColumnCount - 1
            ' VB And does not short-circuit, so every column is still inserted after a failure.
            ' With three columns where the second insert fails, Flag goes True, False, False.
            ' Quotes in names and headers are doubled to fit inside the SQL literal.
            Flag = General_Class.Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Display_at,Visiblity)Values('" & "RAWMATERIAL" & "','" & RGrid.Columns(i).Name.Replace("'", "''") & "','" & RGrid.Columns(i).Width & "','" & RGrid.Columns(i).HeaderText.Replace("'", "''") & "','" & RGrid.Columns(i).DisplayIndex & "','" & RGrid.Columns(i).Visible & "')") And Flag
        Next
        Dim Str As String = ""

        ' Flag is True only when every raw-material insert succeeded, and stays True when RGrid has
        ' no columns.
        If (Flag = True) Then
            If (Flag = True) Then
                Str = " Both"
            End If
        End If
        General_Class.Cmd_Execute("Delete From GridAdjustment Where GridName='PRODUCTION'")
        For i As Integer = 0 To PGrid.ColumnCount - 1
            ' Flag carries over from the raw-material loop, so a failure there still ends in the
            ' failure message even if every production insert succeeds.
            Flag = General_Class.Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Display_at,Visiblity)Values('" & "PRODUCTION" & "','" & PGrid.Columns(i).Name.Replace("'", "''") & "','" & PGrid.Columns(i).Width & "','" & PGrid.Columns(i).HeaderText.Replace("'", "''") & "','" & PGrid.Columns(i).DisplayIndex & "','" & PGrid.Columns(i).Visible & "')") And Flag
        Next

        ' This is True only when every raw-material and production insert succeeded.
        If Flag = True Then
            If (Flag = True) Then
                MsgBox(Str & "Template Saved")
            End If

        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub
    Private Sub PGrid_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles PGrid.UserDeletingRow
        ' Cancelling the event keeps the row in the grid. In any other mode the deletion goes
        ' ahead.
        If lstatus.Text = "READ MODE" Then
            e.Cancel = True
        End If
    End Sub
    Private Sub RGrid_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles RGrid.UserDeletingRow
        If lstatus.Text = "READ MODE" Then
            e.Cancel = True
        End If
    End Sub
    Private Sub Master_Manufacture_II_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled while either grid holds a line besides its entry row that is not a
        ' saved voucher shown in READ MODE.
        If (PGrid.RowCount <= 1 And RGrid.RowCount <= 1) Or lstatus.Text = "READ MODE" Then

        Else
            e.Cancel = True
            MsgBox("Please data not cleared in " & Me.Text)
            PGrid.Focus()
        End If
    End Sub
End Class

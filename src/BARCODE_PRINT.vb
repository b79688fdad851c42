Imports System.Drawing.Printing

''' <summary>
''' Barcode labels for the items of a voucher screen's grid (DGV): one label a unit of each row's
''' quantity, which the user may change in the LABELS column before printing. A label holds the
''' company, the product, its barcode, its rate and the packing date the opener passes.
''' </summary>
Public Class BARCODE_PRINT

    Public DGV As DataGridView
    ' Day first (dd/MM/yyyy); no packing date is printed when empty.
    Public Packingdate As String = ""

    ' The labels still to print, each product, barcode and rate.
    Private WithEvents Label_Document As PrintDocument
    Private ReadOnly Labels As New Queue(Of String())
    ' A label's size in hundredths of an inch.
    Private ReadOnly Label_Size As New Size(200, 100)

    Private Sub BARCODE_PRINT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LGrid.Rows.Clear()
        If DGV Is Nothing Then Exit Sub
        For Each row As DataGridViewRow In DGV.Rows
            If row.IsNewRow OrElse Cell_Text(row, "Product") = "" Then Continue For
            LGrid.Rows.Add(Cell_Text(row, "Product"), Cell_Text(row, "Barcode"), Cell_Text(row, "SalesRate"), Math.Ceiling(Val(Cell_Text(row, "Quantity"))))
        Next
    End Sub

    ''' <summary>The text of a row's cell; "" when the grid has no such column.</summary>
    Private Function Cell_Text(ByVal row As DataGridViewRow, ByVal column As String) As String
        If Not DGV.Columns.Cast(Of DataGridViewColumn).Any(Function(c) String.Equals(c.Name, column, StringComparison.OrdinalIgnoreCase)) Then Return ""
        Return C_String(row.Cells(column).Value).Trim
    End Function

    Private Sub BTNPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNPrint.Click
        Labels.Clear()
        For Each row As DataGridViewRow In LGrid.Rows
            For n As Integer = 1 To CInt(Val(C_String(row.Cells(LLabels.Name).Value)))
                Labels.Enqueue({C_String(row.Cells(LProduct.Name).Value), C_String(row.Cells(LBarcode.Name).Value), C_String(row.Cells(LRate.Name).Value)})
            Next
        Next
        If Labels.Count = 0 Then MsgBox("No labels to print") : Exit Sub
        Try
            Label_Document = New PrintDocument With {.DocumentName = TITLELabel.Text & " BARCODE", .PrintController = New StandardPrintController}
            Label_Document.Print()
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MsgBox("Printing failed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>Fills the page with labels, row by row.</summary>
    Private Sub Label_Document_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles Label_Document.PrintPage
        Dim area As Rectangle = e.MarginBounds
        Dim across As Integer = Math.Max(area.Width \ Label_Size.Width, 1)
        Dim down As Integer = Math.Max(area.Height \ Label_Size.Height, 1)
        Using font As New Font("Microsoft Sans Serif", 7), bold As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            For n As Integer = 0 To across * down - 1
                If Labels.Count = 0 Then Exit For
                Dim item As String() = Labels.Dequeue()
                Dim x As Single = area.Left + (n Mod across) * Label_Size.Width + 5
                Dim y As Single = area.Top + (n \ across) * Label_Size.Height + 5
                Dim width As Single = Label_Size.Width - 10
                Print_Text(e.Graphics, MAINFORM.CompanyName.Text, font, x, y)
                Print_Text(e.Graphics, Strings.Left(item(0), 24), bold, x, y + 12)
                If item(1) <> "" Then
                    Dim writer As New ZXing.BarcodeWriter With {.Format = ZXing.BarcodeFormat.CODE_128, .Options = New ZXing.Common.EncodingOptions With {.Width = CInt(width), .Height = 28, .Margin = 0, .PureBarcode = True}}
                    Using bars As Bitmap = writer.Write(item(1))
                        e.Graphics.DrawImage(bars, x, y + 32, width, 28)
                    End Using
                End If
                Print_Text(e.Graphics, item(1) & "   Rs." & item(2), font, x, y + 62)
                If Packingdate <> "" Then Print_Text(e.Graphics, "PKD: " & Packingdate, font, x, y + 74)
            Next
        End Using
        e.HasMorePages = Labels.Count > 0
    End Sub

End Class

Imports System.Data.Common
Imports System.Drawing.Printing

''' <summary>
''' Printing of the vouchers. A voucher is its header row (the voucher type's base table, e.g.
''' Sales_Header or Cash_Header) and its body rows (the same prefix with _Body), printed with the
''' layout that CUI_Voucher keeps for the voucher type: printer, paper, margin, rows a page, title.
''' Each page repeats the heading; the total follows the last row.
''' </summary>
Partial Module General_Class

    ' The vouchers of the print job in hand (heading lines, body rows, total), and the voucher and
    ' row the next page starts at.
    Private WithEvents Bill_Document As PrintDocument
    Private ReadOnly Bill_Heads As New List(Of List(Of String))
    Private ReadOnly Bill_Rows As New List(Of List(Of String()))
    Private ReadOnly Bill_Totals As New List(Of String)
    Private Bill_No, Row_No As Integer

    ''' <summary>Prints a voucher; flag marks a reprint, which is printed as a duplicate.</summary>
    Public Sub Set_PrintInfo(ByVal voucherType As String, ByVal vno As String, Optional ByVal flag As Boolean = False)
        CUI_Voucher.Load_Layout(voucherType)
        Bill_Clear()
        Bill_Add(voucherType, vno, flag)
        Bill_Print(Layout_Printer(), voucherType & " " & vno)
    End Sub

    ''' <summary>Reprints a voucher on the printer and copies chosen in the print dialog.</summary>
    Public Sub Set_Print_Dialog_Info(ByVal voucherType As String, ByVal vno As String)
        CUI_Voucher.Load_Layout(voucherType)
        Using dialog As New PrintDialog
            dialog.PrinterSettings = Layout_Printer()
            If dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            Bill_Clear()
            Bill_Add(voucherType, vno, True)
            Bill_Print(dialog.PrinterSettings, voucherType & " " & vno)
        End Using
    End Sub

    ''' <summary>
    ''' Prints several vouchers of a type, kept in the group's tables (group SALES: Sales_Header):
    ''' the print dialog's page range is the range of voucher numbers of the type's series, the last
    ''' voucher by default.
    ''' </summary>
    Public Sub Set_Print_Dialog_Multiprint_Info(ByVal voucherType As String, ByVal group As String)
        CUI_Voucher.Load_Layout(voucherType)
        Dim nextVno As String = InvoiceID(voucherType, group & "_Header")
        Dim series As String = nextVno.Substring(0, nextVno.LastIndexOf("-"c) + 1)
        Dim last As Integer = Math.Max(CInt(nextVno.Substring(series.Length)) - 1, 1)
        Using dialog As New PrintDialog
            dialog.PrinterSettings = Layout_Printer()
            dialog.AllowSomePages = True
            With dialog.PrinterSettings
                .PrintRange = PrintRange.SomePages
                .MinimumPage = 1 : .MaximumPage = Integer.MaxValue
                .FromPage = last : .ToPage = last
            End With
            If dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            Bill_Clear()
            For n As Integer = dialog.PrinterSettings.FromPage To dialog.PrinterSettings.ToPage
                Bill_Add(voucherType, series & n, False)
            Next
            ' The range chose the vouchers; every page of them is printed.
            dialog.PrinterSettings.PrintRange = PrintRange.AllPages
            Bill_Print(dialog.PrinterSettings, voucherType)
        End Using
    End Sub

    ''' <summary>The printer of the layout in use: the default printer, or the one it names.</summary>
    Friend Function Layout_Printer() As PrinterSettings
        Dim settings As New PrinterSettings
        If Not CUI_Voucher._PSetDefault AndAlso CUI_Voucher._PPrinterName <> "" Then settings.PrinterName = CUI_Voucher._PPrinterName
        Return settings
    End Function

    ''' <summary>The database's tables whose names are like pattern (lower case, SQL LIKE).</summary>
    Friend Function Database_Tables(ByVal pattern As String) As List(Of String)
        ' SQL Server keeps the tables under dbo; the other schemas left out are PostgreSQL's own.
        Return Get_List("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE = 'BASE TABLE' AND TABLE_SCHEMA NOT IN ('information_schema', 'pg_catalog') AND LOWER(TABLE_NAME) LIKE @pattern ORDER BY TABLE_NAME", "@pattern", pattern)
    End Function

    ''' <summary>The first column of a query's rows as text.</summary>
    Friend Function Get_List(ByVal sql As String, ByVal ParamArray values As Object()) As List(Of String)
        Return Get_Datatable(sql, values).Rows.Cast(Of DataRow).Select(Function(row) C_String(row(0))).ToList
    End Function

    Private Sub Bill_Clear()
        Bill_Heads.Clear() : Bill_Rows.Clear() : Bill_Totals.Clear()
        Bill_No = 0 : Row_No = 0
    End Sub

    ''' <summary>Adds a voucher to the print job; nothing when it is not found.</summary>
    Private Sub Bill_Add(ByVal voucherType As String, ByVal vno As String, ByVal duplicate As Boolean)
        Dim header As String = CUI_Voucher._PBaseTable
        If header = "" Then header = Voucher_Table(voucherType, vno)
        If header = "" Then Exit Sub
        Dim head As DataTable = Get_Datatable("SELECT * FROM " & header & " WHERE VNo = @vno", "@vno", vno)
        If head.Rows.Count = 0 Then Exit Sub
        Dim body As String = CUI_Voucher._PTableList
        If body = "" Then body = System.Text.RegularExpressions.Regex.Replace(header, "_header$", "_Body", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Dim condition As String = If(CUI_Voucher._PCondition.Trim = "", "", " AND (" & CUI_Voucher._PCondition & ")")
        Dim lines As DataTable = Get_Datatable("SELECT * FROM " & body & " WHERE VNo = @vno" & condition, "@vno", vno)
        If lines.Columns.Contains("ID") Then lines.DefaultView.Sort = "ID"

        Dim h As DataRow = head.Rows(0)
        Dim heads As New List(Of String) From {MAINFORM.CompanyName.Text, If(CUI_Voucher._PBillName = "", voucherType, CUI_Voucher._PBillName) & If(duplicate, " (DUPLICATE)", "")}
        heads.Add("No: " & vno & If(head.Columns.Contains("Date") AndAlso Not IsDBNull(h("Date")), "    Date: " & Format(CDate(h("Date")), "dd/MM/yyyy"), ""))
        If head.Columns.Contains("Account") Then heads.Add("To: " & C_String(Scalar("SELECT Name FROM Master_Account WHERE ID = @id", "@id", h("Account"))))
        Dim rate As String = If(header.StartsWith("purchase", StringComparison.OrdinalIgnoreCase) OrElse header.StartsWith("physicalstock", StringComparison.OrdinalIgnoreCase), "PurchaseRate", "SalesRate")
        Dim amount As String = If(lines.Columns.Contains("NetAmount"), "NetAmount", "Amount")
        Dim rows As New List(Of String())
        For Each line As DataRowView In lines.DefaultView
            Dim name As Object = If(lines.Columns.Contains("Product"), Scalar("SELECT Name FROM Master_Product WHERE ID = @id", "@id", line("Product")), Nothing)
            ' A cash voucher's line of its own (header) account names the party on its other side; a line
            ' settling a bill (bill clearing) names its side that is not the header's Contra, the cash or bank.
            Dim counter As String = If(lines.Columns.Contains("TowardsVNo") AndAlso C_String(line("TowardsVNo")) <> "", "Contra", "Account")
            If name Is Nothing AndAlso lines.Columns.Contains("Account") Then name = Scalar("SELECT Name FROM Master_Account WHERE ID = @id", "@id", If(lines.Columns.Contains("Contra") AndAlso head.Columns.Contains("Account") AndAlso C_String(line("Account")) = C_String(h(counter)), line("Contra"), line("Account")))
            rows.Add({CStr(rows.Count + 1), C_String(name), Bill_Value(line.Row, "Quantity", "0.000"), Bill_Value(line.Row, rate, "0.00"), Bill_Value(line.Row, amount, "0.00")})
        Next
        Bill_Heads.Add(heads)
        Bill_Rows.Add(rows)
        Bill_Totals.Add(Bill_Value(h, If(CUI_Voucher._PBaseField = "", If(head.Columns.Contains("InvoiceValue"), "InvoiceValue", "NetAmount"), CUI_Voucher._PBaseField), "0.00"))
    End Sub

    ''' <summary>A number of a row as text; "" when the row has no such column.</summary>
    Private Function Bill_Value(ByVal row As DataRow, ByVal column As String, ByVal pattern As String) As String
        If Not row.Table.Columns.Contains(column) OrElse IsDBNull(row(column)) Then Return ""
        Return Format(Val(row(column).ToString), pattern)
    End Function

    ''' <summary>
    ''' The header table holding a voucher number: the voucher type's own table first
    ''' (SALES: Sales_Header), then the other header tables (the cash vouchers: Cash_Header).
    ''' </summary>
    Private Function Voucher_Table(ByVal voucherType As String, ByVal vno As String) As String
        Dim own As String = voucherType.Split("_"c)(0) & "_Header"
        For Each table As String In Database_Tables("%_header").OrderBy(Function(name) If(String.Equals(name, own, StringComparison.OrdinalIgnoreCase), 0, 1))
            If Val(C_String(Scalar("SELECT COUNT(*) FROM " & table & " WHERE VNo = @vno", "@vno", vno))) > 0 Then Return table
        Next
        Return ""
    End Function

    Private Sub Bill_Print(ByVal settings As PrinterSettings, ByVal name As String)
        If Bill_Heads.Count = 0 Then Exit Sub
        Try
            Bill_Document = New PrintDocument With {.DocumentName = name, .PrinterSettings = settings, .PrintController = New StandardPrintController}
            With Bill_Document.DefaultPageSettings
                .Landscape = (CUI_Voucher._PPaperType.ToUpper = "LANDSCAPE")
                .Margins = New Margins(CUI_Voucher._PMargin.Left, CUI_Voucher._PMargin.Right, CUI_Voucher._PMargin.Top, CUI_Voucher._PMargin.Bottom)
                Dim paper As PaperSize = settings.PaperSizes.Cast(Of PaperSize).FirstOrDefault(Function(p) String.Equals(p.PaperName, CUI_Voucher._PPaperName, StringComparison.OrdinalIgnoreCase))
                If paper Is Nothing AndAlso CUI_Voucher._PPaperSize.Width > 0 AndAlso CUI_Voucher._PPaperSize.Height > 0 Then paper = New PaperSize("Custom", CUI_Voucher._PPaperSize.Width, CUI_Voucher._PPaperSize.Height)
                If paper IsNot Nothing Then .PaperSize = paper
            End With
            Bill_Document.Print()
        Catch ex As Exception
            MsgBox("Printing failed: " & ex.Message)
        End Try
    End Sub

    Private Sub Bill_Document_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles Bill_Document.PrintPage
        Dim zoom As Single = CSng(Val(CUI_Voucher._PZoom) / 100)
        If zoom <= 0 Then zoom = 1
        e.Graphics.ScaleTransform(zoom, zoom)
        Dim area As New RectangleF(e.MarginBounds.Left / zoom, e.MarginBounds.Top / zoom, e.MarginBounds.Width / zoom, e.MarginBounds.Height / zoom)
        Dim maxRows As Integer = CInt(Val(CUI_Voucher._PPaperRows))
        ' A fixed-pitch font: the columns are set by characters (see Bill_Line).
        Using font As New Font("Courier New", 9), bold As New Font("Courier New", 9, FontStyle.Bold)
            Dim lineHeight As Single = font.GetHeight(e.Graphics)
            Dim y As Single = area.Top
            For Each text As String In Bill_Heads(Bill_No)
                Print_Text(e.Graphics, text, bold, area.Left, y)
                y += lineHeight
            Next
            Print_Text(e.Graphics, Bill_Line(area.Width, {"No", "Description", "Qty", "Rate", "Amount"}), bold, area.Left, y)
            y += lineHeight
            e.Graphics.DrawLine(Pens.Black, area.Left, y, area.Right, y)
            ' Rows up to the layout's rows a page, as many as fit when it gives none; at least one.
            Dim rows As List(Of String()) = Bill_Rows(Bill_No)
            Dim printed As Integer = 0
            While Row_No < rows.Count AndAlso (maxRows <= 0 OrElse printed < maxRows) AndAlso (printed = 0 OrElse y + lineHeight * 2 <= area.Bottom)
                Print_Text(e.Graphics, Bill_Line(area.Width, rows(Row_No)), font, area.Left, y)
                y += lineHeight
                Row_No += 1 : printed += 1
            End While
            If Row_No >= rows.Count Then
                e.Graphics.DrawLine(Pens.Black, area.Left, y, area.Right, y)
                Print_Text(e.Graphics, Bill_Line(area.Width, {"", "TOTAL", "", "", Bill_Totals(Bill_No)}), bold, area.Left, y)
                Bill_No += 1 : Row_No = 0
            End If
        End Using
        e.HasMorePages = Bill_No < Bill_Heads.Count
    End Sub

    ''' <summary>
    ''' Draws a text at a point of a printed page. Mono's printing (libgdiplus) draws text 4/3 as
    ''' large and as far from the page's corner as it is asked to, so there it is asked for 3/4.
    ''' </summary>
    Friend Sub Print_Text(ByVal g As Graphics, ByVal text As String, ByVal font As Font, ByVal x As Single, ByVal y As Single)
        Dim state As Drawing2D.GraphicsState = g.Save()
        If Type.GetType("Mono.Runtime") IsNot Nothing Then g.ScaleTransform(0.75F, 0.75F)
        g.DrawString(text, font, Brushes.Black, x, y)
        g.Restore(state)
    End Sub

    ''' <summary>
    ''' One row of the body's columns No, Description, Qty, Rate and Amount as text: the numbers are
    ''' set to the right, the description takes the width they leave. Mono's printing lays out no
    ''' text in rectangles, so the row is one string in a fixed-pitch font, whose characters are 0.6
    ''' of its 9 points wide; the width is in hundredths of an inch.
    ''' </summary>
    Private Function Bill_Line(ByVal width As Single, ByVal cells As String()) As String
        Dim descriptionWidth As Integer = Math.Max(CInt(Int(width / (9 * 0.6 * 100 / 72))) - 36, 8)
        Return cells(0).PadRight(4) & Left(cells(1), descriptionWidth - 1).PadRight(descriptionWidth) & cells(2).PadLeft(10) & cells(3).PadLeft(10) & cells(4).PadLeft(12)
    End Function

End Module

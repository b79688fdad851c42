''' <summary>
''' The print layout of the vouchers, one a voucher type (BillFor), kept in table Print_Layout.
''' The layout in use is held in Shared fields, which CUI_Page_Property shows in the window's
''' PropertyGrid and the print functions of General_Class read. Margin and paper size are in
''' hundredths of an inch.
''' </summary>
Public Class CUI_Voucher

    Public Shared _PBillFor As String = ""
    Public Shared _PBillID As String = ""
    ' The title printed on the voucher; the voucher type when empty.
    Public Shared _PBillName As String = ""
    Public Shared _PMargin As Padding = New Padding(25)
    ' True prints on the default printer, False on _PPrinterName.
    Public Shared _PSetDefault As Boolean = True
    ' PORTRAIT or LANDSCAPE.
    Public Shared _PPaperType As String = "PORTRAIT"
    ' Body rows a page; 0 fills the page.
    Public Shared _PPaperRows As String = "0"
    ' Used when _PPaperName names no paper of the printer; the printer's own paper when empty.
    Public Shared _PPaperSize As Size = Size.Empty
    Public Shared _PPaperName As String = ""
    Public Shared _PPrinterName As String = ""
    ' The body table (lines), the header table (base table) and its field that holds the total;
    ' found from the voucher number when empty.
    Public Shared _PTableList As String = ""
    Public Shared _PBaseTable As String = ""
    Public Shared _PBaseField As String = ""
    ' The print scale in percent.
    Public Shared _PZoom As String = "100"
    ' A condition the body rows must meet, in SQL (e.g. Quantity <> 0).
    Public Shared _PCondition As String = ""

    ''' <summary>Makes the saved layout of a voucher type the one in use; a fresh one when none is saved.</summary>
    Public Shared Sub Load_Layout(ByVal billFor As String)
        Dim layout As DataTable = Get_Datatable("SELECT * FROM Print_Layout WHERE BillFor = @billfor", "@billfor", billFor)
        Dim row As DataRow = If(layout.Rows.Count > 0, layout.Rows(0), layout.NewRow())
        _PBillFor = billFor
        _PBillID = C_String(row("BillID"))
        _PBillName = C_String(row("BillName"))
        _PMargin = If(IsDBNull(row("MarginLeft")), New Padding(25), New Padding(CInt(row("MarginLeft")), CInt(row("MarginTop")), CInt(row("MarginRight")), CInt(row("MarginBottom"))))
        _PSetDefault = IsDBNull(row("SetDefault")) OrElse CBool(row("SetDefault"))
        _PPaperType = If(IsDBNull(row("PageType")), "PORTRAIT", C_String(row("PageType")))
        _PPaperRows = If(IsDBNull(row("PageRows")), "0", C_String(row("PageRows")))
        _PPaperSize = New Size(CInt(Val(C_String(row("PaperWidth")))), CInt(Val(C_String(row("PaperHeight")))))
        _PPaperName = C_String(row("PaperName"))
        _PPrinterName = C_String(row("PrinterName"))
        _PTableList = C_String(row("TableList"))
        _PBaseTable = C_String(row("BaseTable"))
        _PBaseField = C_String(row("BaseField"))
        _PZoom = If(IsDBNull(row("Zoom")), "100", C_String(row("Zoom")))
        _PCondition = C_String(row("PrintCondition"))
    End Sub

    ''' <summary>Keeps the layout in use as the saved layout of its voucher type.</summary>
    Public Shared Function Save_Layout() As Boolean
        If Not Cmd_Execute("DELETE FROM Print_Layout WHERE BillFor = @billfor", "@billfor", _PBillFor) Then Return False
        Return Cmd_Execute("INSERT INTO Print_Layout (BillFor, BillID, BillName, MarginLeft, MarginTop, MarginRight, MarginBottom, SetDefault, PageType, PageRows, PaperWidth, PaperHeight, PaperName, PrinterName, TableList, BaseTable, BaseField, Zoom, PrintCondition) " &
                           "VALUES (@billfor, @billid, @billname, @left, @top, @right, @bottom, @setdefault, @pagetype, @pagerows, @width, @height, @papername, @printername, @tablelist, @basetable, @basefield, @zoom, @condition)",
                           "@billfor", _PBillFor, "@billid", _PBillID, "@billname", _PBillName, "@left", _PMargin.Left, "@top", _PMargin.Top, "@right", _PMargin.Right, "@bottom", _PMargin.Bottom,
                           "@setdefault", _PSetDefault, "@pagetype", _PPaperType, "@pagerows", _PPaperRows, "@width", _PPaperSize.Width, "@height", _PPaperSize.Height, "@papername", _PPaperName,
                           "@printername", _PPrinterName, "@tablelist", _PTableList, "@basetable", _PBaseTable, "@basefield", _PBaseField, "@zoom", _PZoom, "@condition", _PCondition)
    End Function

    Private Sub CUI_Voucher_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        PropertyGrid1.SelectedObject = New CUI_Page_Property
    End Sub

    Private Sub PropertyGrid1_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        ' Choosing another voucher type shows its saved layout.
        If e.ChangedItem.PropertyDescriptor.Name = "P01_BillFor" Then
            Load_Layout(CUI_Voucher._PBillFor)
            PropertyGrid1.Refresh()
        End If
    End Sub

    Private Sub BTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSave.Click
        If _PBillFor.Trim = "" Then MsgBox("Choose the voucher type (P01_BillFor) first") : Exit Sub
        If Save_Layout() Then MsgBox("Saved Successfully") Else MsgBox("Saving failed, please check the error")
    End Sub

    Private Sub BTNClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNClose.Click
        Close()
    End Sub

End Class

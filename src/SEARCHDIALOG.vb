''' <summary>
''' The search-and-pick dialog of the screens. Tag names what is searched: ACCOUNT,
''' POINTSCUSTOMER, PRODUCT, CASH_BILL and CASH_HEADER (cash vouchers of the type in
''' AccessibleName), INVOICE (the vouchers of Table_Name), salesorder, deliverynote and
''' salesdeliverynote (the vouchers of that prefix for the account in AccessibleName).
''' AccessibleDescription adds a condition (" And ..."), unless it is STOPENTER. The list follows
''' what is typed in SEARCHTXT; Enter or a double click picks the row in front and gives its name
''' or voucher number in SEARCHTXT.Text and its ID in SEARCHTXT.Tag. Enter with no row gives the
''' typed text with ID 0 (a new name), and nothing typed gives no pick.
''' </summary>
Public Class SEARCHDIALOG

    Public Table_Name As String = ""
    ' The text the search starts with, such as a scanned barcode.
    Public TSearchValue As String = ""
    Private Picking As Boolean = False

    Private Sub SEARCHDIALOG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If TSearchValue <> "" Then SEARCHTXT.Text = TSearchValue Else Search()
        SEARCHTXT.Select(SEARCHTXT.Text.Length, 0)
    End Sub

    Private Sub SEARCHTXT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SEARCHTXT.TextChanged
        If Not Picking Then Search()
    End Sub

    ''' <summary>Lists the rows that hold the typed text.</summary>
    Private Sub Search()
        Dim top As Integer = CInt(Val(C_String(MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH"))))
        If top <= 0 Then top = 50
        Dim condition As String = C_String(AccessibleDescription)
        If condition = "STOPENTER" Then condition = ""
        Dim typed As String = "%" & SEARCHTXT.Text.Trim & "%"
        Dim sql As String
        Select Case C_String(Tag).ToUpper
            Case "ACCOUNT", "POINTSCUSTOMER"
                If C_String(Tag).ToUpper = "POINTSCUSTOMER" Then condition &= " And AccountType = 3"
                sql = "Select TOP(" & top & ") ID, Name, FullName, City, Phone1 From Master_Account Where ISNULL(IsGroup,'False') = 'False' And (Name Like @typed Or FullName Like @typed)" & condition & " Order By Name"
            Case "PRODUCT"
                sql = "Select TOP(" & top & ") ID, Name, ShortName, Barcode, SalesRate From Master_Product Where ISNULL(IsGroup,'False') = 'False' And (Name Like @typed Or ShortName Like @typed Or Barcode Like @typed)" & condition & " Order By Name"
            Case "CASH_BILL", "CASH_HEADER"
                sql = "Select TOP(" & top & ") VNo As ID, VNo, Date, NetAmount, (Select Name From Master_Account Where ID = CH.Account) As Account From Cash_Header CH Where Type = @type And VNo Like @typed" & condition & " Order By Date Desc, VNo Desc"
            Case "INVOICE"
                sql = "Select TOP(" & top & ") VNo As ID, VNo, Date, InvoiceValue, (Select Name From Master_Account Where ID = SH.Account) As Account From " & Table_Name & " SH Where VNo Like @typed" & condition & " Order By Date Desc, VNo Desc"
            Case "SALESORDER", "DELIVERYNOTE", "SALESDELIVERYNOTE"
                sql = "Select TOP(" & top & ") VNo As ID, VNo, Date, InvoiceValue From " & Table_Name & "_Header Where Account = @account And VNo Like @typed" & condition & " Order By Date Desc, VNo Desc"
            Case Else
                Exit Sub
        End Select
        SGrid.DataSource = Get_Datatable(sql, "@typed", typed, "@type", C_String(AccessibleName), "@account", CInt(Val(C_String(AccessibleName))))
        If SGrid.Columns.Count > 0 Then SGrid.Columns(0).Visible = False
    End Sub

    Private Sub SEARCHTXT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SEARCHTXT.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Up
                If SGrid.CurrentRow IsNot Nothing Then
                    Dim row As Integer = SGrid.CurrentRow.Index + If(e.KeyCode = Keys.Down, 1, -1)
                    If row >= 0 And row < SGrid.Rows.Count Then SGrid.CurrentCell = SGrid.Rows(row).Cells(1)
                End If
                e.Handled = True
            Case Keys.Enter
                e.SuppressKeyPress = True
                Pick()
            Case Keys.Escape
                DialogResult = DialogResult.Cancel
        End Select
    End Sub

    Private Sub SGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles SGrid.CellDoubleClick
        If e.RowIndex >= 0 Then Pick()
    End Sub

    Private Sub SGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SGrid.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : Pick()
        If e.KeyCode = Keys.Escape Then DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>Gives the row in front, else the typed text as a new name, else no pick.</summary>
    Private Sub Pick()
        If SGrid.CurrentRow IsNot Nothing Then
            Picking = True
            SEARCHTXT.Tag = SGrid.CurrentRow.Cells(0).Value
            SEARCHTXT.Text = C_String(SGrid.CurrentRow.Cells(1).Value)
            Picking = False
        ElseIf SEARCHTXT.Text.Trim = "" Then
            DialogResult = DialogResult.Cancel
            Exit Sub
        Else
            SEARCHTXT.Tag = 0
        End If
        DialogResult = DialogResult.OK
    End Sub

End Class

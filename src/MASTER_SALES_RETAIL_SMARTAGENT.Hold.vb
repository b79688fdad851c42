Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Excel = Microsoft.Office.Interop.Excel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    Public WithEvents BTNReprint As System.Windows.Forms.Label
    Private WithEvents TAccount As System.Windows.Forms.Label
    Private WithEvents FreeQuantityLBL As System.Windows.Forms.Label
    Private WithEvents TDate As System.Windows.Forms.Label
    Private WithEvents TMessage As System.Windows.Forms.Label
    Private WithEvents Pointscustomer As System.Windows.Forms.Label
    Private WithEvents LAdditional As System.Windows.Forms.Label
    Private WithEvents LSalesman As System.Windows.Forms.Label
    Public WithEvents Salestype As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents CGrid As cynetra.MyDataGridView
    ''' <summary>
    ''' The eleven hold labels are slots for parked bills. A slot's key is the user tag plus the
    ''' label's lowercase name; for example, user tag 3 and hold4 give "3hold4". ForeColor shows the
    ''' slot's state: Black means a record is held, and White is set when it is taken back. Tag
    ''' holds the summary text that the hover shows in LStatus.
    ''' </summary>
    Private WithEvents hold11 As System.Windows.Forms.Label
    Private WithEvents hold10 As System.Windows.Forms.Label
    Private WithEvents hold9 As System.Windows.Forms.Label
    Private WithEvents hold8 As System.Windows.Forms.Label
    Private WithEvents hold7 As System.Windows.Forms.Label
    Private WithEvents hold6 As System.Windows.Forms.Label
    Private WithEvents hold5 As System.Windows.Forms.Label
    Private WithEvents hold4 As System.Windows.Forms.Label
    Private WithEvents hold3 As System.Windows.Forms.Label
    Private WithEvents hold2 As System.Windows.Forms.Label
    Private WithEvents hold1 As System.Windows.Forms.Label
    Private WithEvents LBalance As System.Windows.Forms.Label
    Private WithEvents LTaxType As System.Windows.Forms.Label

    ''' <summary>
    ''' The loop renumbers every row header from 1 on each add, so the numbers stay consecutive even
    ''' when a row is inserted in the middle.
    ''' </summary>
    Private Sub CGrid_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles CGrid.RowsAdded
        For Z As Integer = 0 To CGrid.Rows.Count - 1
            CGrid.Rows(Z).HeaderCell.Value = (Z + 1).ToString
        Next
    End Sub
    ''' <summary>
    ''' Closing is allowed only while PGrid has exactly one row, which is the state Clear leaves.
    ''' Any other count cancels the close and returns focus to the grid.
    ''' </summary>
    Private Sub Master_Sales_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If PGrid.RowCount = 1 Then
            FRMCLOSED = True
        Else
            e.Cancel = True
            MsgBox("Please data not cleared in " & Me.Text)
            PGrid.Focus()
        End If

    End Sub
    ''' <summary>
    ''' GRIDBODYFONT must split into exactly three parts: name, size and style. For example,
    ''' "Arial,14,1" gives Arial 14 bold for PGrid. Any other part count, or a parse failure, leaves
    ''' both grids' fonts unchanged.
    ''' </summary>
    Sub Setfont()
        Dim gridedrowFont As Font
        Try
            Dim FOnts() As String = MAINFORM.GENERAL_OPTIONS_1.Item("GRIDBODYFONT").ToString.Split(",")
            If FOnts.Length = 3 Then
                gridedrowFont = New Font(FOnts(0), CSng(Val(FOnts(1))), CType(Val(FOnts(2)), FontStyle))
            Else
                gridedrowFont = Nothing
            End If
        Catch ex As Exception
            gridedrowFont = Nothing
        End Try
        If gridedrowFont IsNot Nothing Then
            PGrid.DefaultCellStyle.Font = gridedrowFont
            PGrid.RowsDefaultCellStyle.Font = gridedrowFont
            ' CGrid gets the same face 4 points smaller, and in regular style because no style is
            ' passed. With the example above that is Arial 10.
            gridedrowFont = New Font(gridedrowFont.Name, gridedrowFont.Size - 4)
            Try
                CGrid.RowsDefaultCellStyle.Font = gridedrowFont
            Catch ex As Exception

            End Try
            CGrid.DefaultCellStyle.Font = gridedrowFont
        End If
    End Sub
    ''' <summary>
    ''' When the selected account's AccountType is not 1, the account is reset to ID 0 and its name
    ''' is reloaded.
    ''' </summary>
    Sub Account_Default_Values()
        If SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False) <> 1 Then
            TAccount.Tag = 0
            Accountinfor("")
            TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")
        End If
    End Sub
    ''' <summary>
    ''' Resets the form for a new bill: the invoice number, totals, customer fields and account, and
    ''' the starting cell in the grid.
    ''' </summary>
    Sub Clear()
        Mode = "NEW"
        TInvoice.AccessibleDescription = ""
        LDiscount_II.Tag = "0"
        If MULTIUSER_BILLING = 0 Then
            Try
                If TInvoice.Text <> "vno" And TABLE <> "HOLD" Then TInvoice.Tag = TInvoice.Text.Split("-")(0)
            Catch ex As Exception

            End Try
        End If
        LTaxType.Text = "STATE TAX"
        ' The new number is built from the sales type, the "<TABLE>_Header" table, the user, the
        ' account, the date as dd/MM/yy and the prefix kept above.
        TInvoice.Text = InvoiceID(Salestype.Text, TABLE + "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
        PricelistS = "STANDARD"
        LAdditional.Text = "0.00"
        PGrid.Rows.Clear()

        PGrid.Focus()
        ' The cursor goes to whichever of Barcode and Product comes first in column order. A
        ' failure, such as no row 0, is ignored.
        Try
            If PGrid.Columns(Barcode.Name).Index < PGrid.Columns(Product.Name).Index Then
                PGrid.CurrentCell = PGrid.Rows(0).Cells(Barcode.Name)
            Else
                PGrid.CurrentCell = PGrid.Rows(0).Cells(Product.Name)
            End If
            PGrid.CurrentCell.Selected = True
        Catch ex As Exception

        End Try
        PGrid.Focus()
        CName = "" : CPlace = "" : cgstno = "" : CAddres = "" : CPhone = "" : AManID = 0
        ' This second placement overrides the first. A visible Groupname or a visible Barcode
        ' selects Barcode, otherwise a visible Product selects Product, and the chosen cell is
        ' highlighted goldenrod.
        Try
            If Groupname.Visible = True Then
                PGrid.CurrentCell = PGrid.Rows(0).Cells(Barcode.Name)
            Else
                If Barcode.Visible = True Then
                    PGrid.CurrentCell = PGrid.Rows(0).Cells(Barcode.Name)
                Else
                    If Product.Visible = True Then PGrid.CurrentCell = PGrid.Rows(0).Cells(Product.Name)
                End If
            End If
            PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
        Catch ex As Exception

        End Try
        LGross.Text = 0 : LTax.Text = 0 : LQty.Text = 0 : FreeQuantityLBL.Text = 0 : LDiscount_II.Text = 0 : LDiscount.Text = 0 : LNetAmount.Text = 0
        NetchargeLBL.Text = 0
        LBalance.Text = "0.00"
        TCashreceipt.Text = "0.00"
        Pointscustomer.Tag = 0
        Pointscustomer.Text = "Points customer"
        TMessage.Text = ""
        BTNDELETE.Visible = False
        BTNReprint.Visible = False
        NetchargeLBL.AccessibleDescription = ""
        ' The account resets to the one returned for AccountType 1.
        TAccount.Tag = SingleInteger("Select Id from Master_Account Where AccountType='1'", False)
        TAccount.Text = SingleString("Select Name from Master_Account Where id='" & TAccount.Tag & "'")
        LInvoicevalue.Text = 0 : LInvoiceamount.Text = 0 : LSalesman.Text = "" : LSalesman.Tag = 0
        Accountinfo()
    End Sub
    ''' <summary>
    ''' One handler serves all eleven slots. If the slot already holds a record, the click restores
    ''' it into the grid. If the slot is empty, the click saves the current bill into the slot.
    ''' </summary>
    Private Sub HOLDCLICK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hold1.Click, hold2.Click, hold3.Click, hold4.Click, hold5.Click, hold6.Click, hold7.Click, hold8.Click, hold9.Click, hold10.Click, hold11.Click
        Dim HoldVNo As String = MAINFORM.Username.Tag.ToString & sender.Name.ToString.ToLower, SavedTable As String
        Dim VNO As String = "", SavedVNo As String = ""
        Try
            ' A held record cannot be restored over a grid that has entries. The user is told to
            ' save or cancel first.
            VNO = SingleString("Select VNo From Hold_Header Where VNo='" & HoldVNo & "' and Username='" & Val(MAINFORM.Username.Tag) & "'")
            If PGrid.RowCount <> 1 And VNO <> "" Then
                LStatus.Text = "Cancel/Save Current Record and UnHold Records"
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        ' TABLE and the invoice number are saved here and restored after the Try. Setting TABLE to
        ' "HOLD" and Mode to "HOLD" therefore lasts only for this click, and normal billing
        ' resumes with its own invoice number.
        SavedTable = TABLE : SavedVNo = TInvoice.Text
        Try
            TABLE = "HOLD"
            Mode = "HOLD"
            TInvoice.Text = HoldVNo
            ' The record is loaded with VIEWRowAdd and dated now. Its hold header and body rows
            ' are then deleted, which frees the slot.
            If VNO <> "" Then
                VIEWRowAdd(TABLE, VNO, "")
                DateValue = Now
                TDate.Text = Format(DateValue, "dddd,  dd , MMMM,  yyyy")
                Cmd_Execute("delete from hold_header where vno='" & VNO & "' and Username='" & Val(MAINFORM.Username.Tag) & "'")
                Cmd_Execute("delete from hold_body where vno='" & VNO & "' and Username='" & Val(MAINFORM.Username.Tag) & "'")
                sender.ForeColor = Color.White
                sender.TAG = ""
                LStatus.Text = ""
            Else
                ' The save goes through SaveHeader with TABLE set to "HOLD" and the slot key as
                ' the invoice number. Only when it returns True is the slot marked and the form
                ' cleared through BTNNew_Click.
                If SaveHeader() = True Then
                    sender.ForeColor = Color.Black
                    ' For example, the tag becomes "3HOLD4; Items=5; InvoiceValue=250.00", which
                    ' the hover shows.
                    sender.TAG = HoldVNo.ToUpper & "; Items=" & PGrid.RowCount & "; InvoiceValue=" & LInvoicevalue.Text
                    BTNNew_Click(sender, e)
                    PGrid.Focus()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Mode = "NEW"
        TInvoice.Text = SavedVNo
        TABLE = SavedTable


    End Sub
    ''' <summary>
    ''' Hovering shows the slot's tag in LStatus and highlights it: Blue turns to Brown and Black
    ''' turns to Green. Hold_MouseLeave reverses both changes.
    ''' </summary>
    Private Sub hold_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles hold1.MouseHover, hold2.MouseHover, hold3.MouseHover, hold4.MouseHover, hold5.MouseHover, hold6.MouseHover, hold7.MouseHover, hold8.MouseHover, hold9.MouseHover, hold10.MouseHover, hold11.MouseHover
        Try
            LStatus.Text = ""
            If sender.ForeColor = Color.Blue Then sender.ForeColor = Color.Brown
            LStatus.Text = (sender.tag)
            Try
                If sender.ForeColor = Color.Black Then sender.ForeColor = Color.Green
            Catch ex As Exception
            End Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Hold_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles hold1.MouseLeave, hold2.MouseLeave, hold3.MouseLeave, hold4.MouseLeave, hold5.MouseLeave, hold6.MouseLeave, hold7.MouseLeave, hold8.MouseLeave, hold9.MouseLeave, hold10.MouseLeave, hold11.MouseLeave
        Try
            If sender.ForeColor = Color.Brown Then sender.ForeColor = Color.Blue
            Try
                If sender.ForeColor = Color.Green Then sender.ForeColor = Color.Black
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try
    End Sub
    Sub Holdinformation()
        Dim DT As New DataTable
        ' SQL builds each slot's summary with the item count and invoice value converted to
        ' decimal(15,0), so the amount is shown with no decimal places.
        DT = Get_Datatable("Select VNo,upper(vno) +' ; Items='+CONVERT(nvarchar(20),convert(decimal(15,0),totalitems))+'; Amount='+convert(nvarchar(20),Convert(decimal(15,0),invoicevalue)) as Value From Hold_Header Where  Username='" & Val(MAINFORM.Username.Tag) & "'")
        ' When the query gives no table, every slot is left as it is.
        If DT Is Nothing Then Exit Sub
        Dim HOLDNO As String = MAINFORM.Username.Tag & "hold", HoldName As String
        ' Each held VNo is lowercased and matched against "<user tag>hold1" to "hold11". For
        ' example, "3HOLD10" matches hold10. Rows that match no slot are ignored.
        For Z As Integer = 0 To DT.Rows.Count - 1
            HoldName = DT.Rows(Z).Item(0).ToString.ToLower
            If HoldName = HOLDNO & "1" Then
                hold1.ForeColor = Color.Black : hold1.Tag = DT.Rows(Z).Item(1)
            ElseIf HoldName = HOLDNO & "2" Then
                hold2.ForeColor = Color.Black : hold2.Tag = DT.Rows(Z).Item(1)
            ElseIf HoldName = HOLDNO & "3" Then
                hold3.ForeColor = Color.Black : hold3.Tag = DT.Rows(Z).Item(1)
            ElseIf HoldName = HOLDNO & "4" Then
                hold4.ForeColor = Color.Black : hold4.Tag = DT.Rows(Z).Item(1)
            ElseIf HoldName = HOLDNO & "5" Then
                hold5.ForeColor = Color.Black : hold5.Tag = DT.Rows(Z).Item(1)
            ElseIf HoldName = HOLDNO & "6" Then
                hold6.ForeColor = Color.Black : hold6.Tag = DT.Rows(Z).Item(1)
            ElseIf HoldName = HOLDNO & "7" Then
                hold7.ForeColor = Color.Black : hold7.Tag = DT.Rows(Z).Item(1)
            ElseIf HoldName = HOLDNO & "8" Then
                hold8.ForeColor = Color.Black : hold8.Tag = DT.Rows(Z).Item(1)
            ElseIf HoldName = HOLDNO & "9" Then
                hold9.ForeColor = Color.Black : hold9.Tag = DT.Rows(Z).Item(1)
            ElseIf HoldName = HOLDNO & "10" Then
                hold10.ForeColor = Color.Black : hold10.Tag = DT.Rows(Z).Item(1)
            ElseIf HoldName = HOLDNO & "11" Then
                hold11.ForeColor = Color.Black : hold11.Tag = DT.Rows(Z).Item(1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Checks the bill before it is saved. The price list is reset to STANDARD as a side effect.
    ''' </summary>
    Function Check_Relationship() As Boolean
        Dim Z As Integer
        ' A DBNull tag, a Nothing tag or the text "Null" is turned into 0 before the account test.
        If IsDBNull(TAccount.Tag) Then TAccount.Tag = 0
        PricelistS = "STANDARD"
        If TAccount.Tag Is Nothing Then TAccount.Tag = 0
        If TAccount.Tag.ToString = "Null" Then TAccount.Tag = 0
        ' The Else belongs to the inner If. With no account and the account field hidden, the tag
        ' becomes "Null" and the checks go on. With the field visible, the account picker opens
        ' and the check fails.
        If TAccount.Tag = 0 Or TAccount.Text.Replace(" ", "") = "" Then If TAccount.Visible = False Then TAccount.Tag = "Null" Else Creditaccount_Click(Nothing, Nothing) : Return False
        ' The loop stops at Count - 2, so the last row is never checked. The first row with
        ' ErrorText ends the check and is reported as a 1-based row number.
        For Z = 0 To PGrid.Rows.Count - 2
            If PGrid.Rows(Z).ErrorText <> "" Then MsgBox("Error In " & Z + 1 & " Row.") : Return False
        Next
        ' A row count of 0 or 1 means there are no item rows to save.
        If PGrid.RowCount - 1 = 0 Or PGrid.RowCount = 0 Then MsgBox("No Rows Found") : Return False
        Return True
    End Function
    ''' <summary>
    ''' Replaces an empty cell tag with the text "Null". Nothing, DBNull and any tag whose Val is 0
    ''' all count as empty; for example, "0" and "abc" both become "Null". Each test runs only if
    ''' the earlier ones found a value.
    ''' </summary>
    Sub ASSINGNULLVALUE(ByVal I As Integer, ByVal COLNAME As String)
        Dim TagIsEmpty As Boolean = False
        If PGrid.Rows(I).Cells(COLNAME).Tag Is Nothing Then TagIsEmpty = True
        If TagIsEmpty = False Then If IsDBNull(PGrid.Rows(I).Cells(COLNAME).Tag) Then TagIsEmpty = True
        If TagIsEmpty = False Then If Val(PGrid.Rows(I).Cells(COLNAME).Tag) = 0 Then TagIsEmpty = True
        If TagIsEmpty = True Then PGrid.Rows(I).Cells(COLNAME).Tag = "Null"
    End Sub
    Sub AssignInfo(ByVal I As Integer)
        ' The four ID-bearing columns get the "Null" marker. A DBNull free quantity becomes 0.
        ASSINGNULLVALUE(I, "TAX") : ASSINGNULLVALUE(I, "FreeProduct") : ASSINGNULLVALUE(I, "Salesman") : ASSINGNULLVALUE(I, "BatchNo")
        If IsDBNull(PGrid.Rows(I).Cells("FreeProductQty").Value) Then PGrid.Rows(I).Cells("FreeProductQty").Value = 0
    End Sub
End Class

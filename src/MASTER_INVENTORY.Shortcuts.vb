Partial Public Class MASTER_INVENTORY
    Inherits Form

#Region "Grid control settings"
    ''' <summary>
    ''' Highlights the entered cell in goldenrod and puts the old selection colour back on the cell
    ''' entered before it. It then fills CGrid with picks for the entered column, using the cell's
    ''' current text as the search text. Most queries are capped at the TOPSEARCH option's row
    ''' count.
    ''' </summary>
    Private Sub PGrid_CellENTER(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles PGrid.CellEnter
        PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
        ' The old indexes can point past the last row after rows are removed or cleared, so the
        ' old colour is restored only while that row still exists.
        If PGrid.Rows.Count > OLDCellRIndex Then PGrid.Rows(OLDCellRIndex).Cells(OLDCellCIndex).Style.SelectionBackColor = PGrid.CurrentRow.DefaultCellStyle.SelectionBackColor
        OLDCellCIndex = PGrid.CurrentCell.ColumnIndex
        OLDCellRIndex = PGrid.CurrentCell.RowIndex
        ' Marks the focus as being in the grid body. The KeyDown handler reads HeaderIn to decide
        ' whether Enter is turned into Tab.
        HeaderIn = False : Grid_Search_By = "Body"
        Select Case PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name
            Case "BENEFIT"
                ' Benefits whose name contains the cell text. The ID column stays in the data
                ' source for reading the pick, but it is hidden.
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID, MP.Name,MP.Description1, MP.Description2,MP.Description3  From Master_Benefit MP  Where Mp.NAME Like '%" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' Order By MP.Name")
                If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
            Case "Product"
                Dim BenefitFilter As String = ""
                ' The benefit filter applies only when both the General_Settings row
                ' BENEFIT_SEARCH has VALUE1 = 1 and the form's BENEFIT_SEARCH is 1. It then keeps
                ' only products whose BENEFITNAME is a benefit whose name contains the line's
                ' BENEFIT text.
                If SingleInteger("SELECT COUNT(*)  FROM General_Settings  WHERE Description ='BENEFIT_SEARCH' AND VALUE1=1", False) = 1 And BENEFIT_SEARCH = 1 Then BenefitFilter = " AND BENEFITNAME In(Select ID From Master_Benefit Where Name Like '%" & SqlQuote(PGrid.CurrentRow.Cells("BENEFIT").Value) & "%')"
                ' Dropping the old binding first lets the new table's columns replace the previous
                ' search's columns.
                CGrid.DataSource = Nothing
                ' Products match exactly on short name, parent or name. For example, "PARA" finds
                ' only products where one of those equals "PARA", not "PARACET".
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID,MP.NAME,MP.SHORTNAME,MP.PARENT,MP.DESCRIPTION,MP.QUANTITY AS BALANCE  From Master_Product MP  Where (Mp.ShortName='" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "' Or MP.Parent='" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "' OR MP.Name= '" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "' )" & BenefitFilter & "  Order By MP.Shortname")
                If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
            Case "FreeProduct"
                CGrid.DataSource = Nothing
                ' Free products match by contains, unlike the Product column, so "PARA" also finds
                ' "PARACET".
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") MP.ID,MP.NAME,MP.SHORTNAME,MP.PARENT,MP.DESCRIPTION,MP.QUANTITY AS BALANCE  From Master_Product MP  Where (Mp.ShortName Like '%" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' Or MP.Parent   Like '%" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' OR MP.Name   Like '%" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' )  Order By MP.Shortname")
                If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
            Case "Salesman"
                ' Salesman.Tag holds extra SQL appended to the query, with "group" replaced by the
                ' line's product cell value. Load sets it to "", so no extra condition is added.
                Dim SalesmanFilter As String = Salesman.Tag.ToString.Replace("group", CStr(PGrid.CurrentRow.Cells("product").Value))
                ' The CTE takes salesman accounts (AccountType 6, not groups) whose name contains
                ' the text. The union lists names that start with the text first, then the rest.
                ' For example, with "AB", "ABC" comes before "XABC".
                CGrid.DataSource = Get_Datatable("With T As (Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") ROW_NUMBER () Over (Order By Name) as TID, ID,Name,Fullname,Parent as Status From Master_Account Where AccountType=6 AND ISGROUP=0 And Name Like '%" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' " & SalesmanFilter & " ) Select ID,Name,Fullname, Status  From T Where Name Like '" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' Union All Select ID,Name,Fullname, Status From T Where ID Not In (Select ID From T Where Name Like '" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%')")
                If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
            Case "Quantity"
                ' Unless the Petrolbunk option is 1, shows the party's last ten vouchers of this
                ' table. They are ordered newest first by the numeric part of VNo. With the option
                ' set to 1, CGrid keeps what it showed before.
                If MAINFORM.GENERAL_OPTIONS_1.Item("Petrolbunk") <> 1 Then CGrid.DataSource = Get_Datatable("Select Top(10) VNo, Date,Quantity,Discount,Discount1,NetAmount   From " & TABLE & "_Header SH Where Account='" & TAccount.Tag & "' Order By DBO.RemoveChar (VNO) Desc")
            Case "Unit"
                ' Price list units of the line's product, found by the ID in the Product cell's
                ' Tag, where the unit name contains the text.
                CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") ID,(Select Name From Master_Unit Where ID=P.Unit) As Name,Qty,DiscountRate,Salesrate ,MRPRate,Freeproduct as FP,Freeproductqty as FPQty,PurchaseRate as Code  From  Master_Pricelist P Where ProductName ='" & PGrid.CurrentRow.Cells("Product").Tag & "' And (Select Name From Master_Unit Where ID=P.Unit) LIKE '%" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' Order By Name ")
                If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
            Case "TAX"
                ' Tax accounts (AccountType 50), with the same starts-with-first ordering as the
                ' salesman search.
                CGrid.DataSource = Get_Datatable("With T As (Select TOP(" & MAINFORM.GENERAL_OPTIONS_1.Item("TOPSEARCH") & ") ROW_NUMBER () Over (Order By Name) as TID, ID,Name,TaxRate From Master_Account Where AccountType=50 AND ISGROUP=0 And Name Like '%" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' ) Select ID,Name,TaxRate From T Where Name Like '" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%' Union All Select ID,Name,TaxRate From T Where ID Not In (Select ID From T Where Name Like '" & SqlQuote(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name).Value) & "%')")
                If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
            ' Any other column empties CGrid, so no picks from an earlier column remain.
            Case Else : CGrid.Columns.Clear()
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Doubles each single quote so the value fits inside a SQL string literal. For example, "it's"
    ''' becomes "it''s". Convert.ToString turns Nothing into "".
    ''' </summary>
    Private Shared Function SqlQuote(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub MASTER_INVENTORY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Cleared on every key. Only Ctrl+E sets WEditMode to True, just before it calls the edit
        ' handler.
        WEditMode = False
        ' Enter acts as Tab unless TAB_Enter_By is set or the focus is in the header (HeaderIn).
        If e.KeyCode = Keys.Enter Then If Not TAB_Enter_By Then If Not HeaderIn Then SendKeys.Send("{TAB }")
        Dim CTRL As Boolean = False : CTRL = My.Computer.Keyboard.CtrlKeyDown
        If e.KeyCode = Keys.U And CTRL Then
            Dim UserSearch As New Logon_Search : UserSearch.Tag = "Username"
            If UserSearch.ShowDialog() = Windows.Forms.DialogResult.OK Then
                BTN_Local_UserID.Text = UserSearch.SEARCHTXT.Text
                ' The user ID is looked up by the name picked in the dialog. Because Ctrl+U also
                ' matches the New check below, a new voucher then starts, and its number is asked
                ' for with this user's ID.
                BTN_Local_UserID.Tag = SingleInteger("select id from Master_User where name='" & SqlQuote(UserSearch.SEARCHTXT.Text) & "'", False)
            End If
            UserSearch.Dispose()
        End If
        ' BTNSave_Click takes the save mode from the sender's Name after its first three letters,
        ' so the name is set here to give "SAVE".
        If e.KeyCode = Keys.S And CTRL Then sender.Name = "BTNSave" : BTNSave_Click(sender, e)
        If e.KeyCode = Keys.I And CTRL Then
            If PASSWORDFORM.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Any ADMIN or MANAGER password sets DateChangeAllowed, which TDate_ValueChanged
                ' reads to let the date change. A wrong password sets it back to False.
                If Not 0 = SingleInteger("select Count(*) from Master_User Where UserType in ('ADMIN','MANAGER') And Password='" & SqlQuote(PASSWORDFORM.TextBox1.Text) & "'", False) Then
                    DateChangeAllowed = True : MsgBox("Date option enabled temporary")
                Else
                    DateChangeAllowed = False : MsgBox("Sorry,password failed")
                End If
            End If
        End If
        ' And binds tighter than Or, so this fires on Ctrl+P or on a key whose name equals the
        ' PRINTKEY option. For example, with PRINTKEY set to "END", the End key alone prints.
        If e.KeyCode = Keys.P And CTRL Or MAINFORM.GENERAL_OPTIONS_1.Item("PRINTKEY").ToString.ToUpper = e.KeyCode.ToString.ToUpper Then
            ' The name gives BTNSave_Click the mode "PRINT".
            sender.Name = "BTNPrint" : BTNSave_Click(sender, e)
            If MAINFORM.GENERAL_OPTIONS_1.Item("PRINTKEY").ToString.ToUpper = "END" Then If MAINFORM.GENERAL_OPTIONS_1.Item("TEXTILES") = 1 Then SendKeys.Send("{HOME}")
        End If
        If e.KeyCode = Keys.R And CTRL Then RePrintToolStripButton1_Click(sender, e)
        ' Ctrl+N, and also Ctrl+U after the user switch above, start a new voucher.
        If (e.KeyCode = Keys.N Or e.KeyCode = Keys.U) And CTRL Then NewSales_Click(sender, e, True)

        If e.KeyCode = Keys.E And CTRL Then WEditMode = True : EditToolStripButton_Click(sender, e)
        If e.KeyCode = Keys.H And CTRL And BTNSearch.Enabled Then BTNSearch_Click(sender, e)
        If e.KeyCode = Keys.D And CTRL Then DELETEStripButton1_Click(sender, e)
        If e.KeyCode = Keys.T And CTRL Then SaveTemplate_Click(sender, e)
        ' Ctrl+X and Ctrl+Y both call BTNOrder_Click, telling it "order" or "delivery".
        If e.KeyCode = Keys.X And CTRL Then BTNOrder_Click(sender, e, "order")
        If e.KeyCode = Keys.Y And CTRL Then BTNOrder_Click(sender, e, "delivery")
        If e.KeyCode = Keys.G And CTRL Then BTNNetcharges_Click(sender, e)
        'FAST ACCESS
        If e.KeyCode = Keys.F7 Then TBatchNo.Focus()
        ' Ctrl+F1 adds a points customer through the points dialog; F1 alone searches for one.
        If e.KeyCode = Keys.F1 And CTRL Then ADDPOINTSCUSTOMER() Else If e.KeyCode = Keys.F1 Then SEARCHPOINTCUSTOMER()
        ' Function keys jump to header boxes: F6 account, F7 batch, F8 quantity, F9 rate, F10
        ' price list, F11 MRP, F12 discount.
        If e.KeyCode = Keys.F8 Then TQuantity.Focus()
        If e.KeyCode = Keys.F6 Then TAccount.Focus()
        If e.KeyCode = Keys.F9 Then TRate.Focus()
        If e.KeyCode = Keys.F11 Then TMRP.Focus()
        If e.KeyCode = Keys.F12 Then TDiscount.Focus()
        If e.KeyCode = Keys.F10 Then TPricelist.Focus()

        ' F3 goes to the salesman box and F2 to the doctor box.
        If e.KeyCode = Keys.F3 Then TSalesman.Focus()
        If e.KeyCode = Keys.F2 Then TDoctor.Focus()


        KeyChar(e.KeyCode)
        MAINFORM.Current_Grid_Form = "INVENTORY" : MAINFORM.InventoryFNO = Me.Tag
        ' Cleared after every key, so a True value set elsewhere affects only the next KeyDown.
        TAB_Enter_By = False
    End Sub

    ' -------------- Point Sales Functions ------------'
    Sub ADDPOINTSCUSTOMER()
        ' Runs only with the POINTS option set to 1. The customer's ID is found by the name typed
        ' in the dialog and kept in PointsIDLbl.Tag, which SaveHeader saves as PointsCustomer.
        ' ADDPOINTS then works out the points and Summations refreshes the totals.
        If MAINFORM.GENERAL_OPTIONS_1.Item("POINTS") = 1 Then
            Dim PointsDialog As New POINTSCUSTOMER
            If PointsDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PointsIDLbl.Tag = SingleInteger("Select Id from Master_Account Where Name='" & SqlQuote(PointsDialog.TPOINTSID.Text) & "'", False) : PointsIDLbl.Text = SingleString("Select Name+'-'+FullName from Master_Account Where ID='" & PointsIDLbl.Tag & "'")
                PointsInfoLBL.Text = SingleString("Select Phone1+'-'+City from Master_Account Where ID='" & PointsIDLbl.Tag & "'")
                ADDPOINTS(PointsIDLbl.Tag) : Summations("") : If TBatchNo.Visible Then TBatchNo.Focus()
            End If
            PointsDialog.Dispose()

        End If
    End Sub
    Sub SEARCHPOINTCUSTOMER()
        Dim SEARCHDIALOG As New SEARCHDIALOG : SEARCHDIALOG.Tag = "POINTSCUSTOMER"
        ' Same flow as ADDPOINTSCUSTOMER, without the POINTS check. The labels are filled by
        ' ADDPOINTS when the ID is not zero.
        If SEARCHDIALOG.ShowDialog() = Windows.Forms.DialogResult.OK Then PointsIDLbl.Tag = SingleInteger("Select Id from Master_Account Where Name='" & SqlQuote(SEARCHDIALOG.SEARCHTXT.Text) & "'", False) : ADDPOINTS(PointsIDLbl.Tag) : Summations("") : If TBatchNo.Visible Then TBatchNo.Focus()
        SEARCHDIALOG.Dispose()
    End Sub

    Sub ADDPOINTS(ByVal pc As Integer)
        ' An ID of 0, meaning no points customer, leaves every label unchanged.
        If Not Val(pc) = 0 Then
            PointsIDLbl.Text = SingleString("Select Name+'-'+FullName from Master_Account Where ID='" & pc & "'")
            PointsInfoLBL.Text = SingleString("Select Phone1+'-'+City from Master_Account Where ID='" & pc & "'")
            If MAINFORM.GENERAL_OPTIONS_1.Item("POINTS") = 1 Then
                If MAINFORM.GENERAL_OPTIONS_1.Item("POINTS") = 1 Then
                    Dim GOP_CAL As String = MAINFORM.GENERAL_OPTIONS_4.Item("POINTS")
                    ' Spot mode issues all points of this bill at once. Points =
                    ' round(NetAmountLBL.Tag / AmountPerStep) × PointsPerStep, and the discount =
                    ' points × DiscountPerPoint. For example, 1050 / 100 = 10.5 rounds to 10
                    ' (Math.Round rounds halves to even). With 1 point per step and 0.5 per point,
                    ' that gives 10 points and a discount of 5.
                    If MAINFORM.GENERAL_OPTIONS_4.Item("POINTS") = "SPOTPOINTDISCOUNT" Then
                        Dim AmountPerStep As Object = Val(MAINFORM.GENERAL_OPTIONS_2.Item("POINTS"))
                        Dim PointsPerStep As Object = Val(MAINFORM.GENERAL_OPTIONS_3.Item("POINTS"))
                        Dim DiscountPerPoint As Object = Val(MAINFORM.GENERAL_OPTIONS_1.Item("POINTSDISCOUNT"))
                        CPointLbl.Text = (Math.Round((Val(NetAmountLBL.Tag) / AmountPerStep), 0) * PointsPerStep)
                        OPointLbl.Text = 0 : TPointLbl.Text = Val(CPointLbl.Text) : IPointLbl.Text = Val(CPointLbl.Text)
                        PointDiscountLBL.Text = Val(IPointLbl.Text) * DiscountPerPoint
                    ElseIf MAINFORM.GENERAL_OPTIONS_4.Item("POINTS") = "CREDITPOINTDISCOUNT" Then
                        Dim AmountPerStep As Object = Val(MAINFORM.GENERAL_OPTIONS_2.Item("POINTS"))
                        Dim PointsPerStep As Object = Val(MAINFORM.GENERAL_OPTIONS_3.Item("POINTS"))
                        Dim DiscountPerPoint As Object = Val(MAINFORM.GENERAL_OPTIONS_1.Item("POINTSDISCOUNT"))
                        CPointLbl.Text = (Math.Round((Val(NetAmountLBL.Tag) / AmountPerStep), 0) * PointsPerStep)
                        ' Both sums leave out the current voucher number, so an edited voucher's
                        ' stored values are not counted again. The earned sum reads Sales_Header
                        ' whatever TABLE is.
                        Dim TEMPAMT_CR As Decimal = ((SingleDecimal("Select SUM(Invoicevalue) from Sales_Header  where vno<>'" & SqlQuote(TInvoice.Text) & "' And PointsCustomer ='" & pc & "'") / AmountPerStep) * PointsPerStep)
                        Dim TEMPAMT_DR As Decimal = ((SingleDecimal("Select ABS(IsNull(SUM(debit),0)-IsNull(SUM(credit),0)) from pointsissue where vno<>'" & SqlQuote(TInvoice.Text) & "' and PointsCustomer ='" & pc & "'") * AmountPerStep) / PointsPerStep)


                        ' Opening points = points earned on the customer's other invoices minus
                        ' the derived value of their net point issues.
                        OPointLbl.Text = TEMPAMT_CR - TEMPAMT_DR
                        TPointLbl.Text = Val(CPointLbl.Text) + Val(OPointLbl.Text) : IPointLbl.Text = 0 : PointDiscountLBL.Text = 0
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Settings are reloaded only when the dialog closes with OK.
    ''' </summary>
    Private Sub BTN_TEMP_SETTINGS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TEMP_SETTINGS.Click
        If TEMP_SETTINGS.ShowDialog = Windows.Forms.DialogResult.OK Then Load_Tempsettings()
    End Sub
End Class

Imports CarlosAg.ExcelXmlWriter
Imports System.Data.SqlClient
Imports System.Object
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.rtf
Imports iTextSharp.text.xml


Partial Public Class Master_Sales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the current line without asking, unlike the user-delete path that confirms first.
    ''' With no current row, CurrentRow.Index throws, and the uncommitted new row cannot be removed;
    ''' both cases land in the empty Catch, so the menu item then does nothing.
    ''' </summary>
    Private Sub CMSDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMSDelete.Click
        Try
            PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index)

        Catch ex As Exception


        End Try

    End Sub


    '#########################################################################################################'


    Private Shared Function SqlEscape(ByVal value As Object) As String
        ' Nothing and DBNull both give "" because CStr throws on DBNull. Other values have each
        ' single quote doubled, so O'Neil becomes O''Neil inside a quoted SQL literal.
        If value Is Nothing OrElse value Is DBNull.Value Then Return ""
        Return CStr(value).Replace("'", "''")
    End Function


    ''' <summary>
    ''' Each cell entered is highlighted, the last one's highlight is undone, and the lookup grid is
    ''' refilled for the column now entered, using the cell's typed text as the filter.
    ''' </summary>
    Private Sub PGrid_CellENTER(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter

        PGrid.CurrentCell.Style.SelectionBackColor = System.Drawing.Color.Goldenrod
        ' The remembered row may be gone after lines are removed, so it is restored only while
        ' that index still exists; it gets the current row's default selection colour back.
        If PGrid.Rows.Count > OLDCellRIndex Then PGrid.Rows(OLDCellRIndex).Cells(OLDCellCIndex).Style.SelectionBackColor = PGrid.CurrentRow.DefaultCellStyle.SelectionBackColor
        ' Remembering this cell lets the next CellEnter undo its Goldenrod colour.
        OLDCellCIndex = PGrid.CurrentCell.ColumnIndex
        OLDCellRIndex = PGrid.CurrentCell.RowIndex
        ' HeaderIn False lets the form's KeyDown turn Enter into Tab while in the grid.
        HeaderIn = False : Grid_Search_By = "Body"

        Dim columnheader As String = PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name
        If columnheader = "BENEFIT" Then
            ' Benefits whose name contains the cell text, capped at the TOPSEARCH row count from
            ' the general options.
            CGrid.DataSource = General_Class.Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") MP.ID, MP.Name,MP.Description1, MP.Description2,MP.Description3  From Master_Benefit MP  Where Mp.NAME Like '%" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "%' Order By MP.Name")
            ' The ID column is only hidden, so a picked row's ID can still be read from it.
            If CGrid.DataSource IsNot Nothing Then CGrid.Columns("ID").Visible = False
        ElseIf columnheader = "Product" Then


            Dim SS1 As String = ""

            ' The benefit filter needs both exactly one enabled BENEFIT_SEARCH setting row and the
            ' flag read by Load_Tempsettings, the same pair that shows the BENEFIT column. With
            ' "Gold" in the line's BENEFIT cell, only products whose BENEFITNAME is the ID of a
            ' benefit named like Gold are listed.
            If General_Class.SingleInteger("SELECT COUNT(*)  FROM General_Settings  WHERE Description ='BENEFIT_SEARCH' AND VALUE1=1", False) = 1 And BENEFIT_SEARCH = 1 Then
                SS1 = " AND BENEFITNAME In(Select ID From Master_Benefit Where Name Like '%" & SqlEscape(PGrid.CurrentRow.Cells("BENEFIT").Value) & "%')"

            End If

            ' Clearing first means textiles mode is left with an empty lookup grid.
            CGrid.DataSource = Nothing
            If MAINFORM.GENERAL_OPTIONS_1("TEXTILES") = 1 Then
            Else
                ' Unlike FreeProduct, the product cell needs an exact match: typing PARA lists
                ' only products whose short name, parent or name equals PARA.
                CGrid.DataSource = General_Class.Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") MP.ID,MP.NAME,MP.SHORTNAME,MP.PARENT,MP.DESCRIPTION,MP.QUANTITY AS BALANCE  From Master_Product MP  Where (Mp.ShortName='" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "' Or MP.Parent='" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "' OR MP.Name= '" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "' )" & SS1 & "  Order By MP.Shortname")
                If CGrid.DataSource IsNot Nothing Then CGrid.Columns("ID").Visible = False
            End If


        ElseIf columnheader = "FreeProduct" Then
            CGrid.DataSource = Nothing
            ' Free products match when the text is contained anywhere in the short name, parent or
            ' name.
            CGrid.DataSource = General_Class.Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") MP.ID,MP.NAME,MP.SHORTNAME,MP.PARENT,MP.DESCRIPTION,MP.QUANTITY AS BALANCE  From Master_Product MP  Where (Mp.ShortName Like '%" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "%' Or MP.Parent   Like '%" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "%' OR MP.Name   Like '%" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "%' )  Order By MP.Shortname")
            If CGrid.DataSource IsNot Nothing Then CGrid.Columns("ID").Visible = False
        ElseIf columnheader = "Salesman" Then
            ' Salesman.Tag is used as extra SQL appended to the account filter; each "group" in it
            ' becomes the line's product text.
            Dim SS As String = Salesman.Tag.ToString.Replace("group", SqlEscape(PGrid.CurrentRow.Cells("product").Value))
            ' The CTE takes up to TOPSEARCH salesman accounts (type 6, not groups) whose name
            ' contains the text. The union then gives those starting with the text, then the rest,
            ' so typing "an" lists Anil before Bhan.
            CGrid.DataSource = General_Class.Get_Datatable("With T As (Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") ROW_NUMBER () Over (Order By Name) as TID, ID,Name,Fullname,Parent as Status From Master_Account Where AccountType=6 AND ISGROUP=0 And Name Like '%" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "%' " & SS & " ) Select ID,Name,Fullname, Status  From T Where Name Like '" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "%' Union All Select ID,Name,Fullname, Status From T Where ID Not In (Select ID From T Where Name Like '" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "%')")
            If CGrid.DataSource IsNot Nothing Then CGrid.Columns("ID").Visible = False
        ElseIf columnheader = "Quantity" Then
            ' Quantity leaves the lookup grid as it was.
            Exit Sub
        ElseIf columnheader = "Unit" Then
            ' Units come from the price list of the line's product, read from the Product cell's
            ' Tag. The unit name is matched by contains, and some columns are renamed (FP, FPQty,
            ' Code).
            CGrid.DataSource = General_Class.Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") ID,(Select Name From Master_Unit Where ID=P.Unit) As Name,Qty,DiscountRate,Salesrate ,MRPRate,Freeproduct as FP,Freeproductqty as FPQty,PurchaseRate as Code,Salesrate1,Salesrate2  From  Master_Pricelist P Where ProductName ='" & SqlEscape(PGrid.CurrentRow.Cells("Product").Tag) & "' And (Select Name From Master_Unit Where ID=P.Unit) LIKE '%" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "%' Order By Name ")
            If CGrid.DataSource IsNot Nothing Then CGrid.Columns("ID").Visible = False

        ElseIf columnheader = "TAX" Then
            ' Tax accounts are type 50, with the same starts-with-first ordering as the salesman
            ' lookup.
            CGrid.DataSource = General_Class.Get_Datatable("With T As (Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") ROW_NUMBER () Over (Order By Name) as TID, ID,Name,TaxRate From Master_Account Where AccountType=50 AND ISGROUP=0 And Name Like '%" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "%' ) Select ID,Name,TaxRate From T Where Name Like '" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "%' Union All Select ID,Name,TaxRate From T Where ID Not In (Select ID From T Where Name Like '" & SqlEscape(PGrid.CurrentRow.Cells(columnheader).Value) & "%')")
            If CGrid.DataSource IsNot Nothing Then CGrid.Columns("ID").Visible = False
        Else
            ' Any other column empties the lookup grid of its columns.
            CGrid.Columns.Clear()
        End If


    End Sub

    '#########################################################################################################'


    Private Sub Master_Sales_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' The flag is reset on every key; only Ctrl+E sets it again before opening the edit.
        WEditMode = False

        ' Enter becomes Tab only when TAB_Enter_By is false and no lookup or quick box has set
        ' HeaderIn. Those boxes handle Enter in their own KeyDown. TAB_Enter_By is set false again
        ' at the end of this handler.
        If e.KeyCode = Keys.Enter Then If TAB_Enter_By = False Then If HeaderIn = False Then SendKeys.Send("{TAB }")

        Dim CtrlDown As Boolean = False : CtrlDown = My.Computer.Keyboard.CtrlKeyDown
        ''Username
        If e.KeyCode = Keys.U And CtrlDown Then

            Dim Frm As New Logon_Search : Frm.Tag = "Username"
            ' The user's ID is looked up by the exact name picked, and kept in the Tag that
            ' EditProduct_Click passes on.
            If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then BTN_Local_UserID.Text = Frm.SEARCHTXT.Text : BTN_Local_UserID.Tag = General_Class.SingleInteger("select id from Master_User where name='" & Frm.SEARCHTXT.Text.Replace("'", "''") & "'", False)
            Frm.Dispose()
        End If
        ' Here sender is the form itself, so this renames the form before it is passed to
        ' BTNSave_Click.
        If e.KeyCode = Keys.S And CtrlDown Then sender.Name = "BTNSave" : BTNSave_Click(sender, e)
        If e.KeyCode = Keys.I And CtrlDown Then
            If PASSWORDFORM.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Any ADMIN or MANAGER user with that password unlocks date changes;
                ' Master_Sales_Shown sets dontchangeDATE back to False.
                If Not (0 = General_Class.SingleInteger("select Count(*) from Master_User Where UserType in ('ADMIN','MANAGER') And Password='" & PASSWORDFORM.TextBox1.Text.Replace("'", "''") & "'", False)) Then
                    dontchangeDATE = True : MsgBox("Date option enabled temporary")
                Else
                    dontchangeDATE = False : MsgBox("Sorry,password failed")
                End If
            End If
        End If


        ' The PRINTKEY option is compared with the key's enum name, so "END" matches Keys.End.
        ' Saving runs with the form renamed BTNPrint.
        If (e.KeyCode = Keys.P And CtrlDown) Or MAINFORM.GENERAL_OPTIONS_1("PRINTKEY").ToString.ToUpper = e.KeyCode.ToString.ToUpper Then
            sender.Name = "BTNPrint"
            BTNSave_Click(sender, e)
            ' With an END print key in textiles mode, Home is sent after printing.
            If MAINFORM.GENERAL_OPTIONS_1("PRINTKEY").ToString.ToUpper = "END" Then If MAINFORM.GENERAL_OPTIONS_1("TEXTILES") = 1 Then SendKeys.Send("{HOME}")
        End If


        If e.KeyCode = Keys.R And CtrlDown Then RePrintToolStripButton1_Click(sender, e)
        ''NewSales
        If (e.KeyCode = Keys.N Or e.KeyCode = Keys.U) And CtrlDown Then NewSales_Click(sender, e, True)
        If e.KeyCode = Keys.E And CtrlDown Then WEditMode = True : EditToolStripButton_Click(Nothing, Nothing)
        ''SearchInvoice
        If e.KeyCode = Keys.H And CtrlDown And BTNSearch.Enabled Then BTNSearch_Click(sender, e)
        ''DELETE
        If e.KeyCode = Keys.D And CtrlDown Then DELETEStripButton1_Click(sender, e)

        ''SAVE TEMPLATE
        If e.KeyCode = Keys.T And CtrlDown Then SaveTemplate_Click(sender, e)
        ' Passing "order" or "delivery" lets BTNOrder_Click choose its search by this text instead
        ' of the sender's name.
        If e.KeyCode = Keys.X And CtrlDown Then BTNOrder_Click(sender, e, "order")
        If e.KeyCode = Keys.Y And CtrlDown Then BTNOrder_Click(sender, e, "delivery")
        If e.KeyCode = Keys.G And CtrlDown Then BTNNetcharges_Click(sender, e)
        ' Focusing a lookup box runs its Enter handler, so the lookup grid is refilled for that
        ' box.
        If e.KeyCode = Keys.F7 Then TBatchNo.Focus()
        ' Ctrl+F1 is tested first, so only a plain F1 opens the points customer search.
        If e.KeyCode = Keys.F1 And CtrlDown Then
            ADDPOINTSCUSTOMER()
        ElseIf e.KeyCode = Keys.F1 Then
            SEARCHPOINTCUSTOMER()
        End If
        If e.KeyCode = Keys.F8 Then TQuantity.Focus()
        If e.KeyCode = Keys.F6 Then TAccount.Focus()
        If e.KeyCode = Keys.F9 Then TRate.Focus()
        If e.KeyCode = Keys.F11 Then TMRP.Focus()
        If e.KeyCode = Keys.F12 Then TDiscount.Focus()
        If e.KeyCode = Keys.F10 Then TPricelist.Focus()
        If e.KeyCode = Keys.F3 Then TSalesman.Focus()
        If e.KeyCode = Keys.F2 Then TDoctor.Focus()
        KeyChar(e.KeyCode)
        ' Every key marks this form as the current sales grid form in MAINFORM.
        MAINFORM.Current_Grid_Form = "SALES" : MAINFORM.SalesFNO = Me.Tag : TAB_Enter_By = False
    End Sub

    '#########################################################################################################'


    Public Sub ADDPOINTSCUSTOMER()
        ' Runs only with the POINTS option on. The customer's ID comes from an exact name match;
        ' the name and phone labels are filled, ADDPOINTS works out the points, and Summations
        ' recomputes the totals.
        If MAINFORM.GENERAL_OPTIONS_1("POINTS") = 1 Then
            Dim WPointCustomer As New POINTSCUSTOMER
            If WPointCustomer.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PointsIDLbl.Tag = General_Class.SingleInteger("Select Id from Master_Account Where Name='" & WPointCustomer.TPOINTSID.Text.Replace("'", "''") & "'", False)
                PointsIDLbl.Text = General_Class.SingleString("Select Name+'-'+FullName from Master_Account Where ID='" & PointsIDLbl.Tag & "'")
                PointsInfoLBL.Text = General_Class.SingleString("Select Phone1+'-'+City from Master_Account Where ID='" & PointsIDLbl.Tag & "'")
                ADDPOINTS(PointsIDLbl.Tag)
                Summations("")
                If TBatchNo.Visible = True Then TBatchNo.Focus()
            End If
            WPointCustomer.Dispose()


        End If
    End Sub
    Public Sub SEARCHPOINTCUSTOMER()

        ' No POINTS check here; ADDPOINTS still fills the labels but works out points only when
        ' the option is on.
        Dim Frm As New SEARCHDIALOG : Frm.Tag = "POINTSCUSTOMER"
        If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            PointsIDLbl.Tag = General_Class.SingleInteger("Select Id from Master_Account Where Name='" & Frm.SEARCHTXT.Text.Replace("'", "''") & "'", False)
            ADDPOINTS(PointsIDLbl.Tag)
            Summations("")
            If TBatchNo.Visible = True Then TBatchNo.Focus()
        End If
        Frm.Dispose()
    End Sub
    Public Sub ADDPOINTS(ByVal pc As Integer)
        ' This reads as (Val(pc) = 0) = False, so a zero customer leaves every label unchanged.
        If CDbl(Val(pc)) = 0 = False Then
            PointsIDLbl.Text = General_Class.SingleString("Select Name+'-'+FullName from Master_Account Where ID='" & pc & "'")
            PointsInfoLBL.Text = General_Class.SingleString("Select Phone1+'-'+City from Master_Account Where ID='" & pc & "'")

            If MAINFORM.GENERAL_OPTIONS_1("POINTS") = 1 Then
                ''INSERT CREDIT POINTS FOR EVERY INVOICE ACCUMLUATED AMONT MEET X AMOUNT CUSTOMER GETS Y POITNS
                ''A/C# TYPE POINTS
                ''PURCHASE POINTS REFERS TO EVERY 300 DOLLAR BUYS THEN PTS
                ''SALES ENCASHMENT REFERS TO EVERY 10 PTS X USD OR AED(DISCOUNT GIVEN)

                If MAINFORM.GENERAL_OPTIONS_1("POINTS") = 1 Then
                    Dim POINTACCOUNTDETAIL As String = MAINFORM.GENERAL_OPTIONS_4("POINTS")
                    ' Spot mode grants all points at once. With net amount 950, GENERAL_OPTIONS_2
                    ' 100, GENERAL_OPTIONS_3 1 and POINTSDISCOUNT 0.5: Round(9.5) is 10 points,
                    ' all issued, discount 5. Save_Netcharges later stores CPointLbl as Credit and
                    ' IPointLbl as Debit.
                    If MAINFORM.GENERAL_OPTIONS_4("POINTS") = "SPOTPOINTDISCOUNT" Then '' POINTS ON SPOT FOR EVERY 1 UNITS GET 1 POINT '1 UNIT= 1 POINT
                        Dim InvToSaleRate As Double = Val(MAINFORM.GENERAL_OPTIONS_2("POINTS"))
                        Dim PointToSaleRate As Double = Val(MAINFORM.GENERAL_OPTIONS_3("POINTS"))
                        Dim PointDiscountRate As Double = Val(MAINFORM.GENERAL_OPTIONS_1("POINTSDISCOUNT"))

                        CPointLbl.Text = Math.Round(Val(NetAmountLBL.Tag) / InvToSaleRate, 0) * PointToSaleRate
                        OPointLbl.Text = 0
                        TPointLbl.Text = Val(CPointLbl.Text)
                        IPointLbl.Text = Val(CPointLbl.Text)
                        PointDiscountLBL.Text = Val(IPointLbl.Text) * PointDiscountRate
                    ElseIf MAINFORM.GENERAL_OPTIONS_4("POINTS") = "CREDITPOINTDISCOUNT" Then
                        Dim InvToSaleRate As Double = Val(MAINFORM.GENERAL_OPTIONS_2("POINTS"))
                        Dim PointToSaleRate As Double = Val(MAINFORM.GENERAL_OPTIONS_3("POINTS"))
                        Dim PointDiscountRate As Double = Val(MAINFORM.GENERAL_OPTIONS_1("POINTSDISCOUNT"))
                        CPointLbl.Text = Math.Round(Val(NetAmountLBL.Tag) / InvToSaleRate, 0) * PointToSaleRate
                        Dim InvTotal, UsedValue As Decimal
                        ' The current invoice is excluded so that reopening it does not count its
                        ' own value twice. Other invoices totalling 5000 at rates 100 and 1 give
                        ' 50 points.
                        InvTotal = General_Class.SingleDecimal("Select SUM(Invoicevalue) from Sales_Header  where vno<>'" & TInvoice.Text.Replace("'", "''") & "' And PointsCustomer ='" & pc & "'") / InvToSaleRate * PointToSaleRate

                        UsedValue = General_Class.SingleDecimal("Select ABS(IsNull(SUM(debit),0)-IsNull(SUM(credit),0)) from pointsissue where vno<>'" & TInvoice.Text.Replace("'", "''") & "' and PointsCustomer ='" & pc & "'") * InvToSaleRate / PointToSaleRate
                        ' Opening points are the other invoices' points less the used value;
                        ' credit mode issues nothing now, so issued points and discount stay 0.
                        OPointLbl.Text = InvTotal - UsedValue
                        TPointLbl.Text = Val(CPointLbl.Text) + Val(OPointLbl.Text)
                        IPointLbl.Text = 0
                        PointDiscountLBL.Text = 0
                    End If
                End If

            End If
        End If
    End Sub

    '#########################################################################################################'


    Private Sub BTN_TEMP_SETTINGS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TEMP_SETTINGS.Click
        If TEMP_SETTINGS.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Rereading the settings file can show or hide the BENEFIT column.
            Load_Tempsettings()
        End If
    End Sub

    '#########################################################################################################'


End Class

' Implements the lookup, shortcut-key and net-charges logic of the purchase voucher form. Entering
' a PGrid cell fills the CGrid lookup grid from SQL chosen by the column's name. Extra charges are
' kept as one delimited string in NetchargeLBL.AccessibleDescription. BTNNetcharges_Click builds
' that string from the charges dialog, and Save_Netcharges turns it into Netcharges_Body rows
' inside Begin_Save/End_Save. The TABLE prefix selects which header table the voucher number and
' history queries read.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class Master_Purchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil; every query in this file passes user text through it.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Convert.ToString(Value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Gives the entered cell a goldenrod selection colour, restores the previous cell's colour,
    ''' then fills CGrid with suggestions for the entered column.
    ''' </summary>
    Private Sub PGrid_CellENTER(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
        ' The saved row index can exceed the row count after rows are removed, so the previous
        ' cell is reset only when that row still exists.
        If PGrid.Rows.Count > OLDCellRIndex Then PGrid.Rows(OLDCellRIndex).Cells(OLDCellCIndex).Style.SelectionBackColor = PGrid.CurrentRow.DefaultCellStyle.SelectionBackColor
        OLDCellCIndex = PGrid.CurrentCell.ColumnIndex
        OLDCellRIndex = PGrid.CurrentCell.RowIndex
        HeaderIn = False : Grid_Search_By = "Body"
        Dim C As String = PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name
        PGridSearch = C
        ' Benefit lookup is a substring match on the name, limited to the TOPSEARCH option's row
        ' count.
        If C = "BENEFIT" Then
            CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") MP.ID, MP.Name,MP.Description1, MP.Description2,MP.Description3 " & _
                                 " From Master_Benefit MP " & _
                                 " Where Mp.NAME Like '%" & SqlText(PGrid.CurrentRow.Cells(C).Value) & "%' Order By MP.Name")
            If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
        ElseIf C = "Product" Then
            Dim BENEFITQUERY As String = ""
            ' The benefit filter applies only when General_Settings enables BENEFIT_SEARCH and the
            ' form's own BENEFIT_SEARCH is 1; VB's non-short-circuit And runs the count query even
            ' when the local flag is off.
            If SingleInteger("SELECT COUNT(*) " & _
                             " FROM General_Settings " & _
                             " WHERE Description ='BENEFIT_SEARCH' AND VALUE1=1", False) = 1 And BENEFIT_SEARCH = 1 Then
                BENEFITQUERY = " AND BENEFITNAME In(Select ID From Master_Benefit Where Name Like '%" & SqlText(PGrid.CurrentRow.Cells("BENEFIT").Value) & "%')"
            End If
            CGrid.DataSource = Nothing
            ' Product lookup needs an exact match on ShortName, Parent or Name, whereas
            ' FreeProduct below uses substring matches on the same fields.
            CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") MP.ID,MP.NAME,MP.SHORTNAME,MP.PARENT,MP.DESCRIPTION,MP.QUANTITY AS BALANCE " & _
                                   " From Master_Product MP " & _
                                    " Where (Mp.ShortName='" & SqlText(PGrid.CurrentRow.Cells(C).Value) & "' Or MP.Parent='" & SqlText(PGrid.CurrentRow.Cells(C).Value) & "' OR MP.Name= '" & SqlText(PGrid.CurrentRow.Cells(C).Value) & "' )" & BENEFITQUERY & " " & _
                     " Order By MP.Shortname")
            ' ID stays in the data source for selection code but is hidden from the user.
            If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
        ElseIf C = "FreeProduct" Then
            CGrid.DataSource = Nothing
            CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") MP.ID,MP.NAME,MP.SHORTNAME,MP.PARENT,MP.DESCRIPTION,MP.QUANTITY AS BALANCE " & _
                                   " From Master_Product MP " & _
                                    " Where (Mp.ShortName Like '%" & SqlText(PGrid.CurrentRow.Cells(C).Value) & "%' Or MP.Parent   Like '%" & SqlText(PGrid.CurrentRow.Cells(C).Value) & "%' OR MP.Name   Like '%" & SqlText(PGrid.CurrentRow.Cells(C).Value) & "%' ) " & _
                     " Order By MP.Shortname")
            If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False

        ElseIf C = "Quantity" Then
            ' Shows the ten most recent vouchers for the account held in TAccount.Tag. Ordering
            ' uses VNO passed through dbo.RemoveChar, descending, and TABLE picks the header
            ' table.
            CGrid.DataSource = Get_Datatable("Select Top(10) VNo, Date,Quantity,Discount,Discount1,NetAmount  " & _
                                            " From " & TABLE & "_Header SH Where Account='" & SqlText(TAccount.Tag) & "' Order By DBO.RemoveChar (VNO) Desc")

        ElseIf C = "Unit" Then
            ' Unit lookup lists price-list rows for the product ID stored in the Product cell's
            ' Tag, filtered by unit name containing the typed text.
            CGrid.DataSource = Get_Datatable("Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") ID,(Select Name From Master_Unit Where ID=P.Unit) As Name,Qty,DiscountRate,Purchaserate ,MRPRate,Salesrate " & _
                                            " From  Master_Pricelist P Where ProductName ='" & SqlText(PGrid.CurrentRow.Cells("Product").Tag) & "' And (Select Name From Master_Unit Where ID=P.Unit) LIKE '%" & SqlText(PGrid.CurrentRow.Cells(C).Value) & "%' Order By Name ")
            If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
        ElseIf C = "TAX" Then
            ' Tax accounts are those with AccountType 50. The CTE keeps up to TOPSEARCH names
            ' containing the text. The first SELECT returns those starting with it and the second
            ' returns the rest, joined by UNION ALL. For input "VAT", "VAT 5%" comes from the
            ' first part and "Input VAT" from the second.
            CGrid.DataSource = Get_Datatable("With T As (Select TOP(" & MAINFORM.GENERAL_OPTIONS_1("TOPSEARCH") & ") ROW_NUMBER () Over (Order By Name) as TID, ID,Name,TaxRate From Master_Account Where AccountType=50 And Name Like '%" & SqlText(PGrid.CurrentRow.Cells(C).Value) & "%' ) " & _
                                             "Select ID,Name,TaxRate From T Where Name Like '" & SqlText(PGrid.CurrentRow.Cells(C).Value) & "%' " & _
                                             "Union All " & _
                                             "Select ID,Name,TaxRate From T Where ID Not In (Select ID From T Where Name Like '" & SqlText(PGrid.CurrentRow.Cells(C).Value) & "%')")
            If Not CGrid.DataSource Is Nothing Then CGrid.Columns("ID").Visible = False
        Else
            ' Columns without a lookup leave CGrid with no columns.
            CGrid.Columns.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Handles Enter-as-Tab navigation and Ctrl shortcuts, then records this form as the current
    ''' purchase grid form.
    ''' </summary>
    Private Sub Master_Purchase_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown


        If e.KeyCode = Keys.Enter Then
            If TAB_Enter_By = False Then
                ' Enter moves focus with a Tab only when TAB_Enter_By is False and HeaderIn is
                ' False.
                If HeaderIn = False Then SendKeys.Send("{TAB }")
            End If

        End If

        Dim CTRL As Boolean = False
        CTRL = My.Computer.Keyboard.CtrlKeyDown

        ' Ctrl+U picks a user name and stores its Master_User id in BTN_Local_UserID.Tag.
        If e.KeyCode = Keys.U And CTRL Then
            Dim UserSearch As New Logon_Search : UserSearch.Tag = "Username"
            If UserSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
                BTN_Local_UserID.Text = UserSearch.SEARCHTXT.Text
                BTN_Local_UserID.Tag = SingleInteger("select id from Master_User where name='" & SqlText(UserSearch.SEARCHTXT.Text) & "'", False)
            End If
            UserSearch.Dispose()
        End If

        ' Ctrl+K works the same way for the company, using Master_Company.
        If e.KeyCode = Keys.K And CTRL Then
            Dim CompanySearch As New Logon_Search : CompanySearch.Tag = "Companyname"
            If CompanySearch.ShowDialog = Windows.Forms.DialogResult.OK Then
                BTN_Local_CompanyID.Text = CompanySearch.SEARCHTXT.Text
                BTN_Local_CompanyID.Tag = SingleInteger("select id from Master_Company where name='" & SqlText(CompanySearch.SEARCHTXT.Text) & "'", False)
            End If
            CompanySearch.Dispose()
        End If

        ' BTNSave_Click serves both save and print, and the sender's Name tells it which one is
        ' wanted.
        If e.KeyCode = Keys.S And CTRL Then sender.Name = "BTNSave" : BTNSave_Click(sender, e)
        ' And binds tighter than Or, so printing fires on Ctrl+P or on the configured PRINTKEY,
        ' whose name is compared case-insensitively, with no Ctrl needed.
        If e.KeyCode = Keys.P And CTRL _
        Or MAINFORM.GENERAL_OPTIONS_1("PRINTKEY").ToString.ToUpper = e.KeyCode.ToString.ToUpper Then sender.Name = "BTNPrint" : BTNSave_Click(sender, e)
        If e.KeyCode = Keys.R And CTRL Then RePrintToolStripButton1_Click(sender, e)
        ' Because this runs after the dialog blocks above, Ctrl+U and Ctrl+K also start a new
        ' voucher once the user or company has been chosen.
        If (e.KeyCode = Keys.N Or e.KeyCode = Keys.U Or e.KeyCode = Keys.K) And CTRL Then NewSales_Click(sender, e, True, False)
        If e.KeyCode = Keys.E And CTRL Then EditToolStripButton_Click(sender, e)
        If e.KeyCode = Keys.D And CTRL Then DELETEStripButton1_Click(sender, e)
        ' Ctrl+H opens the voucher search only while BTNSearch is enabled.
        If e.KeyCode = Keys.H And CTRL And BTNSearch.Enabled Then BTNSearch_Click(sender, e, "")
        If e.KeyCode = Keys.T And CTRL Then SaveTemplate_Click(sender, e)
        If e.KeyCode = Keys.X And CTRL Then BTNOrder_Click(sender, e, "order")
        If e.KeyCode = Keys.Y And CTRL Then BTNOrder_Click(sender, e, "delivery")
        If e.KeyCode = Keys.G And CTRL Then BTNNetcharges_Click(sender, e)
        KeyChar(e.KeyCode)
        MAINFORM.Current_Grid_Form = "PURCHASE"
        MAINFORM.PurchaseFNO = Me.Tag
        ' Reset on every key so the Enter-to-Tab behaviour is suppressed for at most one key
        ' press.
        TAB_Enter_By = False
    End Sub

    ''' <summary>
    ''' Opens the charges dialog, seeded with the pending charge string or, if that is empty, with
    ''' the string rebuilt from saved rows. On OK it rebuilds the pending string.
    ''' </summary>
    Private Sub BTNNetcharges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNNetcharges.Click
        Dim ChargesDialog As New MASTER_NETCHARGES
        ChargesDialog.TVNo.Text = TInvoice.Text
        ChargesDialog.Tag = SalesType.Text
        ChargesDialog.NetchargeLBL.AccessibleDescription = If(NetchargeLBL.AccessibleDescription <> "", NetchargeLBL.AccessibleDescription, Load_Netcharges())
        If ChargesDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            NetchargeLBL.AccessibleDescription = ""
            ' RowCount - 2 skips the grid's new-row placeholder. Each row becomes nine
            ' backtick-separated fields ended by a tilde, e.g. "add`12`50`a`b`c`d`e`f~", with the
            ' account id taken from the Account cell's Tag.
            For M As Integer = 0 To ChargesDialog.DGV.RowCount - 2
                NetchargeLBL.AccessibleDescription &= ChargesDialog.DGV.Rows(M).Cells("type").Value & "`" & ChargesDialog.DGV.Rows(M).Cells("Account").Tag & "`" & ChargesDialog.DGV.Rows(M).Cells("Amount").Value & "`" & ChargesDialog.DGV.Rows(M).Cells("Remarks1").Value & "`" & ChargesDialog.DGV.Rows(M).Cells("Remarks2").Value & "`" & ChargesDialog.DGV.Rows(M).Cells("Remarks3").Value & "`" & ChargesDialog.DGV.Rows(M).Cells("Remarks4").Value & "`" & ChargesDialog.DGV.Rows(M).Cells("Remarks5").Value & "`" & ChargesDialog.DGV.Rows(M).Cells("Remarks6").Value & "~"
            Next
            ' The dialog's total is copied with Val, so non-numeric text becomes 0, and then
            ' Summations("") is called with it in place.
            NetchargeLBL.Text = Val(ChargesDialog.NetchargeLBL.Text)
            Summations("")
        End If
        ChargesDialog.Close()
        ChargesDialog.Dispose()
    End Sub

    ''' <summary>
    ''' Replaces the voucher's Netcharges_Body rows with the pending charge string, all within one
    ''' Begin_Save/End_Save pair.
    ''' </summary>
    Public Sub Save_Netcharges(ByVal acttype As Integer)
        Dim Saved As Boolean = True
        Try
            Begin_Save()

            If Not NetchargeLBL.AccessibleDescription = "" Then
                ' Existing rows for the voucher are deleted before inserting, so saving twice does
                ' not duplicate charges.
                Cmd_Execute("Delete from Netcharges_Body Where VNo='" & SqlText(TInvoice.Text) & "'")

                Dim Query0 As String = " Insert Into Netcharges_Body(VNo,Contra,Account,Type,Debit,Credit,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6,Date)"
                ' The string ends with "~", so the final empty split element is skipped by the
                ' Length - 2 bound.
                For M As Integer = 0 To NetchargeLBL.AccessibleDescription.Split("~").Length - 2

                    Dim Query As String
                    Query = " Values ('" & SqlText(TInvoice.Text) & "','" & SqlText(SalesType.Tag) & "'"
                    Dim ChargeFields As String() = NetchargeLBL.AccessibleDescription.Split("~")(M).Split("`")

                    ' Field 1 (account id) fills Account and field 0 (add/less) fills Type, while
                    ' Contra comes from SalesType.Tag.
                    Query &= ",'" & SqlText(ChargeFields(1)) & "','" & SqlText(ChargeFields(0)) & "'"

                    ' For purchase returns, "add" charges go to Credit and everything else goes to
                    ' Debit. For other tables, "less" goes to Credit and everything else to Debit.
                    ' Example: a purchase with "less" and amount 50 gives Debit 0 and Credit 50.
                    If TABLE.ToLower = "purchasereturn" Then
                        If ChargeFields(0).ToLower = "add" Then
                            Query &= ",'0'"
                            Query &= ",'" & SqlText(ChargeFields(2)) & "'"
                        Else
                            Query &= ",'" & SqlText(ChargeFields(2)) & "'"
                            Query &= ",'0'"
                        End If

                    Else
                        If ChargeFields(0).ToLower = "less" Then
                            Query &= ",'0'"
                            Query &= ",'" & SqlText(ChargeFields(2)) & "'"
                        Else
                            Query &= ",'" & SqlText(ChargeFields(2)) & "'"
                            Query &= ",'0'"
                        End If
                    End If
                    ' Amount always holds the unsigned figure. With the nine fields the dialog
                    ' writes, V runs 3 to 8 and adds the six remarks.
                    Query &= ",'" & SqlText(ChargeFields(2)) & "'"
                    For V As Integer = 3 To ChargeFields.Length - 1
                        Query &= ",'" & SqlText(ChargeFields(V)) & "'"
                    Next
                    ' The date is written as MM/dd/yyyy text.
                    Query &= ",'" & Format(TDate.Value, "MM/dd/yyyy") & "'"
                    ' Any failed insert sets Saved to False for good, so End_Save receives False
                    ' if even one row failed.
                    Saved = Cmd_Execute(Query0 & Query & ")") And Saved
                Next
            Else : Cmd_Execute("Delete from Netcharges_Body Where VNo='" & SqlText(TInvoice.Text) & "'")
            End If
            ' The pending string is cleared only after a successful End_Save, so a failed save
            ' keeps it for another attempt.
            If Not End_Save(Saved) Then MsgBox(TInvoice.Text & " net charges storing failed, please check the error") : Exit Sub
            NetchargeLBL.AccessibleDescription = ""
        Catch ex As Exception
            ' An exception passes False to End_Save and shows the same failure message.
            End_Save(False)
            MsgBox(TInvoice.Text & " net charges storing failed, please check the error")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the charge string from saved rows, with each column value followed by a backtick
    ''' and each row by a tilde.
    ''' </summary>
    Public Function Load_Netcharges() As String
        Load_Netcharges = ""
        Try
            Dim Charges As New DataTable
            Charges = Get_Datatable("Select Type,Account,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6 From Netcharges_Body Where Vno='" & SqlText(TInvoice.Text) & "'")
            For M As Integer = 0 To Charges.Rows.Count - 1
                For v As Integer = 0 To Charges.Columns.Count - 1
                    Load_Netcharges &= Charges.Rows(M)(v) & "`"
                Next
                Load_Netcharges &= "~"
            Next
            ' With no saved rows it returns the form's current pending string instead of an empty
            ' one.
            If Charges.Rows.Count = 0 Then Return NetchargeLBL.AccessibleDescription
        Catch ex As Exception
        Finally
        End Try
        ' If the query or concatenation throws, whatever was appended before the failure is
        ' returned.
        Return Load_Netcharges
    End Function

    ''' <summary>
    ''' On Enter, with manual voucher numbers enabled for PURCHASE only, an existing number is
    ''' rejected and a prefix ending in "-" is expanded to the next free number.
    ''' </summary>
    Private Sub TInvoice_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TInvoice.KeyDown
        If e.KeyCode = Keys.Enter Then
            If MAINFORM.GENERAL_OPTIONS_1("PURCHASE_MANUAL_VNO") = 1 And TABLE = "PURCHASE" Then
                If SingleString("SELECT COUNT(*) FROM " & TABLE & "_HEADER WHERE VNO='" & SqlText(TInvoice.Text) & "'") > 0 Then
                    MsgBox("ALREADY EXIST") : TInvoice.Focus() : Exit Sub
                Else
                    Try
                        If TInvoice.Text.Length > 1 Then
                            If TInvoice.Text.Substring(TInvoice.Text.Length - 1) = "-" Then
                                ' The prefix is stripped from each matching VNO, the remainder is
                                ' cast to BIGINT, and the maximum plus 1 is appended. Given P-7
                                ' and P-12, "P-" becomes "P-13".
                                Dim S As String = SingleString("SELECT '" & SqlText(TInvoice.Text) & "'+CONVERT(NVARCHAR(50),MAX(CONVERT(BIGINT,REPLACE(VNO,'" & SqlText(TInvoice.Text) & "','')))+1) FROM " & TABLE & "_HEADER WHERE VNO LIKE '" & SqlText(TInvoice.Text) & "%'")
                                ' An empty result leaves the typed text unchanged.
                                If Not S = "" Then TInvoice.Text = S
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' The empty Catch above means a remainder that will not convert to BIGINT
                    ' leaves the text as typed.
                    If TInvoice.Text = "" Then TInvoice.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the template settings after the settings dialog is confirmed with OK.
    ''' </summary>
    Private Sub BTN_TEMP_SETTINGS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TEMP_SETTINGS.Click
        If TEMP_SETTINGS.ShowDialog = Windows.Forms.DialogResult.OK Then
            Load_Tempsettings()
        End If
    End Sub
    ''' <summary>
    ''' Reads TEMP_SETTINGS.TXT from the startup folder, written as "KEY,value;" pairs. The trailing
    ''' ";" makes the last split element empty, so the loop stops at Length - 2.
    ''' </summary>
    Public Sub Load_Tempsettings()
        Try
            Dim str As String
            Dim stname As String
            Dim objReader As New StreamReader(Application.StartupPath & "\TEMP_SETTINGS.TXT")

            stname = objReader.ReadToEnd()

            If stname Is Nothing Then
                Exit Sub
            Else
                str = stname
            End If
            Dim STRARR As String() = str.Split(";")
            For M As Integer = 0 To STRARR.Length - 2
                Dim RV() As String = STRARR(M).Split(",")
                If RV(0) = "BENEFIT_SEARCH" Then
                    BENEFIT_SEARCH = Val(RV(1))
                    ' The BENEFIT column is shown only when both the file and General_Settings
                    ' enable benefit search.
                    If BENEFIT_SEARCH = 1 And SingleInteger("SELECT COUNT(*) " & _
                                  " FROM General_Settings " & _
                                  " WHERE Description ='BENEFIT_SEARCH' AND VALUE1=1", False) = 1 Then BENEFIT.Visible = True Else BENEFIT.Visible = False
                ElseIf RV(0) = "DIRECT_GRID_FOCUS" Then
                    ' Val turns a missing or non-numeric value into 0.
                    DIRECT_GRID_FOCUS = Val(RV(1))
                End If
            Next
            ' Any error, such as a missing file, is swallowed and the earlier settings stay in
            ' force.
            objReader.Close()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub BTN_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Refresh.Click
        ' Refresh reruns the form's Load handler rather than reloading only part of the form.
        Master_Purchase_Load(sender, e)
    End Sub

    Private Sub BTNSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs, Optional ByVal Search As String = "") Handles BTNSearch.Click

        ' Search is allowed only when the grid holds just its new-row placeholder, so entered
        ' items are not overwritten.
        If Not PGrid.RowCount = 1 Then
            MsgBox("Please Cancel/Save Records...")
            Exit Sub
        End If

        Using DIALOG As New SEARCHDIALOG
            DIALOG.Table_Name = TABLE & "_HEADER"
            DIALOG.Tag = "INVOICE" : DIALOG.AccessibleDescription = Search
            If DIALOG.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The chosen voucher number goes to Goto_Edit through AccessibleDescription, with
                ' AccessibleName and Mode set to VIEW during the call. AccessibleName is cleared
                ' afterwards, but Mode stays VIEW.
                Me.AccessibleName = "VIEW"
                Mode = "VIEW"
                Me.AccessibleDescription = DIALOG.SEARCHTXT.Text
                Goto_Edit(sender, e)
                Me.AccessibleName = ""
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Hovering over the grid clears HeaderIn and registers this form's Tag with MAINFORM as the
    ''' current grid form.
    ''' </summary>
    Private Sub PGrid_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PGrid.MouseEnter
        HeaderIn = False
        MAINFORM.Current_Grid_Form = "PURCHASE"
        MAINFORM.SalesFNO = Me.Tag
    End Sub
End Class

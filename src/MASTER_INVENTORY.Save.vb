Partial Public Class MASTER_INVENTORY
    Inherits System.Windows.Forms.Form

    ' The header fields as the template names them (the box is "T" + field, its panel "P" + field,
    ' its label "L" + field).
    Private ReadOnly Header_Fields() As String = {"Date", "Account", "Pricelist", "Doctor", "Patient", "Towardsvno", "Invoice", "Salesman", "BatchNo", "Quantity", "Rate", "MRP", "Discount"}

    ' The date the voucher keeps while dates are locked (see TDate_ValueChanged).
    Private Voucher_Date As Date = Today

    Private Sub MASTER_INVENTORY_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If MAINFORM.Usertype.Text <> "ADMIN" And Val(MAINFORM.GENERAL_OPTIONS_1("DISABLE_SEARCH_EXCEPT_ADMIN") & "") = 1 Then BTNSearch.Enabled = False
        BTN_Local_UserID.Tag = Val(MAINFORM.Username.Tag) : BTN_Local_UserID.Text = MAINFORM.Username.Text
        PGrid.AllowUserToAddRows = True : FRMCLOSED = False
        ' The row menu deletes a line; on a product cell it opens the product instead.
        PGrid.ContextMenuStrip = CMS : Product.ContextMenuStrip = Goto_CMS
        ' The salesman lookup's extra condition ("group" standing for the line's product): none.
        Salesman.Tag = ""
        For Each Field As String In Header_Fields
            HeaderControls("P" & Field) = Controls.Find("P" & Field, True)(0)
            HeaderControls("L" & Field) = Controls.Find("L" & Field, True)(0)
        Next
        Template()
        Load_Tempsettings()
        PGrid.RowTemplate.Height = MAINFORM.GENERAL_OPTIONS_1("GRID_ROW_HEIGHT")
        ' The lines' font (GRIDBODYFONT "name,size,style"), which marks a line's loss of sale or
        ' negative stock by its style.
        Dim Body() As String = (MAINFORM.GENERAL_OPTIONS_1("GRIDBODYFONT") & "").Split(","c)
        PGrid.RowsDefaultCellStyle.Font = If(Body.Length = 3, New Font(Body(0), CSng(Val(Body(1))), CType(CInt(Val(Body(2))), FontStyle)), PGrid.Font)
        Goto_Edit(sender, e)
    End Sub

    Private Sub MASTER_INVENTORY_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If PGrid.RowCount = 1 Then
            FRMCLOSED = True
        Else
            e.Cancel = True
            MsgBox("Please data not cleared in " & Me.Text)
            PGrid.Focus()
        End If
    End Sub

    ''' <summary>A new voucher: today's date, an empty header and grid, and the next number of the voucher type.</summary>
    Private Sub NewSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal End_Of_Sales As Boolean = True) Handles BTNNew.Click
        Mode = "NEW"
        Footerclear() : HeaderClear() : CLEARINFO()
        TRate.Clear() : TMRP.Clear() : TDiscount.Clear()
        TPricelist.Text = "STANDARD" : TTowardsvno.Text = "" : ErrorLable.Text = ""
        PointsIDLbl.Text = "" : PointsInfoLBL.Text = ""
        LFullName.Text = "" : LAddress.Text = "" : LBalance.Text = "" : LCredit.Text = ""
        Voucher_Date = Today : TDate.Value = Today
        TInvoice.Text = InvoiceID(SalesType.Text, TABLE & "_Header", Val(BTN_Local_UserID.Tag), "", 0, Format(Today, "dd/MM/yy"), "")
        ENABLE("NEW")
        Set_accFOCUS("TDate", False)
    End Sub

    ''' <summary>The buttons of the mode: a loaded voucher can be edited, deleted or reprinted, else saved.</summary>
    Public Sub ENABLE(ByVal OPT As String)
        BTNSave.Visible = OPT <> "VIEW" : BTNPrint.Visible = BTNSave.Visible
        BTNEdit.Visible = OPT = "VIEW" : BTNDELETE.Visible = BTNEdit.Visible : BTNReprint.Visible = BTNEdit.Visible
        ENABLE()
    End Sub

    ''' <summary>The header and the grid take input unless a voucher is only viewed.</summary>
    Public Sub ENABLE()
        PGrid.ReadOnly = Mode = "VIEW"
        TopPNL1.Enabled = Mode <> "VIEW" : TopPNL2.Enabled = TopPNL1.Enabled
    End Sub

    ''' <summary>
    ''' With SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER a user other than ADMIN cannot change the
    ''' voucher's date, until an admin or manager password (Ctrl+I) allows it (DateChangeAllowed).
    ''' </summary>
    Private Sub TDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDate.ValueChanged
        If Mode = "VIEW" Or DateChangeAllowed Or MAINFORM.Usertype.Text = "ADMIN" Or Val(MAINFORM.GENERAL_OPTIONS_1("SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER") & "") <> 1 Then
            Voucher_Date = TDate.Value
        ElseIf TDate.Value <> Voucher_Date Then
            TDate.Value = Voucher_Date
        End If
    End Sub

    ''' <summary>
    ''' A voucher saves with each visible header lookup (party, salesman, patient, doctor) picked,
    ''' a hidden one saved empty ("Null"), and lines without errors; the first one missing takes the
    ''' focus.
    ''' </summary>
    Function Check_Relationship() As Boolean
        TPricelist.Text = TPricelist.Text.ToUpper
        For Each Box As KeyValuePair(Of TextBox, String) In {New KeyValuePair(Of TextBox, String)(TAccount, "Customer"), New KeyValuePair(Of TextBox, String)(TSalesman, "Salesman"), New KeyValuePair(Of TextBox, String)(TPatient, "Patient"), New KeyValuePair(Of TextBox, String)(TDoctor, "Doctor")}
            If Val(Box.Key.Tag & "") = 0 Or Box.Key.Text.Trim = "" Then
                If Box.Key.Visible Then
                    ErrorLable.Text = "Required " & Box.Value & "!"
                    Box.Key.Focus()
                    Return False
                End If
                Box.Key.Tag = "Null"
            End If
        Next
        For I As Integer = 0 To PGrid.Rows.Count - 2
            If PGrid.Rows(I).ErrorText <> "" Then
                MsgBox("Error In " & I + 1 & " Row.")
                Return False
            End If
        Next
        If PGrid.RowCount <= 1 Then
            MsgBox("No Rows Found")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes the voucher: its header and its lines in &lt;TABLE&gt;_Header and _Body (an edited voucher
    ''' is written again in place), its charges and points (Save_Netcharges). A new voucher takes the
    ''' next number. A cash party's bill is received in full; another keeps the receipt the cash
    ''' dialog recorded on an edit. Action tells Send_sms "insert" or "update".
    ''' </summary>
    Public Function SaveHeader() As Boolean
        Dim PartyType As Integer = CInt(Val(Get_List("Select AccountType From Master_Account Where ID=@id", "@id", CInt(Val(TAccount.Tag & ""))).FirstOrDefault & ""))
        INVOICE_BILL.Account = PartyType
        If Mode = "NEW" Then TInvoice.Text = InvoiceID(SalesType.Text, TABLE & "_Header", Val(BTN_Local_UserID.Tag), "", CInt(Val(TAccount.Tag & "")), Format(TDate.Value, "dd/MM/yy"), "")
        Dim Old As DataTable = Get_Datatable("Select CashAccount,CashReceipt From " & TABLE & "_Header Where VNo=@vno", "@vno", TInvoice.Text)
        Action = If(Old.Rows.Count = 0, "insert", "update")
        Dim Net As Decimal = CDec(Val(NetAmountLBL.Text))
        Dim Invoice As Decimal = Math.Round(Net, 0)
        Dim CashAccount As Object = DBNull.Value
        Dim CashReceipt As Decimal = 0
        If PartyType = 1 Then
            CashAccount = Tag_ID(TAccount.Tag) : CashReceipt = Invoice
        ElseIf Old.Rows.Count > 0 And Val(MAINFORM.GENERAL_OPTIONS_1("SALESCASHDIALOG") & "") = 1 Then
            CashAccount = Old.Rows(0)("CashAccount") : CashReceipt = CDec(Val(Old.Rows(0)("CashReceipt") & ""))
        End If
        ' The deletes and the inserts run as one save, so a failed insert leaves the stored voucher.
        Begin_Save()
        For Each Part As String In {"_Body", "_Header"}
            Cmd_Execute("Delete From " & TABLE & Part & " Where VNo=@vno", "@vno", TInvoice.Text)
        Next
        Dim Header As New Dictionary(Of String, Object) From {
            {"VNo", TInvoice.Text}, {"Account", Tag_ID(TAccount.Tag)}, {"Contra", Tag_ID(SalesType.Tag)}, {"Doctor", Tag_ID(TDoctor.Tag)}, {"Patient", Tag_ID(TPatient.Tag)},
            {"Salesman", Tag_ID(TSalesman.Tag)}, {"Pricelist", TPricelist.Text}, {"Date", TDate.Value.Date}, {"BillTime", Format(Now, "hh:mm tt")}, {"TowardsVNo", TTowardsvno.Text},
            {"Quantity", Val(QuantityLBL.Text)}, {"FreeProductQty", Val(FreeQuantityLBL.Text)}, {"TotalItems", Val(TotalItemLBL.Text)}, {"Tax", Val(TaxLBL.Text)}, {"Gross", Val(GrossLBL.Text)},
            {"Discount", Val(DiscountLBL.Text)}, {"Discount1", Val(DiscountLBL1.Text)}, {"PointDiscount", Val(PointDiscountLBL.Text)}, {"PointsCustomer", CInt(Val(PointsIDLbl.Tag & ""))},
            {"Netcharges", Val(NetchargeLBL.Text)}, {"NetAmount", Net}, {"InvoiceValue", Invoice}, {"RoundedPaise", Invoice - Net}, {"CashAccount", CashAccount}, {"CashReceipt", CashReceipt},
            {"Systemname", MAINFORM.Systemname.Text}, {"Username", CInt(Val(BTN_Local_UserID.Tag & ""))}, {"Company", CInt(Val(MAINFORM.CompanyName.Tag & ""))}, {"Status", If(Action = "insert", 1, 0)}}
        If Not Insert_Row(TABLE & "_Header", Header) Then End_Save(False) : MsgBox(TInvoice.Text & " storing failed, please check the error") : Return False
        For I As Integer = 0 To PGrid.RowCount - 2
            Dim R As DataGridViewRow = PGrid.Rows(I)
            ' A line pulled from a sales order, material request or delivery note keeps its number.
            Dim Ref As String = (R.Cells("OrderDeliveryVNo").Value & "").ToLower
            Dim Line As New Dictionary(Of String, Object) From {
                {"VNo", TInvoice.Text}, {"Product", Tag_ID(R.Cells("Product").Tag)}, {"BatchNo", Tag_ID(R.Cells("BatchNO").Tag)}, {"Unit", Tag_ID(R.Cells("Unit").Tag)}, {"FreeProduct", Tag_ID(R.Cells("FreeProduct").Tag)},
                {"Salesman", Tag_ID(R.Cells("Salesman").Tag)}, {"Tax", Tag_ID(R.Cells("TAX").Tag)}, {"Package", R.Cells("Package").Value & ""}, {"Pricelist", R.Cells("PRICELIST").Value & ""},
                {"Weightscale", R.Cells("Weightscale").Value & ""}, {"Remarks1", R.Cells("Remarks1").Value & ""},
                {"OrderNo", If(Ref.Contains("so"), Ref, "")}, {"MaterialNo", If(Ref.Contains("mr"), Ref, "")}, {"DeliveryNo", If(Ref.Contains("dn"), Ref, "")},
                {"Company", CInt(Val(MAINFORM.CompanyName.Tag & ""))}, {"Systemname", MAINFORM.Systemname.Text}, {"Username", CInt(Val(BTN_Local_UserID.Tag & ""))}}
            For Each Column As String In {"SalesRate", "MRPRate", "PurchaseRate", "Gross", "Quantity", "UnitQty", "FreeProductQty", "DiscountRate", "DiscountAmount", "TaxAmount", "NetAmount", "Variance", "Weight", "Inclrate", "othercostrate1", "othercostrate2", "othercostamount1", "othercostamount2"}
                Line(Column) = CDec(Val(R.Cells(Column).Value & ""))
            Next
            If Not Insert_Row(TABLE & "_Body", Line) Then
                Cmd_Execute("Delete From " & TABLE & "_Header Where VNo=@vno", "@vno", TInvoice.Text)
                End_Save(False)
                MsgBox(TInvoice.Text & " failed, please check the error")
                Return False
            End If
        Next
        If Not End_Save(True) Then MsgBox(TInvoice.Text & " failed, please check the error") : Return False
        Save_Netcharges(PartyType)
        Return True
    End Function

    ''' <summary>An ID kept in a Tag as saved: Null for none (0, "Null", empty).</summary>
    Private Shared Function Tag_ID(ByVal Tag As Object) As Object
        If Val(Tag & "") = 0 Then Return DBNull.Value
        Return CInt(Val(Tag & ""))
    End Function

    ''' <summary>Inserts a row of Values (column, value) into Table; False when it is refused.</summary>
    Private Shared Function Insert_Row(ByVal Table As String, ByVal Values As Dictionary(Of String, Object)) As Boolean
        Dim Parameters As New List(Of Object)
        For Each Value As KeyValuePair(Of String, Object) In Values
            Parameters.Add("@" & Value.Key) : Parameters.Add(Value.Value)
        Next
        Return Cmd_Execute("Insert Into " & Table & " (" & String.Join(",", Values.Keys) & ") Values (@" & String.Join(",@", Values.Keys) & ")", Parameters.ToArray)
    End Function

    ''' <summary>Empties row RN, its values, IDs and error, for an item to be read into it.</summary>
    Sub Grid_Row_Clear(ByVal RN As Integer)
        For Each C As DataGridViewCell In PGrid.Rows(RN).Cells
            C.Value = Nothing : C.Tag = Nothing : C.ToolTipText = "" : C.ErrorText = ""
        Next
        PGrid.Rows(RN).Tag = Nothing : PGrid.Rows(RN).ErrorText = ""
    End Sub

    ''' <summary>
    ''' The line of a product already in the grid: "ExistQty" gives its row (10001 for none), "Qty"
    ''' and "FQty" QTY added to its quantity or free quantity, "" QTY.
    ''' </summary>
    Function PRODUCTEXIST(ByVal ProductID As Integer, ByVal QTY As Double, ByVal TYPE As String) As Double
        Return Line_Exist("Product", ProductID, QTY, TYPE)
    End Function

    ''' <summary>As PRODUCTEXIST, for the line of a batch.</summary>
    Function BATCHEXIST(ByVal BatchNo As Integer, ByVal QTY As Double, ByVal TYPE As String) As Double
        Return Line_Exist("BatchNO", BatchNo, QTY, TYPE)
    End Function

    Private Function Line_Exist(ByVal Column As String, ByVal ID As Integer, ByVal QTY As Double, ByVal TYPE As String) As Double
        Dim Found As DataGridViewRow = PGrid.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(R) Not R.IsNewRow AndAlso Val(R.Cells(Column).Tag & "") = ID)
        Select Case TYPE
            Case "ExistQty" : Return If(Found Is Nothing, 10001, Found.Index)
            Case "Qty" : If Found IsNot Nothing Then QTY += Val(Found.Cells("Quantity").Value & "")
            Case "FQty" : If Found IsNot Nothing Then QTY += Val(Found.Cells("FreeProductQty").Value & "")
        End Select
        Return QTY
    End Function

End Class

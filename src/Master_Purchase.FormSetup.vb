Partial Public Class Master_Purchase
    Inherits System.Windows.Forms.Form

    ' The header fields as the template names them (the box is "T" + field, its panel "P" + field,
    ' its label "L" + field).
    Private ReadOnly Header_Fields() As String = {"Date", "Account", "Pricelist", "Doctor", "Patient", "Towardsvno", "Invoice", "Salesman", "BatchNo", "Quantity", "Rate", "MRP", "Discount"}

    Private Sub Master_Purchase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If MAINFORM.Usertype.Text <> "ADMIN" Then
                If MAINFORM.GENERAL_OPTIONS_1("DISABLE_SEARCH_EXCEPT_ADMIN") = 1 Then BTNSearch.Enabled = False
            End If
        Catch ex As Exception
        End Try
        BTN_Local_UserID.Tag = Val(MAINFORM.Username.Tag) : BTN_Local_UserID.Text = MAINFORM.Username.Text
        BTN_Local_CompanyID.Tag = Val(MAINFORM.CompanyName.Tag) : BTN_Local_CompanyID.Text = MAINFORM.CompanyName.Text
        PGrid.AllowUserToAddRows = True : FRMCLOSED = False
        ' The template's header part sizes, shows and names these panels and labels.
        For Each Field As String In Header_Fields
            HeaderControls("P" & Field) = Controls.Find("P" & Field, True)(0)
            HeaderControls("L" & Field) = Controls.Find("L" & Field, True)(0)
        Next
        Template()
        Load_Tempsettings()
        PGrid.RowTemplate.Height = MAINFORM.GENERAL_OPTIONS_1("GRID_ROW_HEIGHT")
        Goto_Edit(sender, e)
    End Sub

    Private Sub Master_Purchase_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If PGrid.RowCount = 1 Then
            FRMCLOSED = True
        Else
            e.Cancel = True
            MsgBox("Please data not cleared in " & Me.Text)
            PGrid.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A new voucher: today's date, an empty header and grid, and the next number of the voucher
    ''' type; none when the number is typed (ManualVNo, or the option PURCHASE_MANUAL_VNO for a
    ''' purchase), which TInvoice's Enter checks.
    ''' </summary>
    Private Sub NewSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal End_Of_Sales As Boolean = True, Optional ByVal ManualVNo As Boolean = False) Handles BTNNew.Click
        Mode = "NEW"
        Footerclear()
        HeaderClear()
        CLEARINFO()
        TRate.Clear() : TMRP.Clear() : TDiscount.Clear()
        TPricelist.Text = "" : TTowardsvno.Text = "" : BTNGrnvoucher.Text = "" : EstNetamountLBL.Text = 0
        LFullName.Text = "" : LAddress.Text = "" : LBalance.Text = "" : LCredit.Text = ""
        TDate.Value = Today
        If MAINFORM.GENERAL_OPTIONS_1("PURCHASE_MANUAL_VNO") = 1 And TABLE = "PURCHASE" Then ManualVNo = True
        If ManualVNo Then TInvoice.Text = "" Else TInvoice.Text = InvoiceID(SalesType.Text, TABLE & "_Header", "", "", 0, "", "")
        TInvoice.Enabled = ManualVNo
        ENABLE("NEW")
        Set_accFOCUS(If(ManualVNo, "TInvoice", "TDate"), False)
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
    ''' A line's amounts from its quantity (times its weight for a weighed product) and purchase
    ''' rate: the discount is DiscountRate % of the gross, the tax the rate in TAXAmount.Tag on the
    ''' gross less the discount (on the gross with VATTYPE GROSS), and Inclrate the net a unit.
    ''' </summary>
    Public Sub RowSummations(ByVal RN As Integer, Optional ByVal Sender As String = "")
        Try
            Dim R As DataGridViewRow = PGrid.Rows(RN)
            Dim Qty As Decimal = Val(R.Cells("Quantity").Value & "")
            R.Cells("UnitQty").Value = Qty * Val(R.Cells("UnitQty").Tag & "")
            If Val(R.Cells("Weightscale").Tag & "") = 1 Then Qty *= Val(R.Cells("Weight").Value & "")
            Dim Gross As Decimal = Math.Round(Qty * Val(R.Cells("PurchaseRate").Value & ""), 2)
            Dim Disc As Decimal = Math.Round(Gross * Val(R.Cells("DiscountRate").Value & "") / 100, 2)
            Dim Taxable As Decimal = If(MAINFORM.GENERAL_OPTIONS_1("VATTYPE") = "GROSS", Gross, Gross - Disc)
            Dim Tax As Decimal = Math.Round(Taxable * Val(R.Cells("TAXAmount").Tag & "") / 100, 2)
            R.Cells("Gross").Value = Gross
            R.Cells("DiscountAmount").Value = Disc
            R.Cells("TAXAmount").Value = Tax
            R.Cells("NetAmount").Value = Gross - Disc + Tax
            If Qty <> 0 Then R.Cells("Inclrate").Value = Math.Round((Gross - Disc + Tax) / Qty, 2)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The voucher's totals from its lines; the net amount adds the net charges.</summary>
    Public Sub Summations(Optional ByVal actionFrom As String = "")
        Try
            Dim Lines As List(Of DataGridViewRow) = PGrid.Rows.Cast(Of DataGridViewRow).Where(Function(R) Not R.IsNewRow).ToList
            Dim Total As Func(Of String, Decimal) = Function(Column) Lines.Sum(Function(R) CDec(Val(R.Cells(Column).Value & "")))
            GrossLBL.Text = Total("Gross")
            TaxLBL.Text = Total("TAXAmount")
            DiscountLBL.Text = Total("DiscountAmount")
            QuantityLBL.Text = Total("Quantity")
            FreeQuantityLBL.Text = Total("FreeProductQty")
            UnitqtyLBL.Text = Total("UnitQty")
            WeightLBL.Text = Total("Weight")
            TotalItemLBL.Text = Lines.Count
            NetAmountLBL.Text = Total("NetAmount") + Val(NetchargeLBL.Text)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Marks a line without quantity, product, batch (for a product with batches), weight (for a
    ''' weighed product) or unit; Check_Relationship saves no voucher with a marked line.
    ''' </summary>
    Public Sub Check_Error_Grid(ByVal RowIndex As Integer)
        Dim R As DataGridViewRow = PGrid.Rows(RowIndex)
        Dim DESC As String = ""
        If Val(R.Cells("Quantity").Value & "") = 0 Then DESC &= "Qty;"
        If Val(R.Cells("Product").Tag & "") = 0 Then DESC &= "Product;"
        If Val(R.Tag & "") = 1 And Val(R.Cells("BatchNO").Tag & "") = 0 Then DESC &= "BatchNO;"
        If Val(R.Cells("Weightscale").Tag & "") = 1 And Val(R.Cells("Weight").Value & "") <= 0 Then DESC &= "weight;"
        If Val(R.Cells("Unit").Tag & "") = 0 Then DESC &= "Unit;"
        R.ErrorText = If(DESC = "", "", "Error: " & DESC)
    End Sub

    ''' <summary>
    ''' A voucher saves with a party picked (none when the template hides it), lines and no marked
    ''' line; without a party the party box takes the focus.
    ''' </summary>
    Public Function Check_Relationship() As Boolean
        If Val(TAccount.Tag & "") = 0 Or TAccount.Text.Trim = "" Then
            If Not PAccount.Visible Then
                TAccount.Tag = "Null"
            Else
                TAccount.Focus()
                Return False
            End If
        End If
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
    ''' The IDs a body row is saved with: Null for no free product or batch (written bare), and
    ''' for no tax the zero-rate tax (written quoted, so a number).
    ''' </summary>
    Public Sub AssignInfo(ByVal I As Integer)
        Dim R As DataGridViewRow = PGrid.Rows(I)
        For Each Column As String In {"FreeProduct", "BatchNO"}
            If Val(R.Cells(Column).Tag & "") = 0 Then R.Cells(Column).Tag = "Null"
        Next
        If Val(R.Cells("TAX").Tag & "") = 0 Then R.Cells("TAX").Tag = SingleInteger("SELECT Min(ID) FROM MASTER_account WHERE accounttype=50 AND TAXRATE=0", False)
        If IsDBNull(R.Cells("FreeProductQty").Value) Then R.Cells("FreeProductQty").Value = 0
    End Sub

    ''' <summary>Empties row RN, its values, IDs and error, for an item to be read into it.</summary>
    Sub Grid_Row_Clear(ByVal RN As Integer)
        For Each C As DataGridViewCell In PGrid.Rows(RN).Cells
            C.Value = Nothing : C.Tag = Nothing : C.ToolTipText = ""
        Next
        PGrid.Rows(RN).ErrorText = ""
    End Sub

    ''' <summary>As MASTER_INVENTORY's: a purchase takes stock in, so no item is refused for its stock.</summary>
    Public Function NEGATIVESTOCK(ByVal TABLE As String, ByVal STOCKID As Integer) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The line of a product already in the grid: "ExistQty" gives its row (10001 for none), "Qty"
    ''' and "FQty" QTY added to its quantity or free quantity.
    ''' </summary>
    Function PRODUCTEXIST(ByVal ProductID As Integer, ByVal QTY As Double, ByVal TYPE As String) As Double
        Dim Found As DataGridViewRow = PGrid.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(R) Not R.IsNewRow AndAlso Val(R.Cells("Product").Tag & "") = ProductID)
        Select Case TYPE
            Case "ExistQty" : Return If(Found Is Nothing, 10001, Found.Index)
            Case "Qty" : If Found IsNot Nothing Then QTY += Val(Found.Cells("Quantity").Value & "")
            Case "FQty" : If Found IsNot Nothing Then QTY += Val(Found.Cells("FreeProductQty").Value & "")
        End Select
        Return QTY
    End Function

End Class

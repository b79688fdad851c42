' Fills one row of the sales grid PGrid from a batch ID. The batch is read from Master_BatchList
' together with its product and its size, style, colour and pattern names, and the row gets
' quantity, unit, rate, tax, free product and warning styling. When called with "Textbox" the row
' is chosen through BATCHEXIST, which can merge into an existing row; when called with "Grid" the
' current row is overwritten. The method finishes by recalculating the row and the grand totals,
' clearing the entry fields and checking the row. NEGATIVESTOCK returns True without reading its
' arguments.
Partial Public Class MASTER_INVENTORY
    Inherits System.Windows.Forms.Form

#Region "FORM BASED"

    Public Sub Grid_Row_BatchAdd_Only(ByVal BatchValue As String, ByVal Indexfrom As String)
        Try
            ' An empty batch value, or a batch ID with no match, leaves the grid untouched.
            If BatchValue = "" Then Exit Sub
            DT = Get_Datatable("Select B.ID as BatchID,B.Product,P.Name,P.Parent,B.Package,B.BatchNO,IsNull(B.Discount,0) As Discount,B.MRP,B.SalesRate,IsNull(B.SalesRate1,0) As SalesRate1,IsNull(B.SalesRate2,0) As SalesRate2,IsNull(B.SalesRate3,0) As SalesRate3,IsNull(B.STax,0) As STax,B.PurchaseRate,B.Code,B.FreeProduct,(Select Name From Master_Product Where ID=B.FreeProduct) AS FreeProductName,IsNull((Select Name From Master_Size Where ID=B.Size),'') AS BSize,IsNull((Select Name From Master_Style Where ID=B.Style),'') AS BStyle,IsNull((Select Name From Master_Color Where ID=B.Color),'') AS BColor,IsNull((Select Name From Master_Pattern Where ID=B.Pattern),'') AS BPattern,IsNull(B.FreeProductQty,0) As FreeProductQty From Master_BatchList B Left Join Master_Product P On B.Product=P.ID Where B.ID Like  '" & BatchValue.Replace("'", "''") & "' ")
            If DT.Rows.Count = 0 Then Exit Sub
            Dim VQTY As Double
            Dim INS As Integer = 0
            If Indexfrom = "Textbox" Then
                ' BATCHEXIST picks the target row for this batch; a result of 10001 makes the code
                ' add a new row instead.
                INS = CInt(BATCHEXIST(CInt(DT.Rows(0).Item("BatchID")), 0, "ExistQty"))
                If INS = 10001 Then
                    PGrid.Rows.Add()
                    ' After Add, the index is the second-to-last row; e.g. 3 rows become 4 and INS
                    ' is 2.
                    INS = PGrid.Rows.Count - 2
                End If
                TBatchNo.Clear()
                VQTY = 0
                ' The quantity defaults to 1 when the box is hidden or its text reads as zero or
                ' non-numeric.
                If Val(TQuantity.Text) = 0 Or TQuantity.Visible = False Then VQTY = 1 Else VQTY = Val(TQuantity.Text)
                PGrid.Rows(INS).Cells("Quantity").Value = BATCHEXIST(CInt(DT.Rows(0).Item("BatchID")), VQTY, "Qty")
                ' The batch's free quantity is passed through BATCHEXIST and written back into DT,
                ' so the FreeProductQty cells below use the adjusted figure.
                DT.Rows(0).Item("FreeProductQty") = BATCHEXIST(CInt(DT.Rows(0).Item("BatchID")), Val(DT.Rows(0).Item("FreeProductQty")), "FQty")
            ElseIf Indexfrom = "Grid" Then
                ' Grid mode overwrites the current row directly, with no merge check through
                ' BATCHEXIST.
                INS = PGrid.CurrentRow.Index
                If Val(TQuantity.Text) = 0 Or TQuantity.Visible = False Then PGrid.Rows(INS).Cells("Quantity").Value = 1 Else PGrid.Rows(INS).Cells("Quantity").Value = Val(TQuantity.Text)
            End If
            ' Product.Tag holds the product ID, and the price list queries below key on it.
            PGrid.Rows(INS).Cells("Product").Tag = DT.Rows(0).Item("Product")
            PGrid.CurrentCell = PGrid.Rows(INS).Cells("Product")
            PGrid.Rows(INS).Cells("BALANCEQTY").Value = SingleDouble("Select Quantity From Master_Batchlist Where ID='" & DT.Rows(0).Item("BatchID") & "'")  '--TO DISPLAY BALANCE QTY
            PGrid.Rows(INS).Cells("Weightscale").Tag = SingleDouble("Select Weightscale From Master_Product Where ID='" & DT.Rows(0).Item("Product") & "'")
            PGrid.Rows(INS).Cells("Company").Value = DT.Rows(0).Item("Parent")
            PGrid.Rows(INS).Cells("Product").Value = DT.Rows(0).Item("Name")
            PGrid.Rows(INS).Cells("Package").Value = DT.Rows(0).Item("Package")
            PGrid.Rows(INS).Cells("BatchNO").Value = DT.Rows(0).Item("BatchNO")
            PGrid.Rows(INS).Cells("BatchNO").Tag = DT.Rows(0).Item("BatchID")
            PGrid.Rows(INS).Tag = SingleInteger("Select Batch From Master_Product Where ID='" & DT.Rows(0).Item("Product") & "'", False)
            Dim UNITQTY As Integer
            Dim UNITID As Integer
            Dim UNITNAME As String
            Dim UNITPRICELIST As Integer
            ' The default unit is the smallest pack quantity in the product's price list, then the
            ' lowest unit ID with that quantity, then the price list entry for that unit.
            UNITQTY = SingleInteger("Select MIN(Qty) From  Master_Pricelist Where ProductName ='" & PGrid.Rows(INS).Cells("Product").Tag & "'", False)
            UNITID = SingleInteger("Select MIN(Unit) From  Master_Pricelist Where ProductName ='" & PGrid.Rows(INS).Cells("Product").Tag & "' And Qty='" & UNITQTY & "'", False)
            UNITNAME = SingleString("Select Name From Master_Unit Where ID ='" & UNITID & "'")
            UNITPRICELIST = SingleInteger("Select ID From  Master_Pricelist Where ProductName ='" & PGrid.Rows(INS).Cells("Product").Tag & "' And Unit='" & UNITID & "'", False)
            PGrid.Rows(INS).Cells("Unit").Tag = UNITPRICELIST
            PGrid.Rows(INS).Cells("Unit").Value = UNITNAME
            PGrid.Rows(INS).Cells("UnitQty").Value = UNITQTY
            PGrid.Rows(INS).Cells("UnitQty").Tag = UNITQTY
            ' The sales rate follows the chosen price list; any other text resets the list to
            ' STANDARD and uses the standard rate.
            If TPricelist.Text = "STANDARD" Then
                PGrid.Rows(INS).Cells("SalesRate").Value = Decimal.Round(CDec(DT.Rows(0).Item("SalesRate")), 2)
            ElseIf TPricelist.Text = "PRICE1" Then
                PGrid.Rows(INS).Cells("SalesRate").Value = Decimal.Round(CDec(DT.Rows(0).Item("SalesRate1")), 2)
            ElseIf TPricelist.Text = "PRICE2" Then
                PGrid.Rows(INS).Cells("SalesRate").Value = Decimal.Round(CDec(DT.Rows(0).Item("SalesRate2")), 2)
            ElseIf TPricelist.Text = "PRICE3" Then
                PGrid.Rows(INS).Cells("SalesRate").Value = Decimal.Round(CDec(DT.Rows(0).Item("SalesRate3")), 2)
            Else
                TPricelist.Text = "STANDARD"
                PGrid.Rows(INS).Cells("SalesRate").Value = Decimal.Round(CDec(DT.Rows(0).Item("SalesRate")), 2)
            End If
            Try
                ' Weight can be edited only when the product's Weightscale value is nonzero.
                If PGrid.Rows(INS).Cells("Weightscale").Tag = 0 Then PGrid.Rows(INS).Cells("Weight").ReadOnly = True Else PGrid.Rows(INS).Cells("Weight").ReadOnly = False
            Catch ex As Exception

            End Try
            PGrid.Rows(INS).Cells("PRICELIST").Value = TPricelist.Text
            PGrid.Rows(INS).Cells("MRPRate").Value = Decimal.Round(CDec(Val(DT.Rows(0).Item("MRP"))), 2)
            PGrid.Rows(INS).Cells("Code").Value = DT.Rows(0).Item("Code")
            PGrid.Rows(INS).Cells("PurchaseRate").Value = DT.Rows(0).Item("PurchaseRate")
            Dim MRP_RATE As Decimal
            Dim DISCOUNT_RATE As Decimal
            Dim UNIT_QTY As Decimal
            ' This value always comes from the standard SalesRate, whatever price list is chosen,
            ' and it is shown only as the inclrate tooltip.
            MRP_RATE = Decimal.Round(CDec(DT.Rows(0).Item("SalesRate")), 2)
            DISCOUNT_RATE = CDec(Val(DT.Rows(0).Item("Discount")))
            PGrid.Rows(INS).Cells("DiscountRate").Value = DISCOUNT_RATE
            UNIT_QTY = CDec(PGrid.Rows(INS).Cells("UnitQty").Value)
            PGrid.Rows(INS).Cells("TAX").Tag = DT.Rows(0).Item("STAX")
            ' A missing or zero tax ID falls back to the lowest-ID account with AccountType 50.
            If PGrid.Rows(INS).Cells("TAX").Tag Is Nothing Then
                PGrid.Rows(INS).Cells("TAX").Tag = SingleInteger("Select Min(ID) From Master_Account Where AccountType=50", False)
            ElseIf Val(PGrid.Rows(INS).Cells("TAX").Tag) = 0 Then
                PGrid.Rows(INS).Cells("TAX").Tag = SingleInteger("Select Min(ID) From Master_Account Where AccountType=50", False)
            End If
            PGrid.Rows(INS).Cells("inclrate").ToolTipText = CStr(MRP_RATE)
            PGrid.Rows(INS).Cells("TAXAmount").Tag = SingleDouble("Select TaxRate From Master_Account Where ID='" & PGrid.Rows(INS).Cells("TAX").Tag & "'")
            ' Tax is charged on the rate after the discount: a 12 rate, SalesRate 100 and
            ' DiscountRate 10 give 0.12 × 90 = 10.8.
            PGrid.Rows(INS).Cells("TAXAmount").Value = (Val(PGrid.Rows(INS).Cells("TAXAmount").Tag) / 100) * (PGrid.Rows(INS).Cells("SalesRate").Value - Val((PGrid.Rows(INS).Cells("DiscountRate").Value)))
            PGrid.Rows(INS).Cells("TAX").Value = SingleString("Select Name From Master_Account Where ID='" & PGrid.Rows(INS).Cells("TAX").Tag & "'")
            PGrid.Rows(INS).Cells("FreeProduct").Tag = DT.Rows(0).Item("FreeProduct")
            PGrid.Rows(INS).Cells("FreeProduct").Value = DT.Rows(0).Item("FreeProductName")
            PGrid.Rows(INS).Cells("FreeProductQty").Value = DT.Rows(0).Item("FreeProductQty")
            PGrid.Rows(INS).Cells("FreeProductQty").Tag = DT.Rows(0).Item("FreeProductQty")
            ' DataGridView matches column names without regard to case, so this replaces the Code
            ' value taken from the batch with Get_Code of the purchase rate.
            PGrid.Rows(INS).Cells("CODE").Value = Get_Code(PGrid.Rows(INS).Cells("PurchaseRate").Value)
            Try
                PGrid.Rows(INS).Cells("BSize").Value = DT.Rows(0).Item("BSize")
                ' The Company cell first shows the product's Parent; here it is replaced with the
                ' name of the company whose ID is stored on the batch.
                PGrid.Rows(INS).Cells("Company").Tag = SingleString("Select Companyname From Master_BatchList where ID='" & DT.Rows(0).Item("BatchID") & "'")
                PGrid.Rows(INS).Cells("Company").Value = SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(INS).Cells("Company").Tag) & "'")
                PGrid.Rows(INS).Cells("BPattern").Value = DT.Rows(0).Item("BPattern")
                PGrid.Rows(INS).Cells("BColor").Value = DT.Rows(0).Item("BColor")
                PGrid.Rows(INS).Cells("BStyle").Value = DT.Rows(0).Item("BStyle")
            Catch ex As Exception

            End Try

            ' The label is cleared first so that a warning from an earlier row does not stay on
            ' screen.
            ErrorLable.Text = ""
            ' The loss check comes first, so a row that is both below cost and out of stock gets
            ' only the strikeout and the "LOSS OF SALE" text.
            If PGrid.Rows(INS).Cells("SalesRate").Value <= PGrid.Rows(INS).Cells("PurchaseRate").Value Then
                PGrid.Rows(INS).DefaultCellStyle.ForeColor = Color.Red
                PGrid.Rows(INS).DefaultCellStyle.Font = New Drawing.Font(PGrid.RowsDefaultCellStyle.Font, FontStyle.Strikeout)
                ErrorLable.Text = "LOSS OF SALE"
            ElseIf PGrid.Rows(INS).Cells("BALANCEQTY").Value <= 0 Then
                PGrid.Rows(INS).DefaultCellStyle.ForeColor = Color.Red
                PGrid.Rows(INS).DefaultCellStyle.Font = New Drawing.Font(PGrid.RowsDefaultCellStyle.Font, FontStyle.Underline)
                ErrorLable.Text = "NEGATIVE STOCK"
            End If
            Try
                ' With the TEXTILES option set to 1, the row gets the lowest-ID account of
                ' AccountType 6 as its salesman.
                If MAINFORM.GENERAL_OPTIONS_1.Item("TEXTILES") = 1 Then
                    PGrid.Rows(INS).Cells("Salesman").Tag = SingleInteger("Select Min(ID) from Master_Account Where AccountType=6", False)
                    PGrid.Rows(INS).Cells("Salesman").Value = SingleString("Select Name from Master_Account Where ID=" & Val(PGrid.Rows(INS).Cells("Salesman").Tag))
                End If
            Catch ex As Exception

            End Try

            ' The row total is computed before the grand totals, which read the row cells.
            RowSummations(INS, "")
            Summations("")
            CLEARINFO()
            Check_Error_Grid(INS)
        Catch EX As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns True for every table and stock ID; neither argument is read.
    ''' </summary>
    Public Function NEGATIVESTOCK(ByVal TABLE As String, ByVal STOCKID As Integer) As Boolean
        Return True
    End Function
#End Region
End Class

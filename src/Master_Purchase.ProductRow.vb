' Fills one purchase grid row from a product record and its default price-list unit, then
' recomputes the row and form totals. Grid_Row_Product_Only is entered from a textbox entry, which
' may reuse an existing row or add one through PRODUCTEXIST, or from a grid edit. Both paths then
' write the batch, weight and unit flags, rates, discount and tax into PGrid and end with
' RowSummations, Summations and CLEARINFO, in that order. SECRETCODE maps digits to letters,
' CLEARINFO empties the entry boxes, and Goto_Edit opens an invoice for viewing or editing
' depending on AccessibleName.
Partial Public Class Master_Purchase
    Inherits System.Windows.Forms.Form

    Public Sub Grid_Row_Product_Only(ByVal I As Integer, Optional ByVal Indexfrom As String = "", Optional ByVal ProductID As String = "")
        Dim DefaultUnitID As Integer
        Try

            DT = Get_Datatable("Select ID as Product,Name,Parent,Package ,IsNull(InclRate,0) As InclRate ,IsNull(Weightscale,0) As Weightscale,DiscountRate,MRP,SalesRate ,Tax,PurchaseRate ,0 as Code,IsNull((Select Freeproductqty from Master_PriceList Where ID=MP.DefaultUnit),0) As Freeproductqty from Master_Product mp Where ID='" + Replace(If(Indexfrom = "Grid" And ProductID = "", PGrid.Rows(I).Cells("Product").Tag & "", ProductID), "'", "''") + "' ")
            ' An empty product lookup leaves the grid untouched.
            If DT.Rows.Count = 0 Then Exit Sub
            Dim DISCPER As Decimal
            Dim Discamt As Decimal
            Dim UNITQTYVAL As Decimal
            Dim PURRATE As Decimal
            If Indexfrom = "Textbox" And ProductID <> "" And I = 0 Then
                If NEGATIVESTOCK("MASTER_PRODUCT", ProductID) = False Then
                    Exit Sub
                End If
                I = PRODUCTEXIST(DT.Rows(0)("Product"), 0, "ExistQty")
                ' PRODUCTEXIST returns 10001 when the product has no row yet. A row is added, and
                ' the code takes the row just before the last one as the new row's index.
                If I = 10001 Then
                    PGrid.Rows.Add()
                    I = PGrid.Rows.Count - 2
                End If
                TBatchNo.Clear()
                Dim QT As Double = 0
                ' The product's DefaultQty is used when the quantity box is zero, empty or
                ' visible. A typed quantity is used only when the box is hidden and non-zero.
                If Val(TQuantity.Text) = 0 Or TQuantity.Visible = True Then
                    QT = SingleDouble("Select DefaultQty from Master_Product Where ID ='" & DT.Rows(0)("Product") & "'")
                Else
                    QT = Val(TQuantity.Text)
                End If
                PGrid.Rows(I).Cells("Quantity").Value = PRODUCTEXIST(DT.Rows(0)("Product"), QT, "Qty")

                ' The free quantity from the default unit is also passed through PRODUCTEXIST
                ' before it is used below.
                DT.Rows(0)("FreeProductQty") = PRODUCTEXIST(DT.Rows(0)("Product"), Val(DT.Rows(0)("FreeProductQty")), "FQty")

            ElseIf Indexfrom = "Grid" And ProductID = "" Then
                ' A grid edit without an ID reads the product from the row's tag and stops if the
                ' negative-stock check fails.
                ProductID = PGrid.Rows(I).Cells("Product").Tag
                If NEGATIVESTOCK("MASTER_PRODUCT", ProductID) = False Then Exit Sub
            ElseIf Indexfrom = "Grid" And I = 0 And ProductID <> "" Then
                ' When an ID is given, the current row is used, and the stock check runs only for
                ' purchase returns.
                I = PGrid.CurrentRow.Index
                If TABLE = "PURCHASERETURN" Then
                    If NEGATIVESTOCK("MASTER_PRODUCT", ProductID) = False Then Exit Sub
                End If
            End If
            PGrid.CurrentCell = PGrid.Rows(I).Cells("Product")
            PGrid.Rows(I).Cells("Product").Tag = DT.Rows(0)("Product")

            PGrid.Rows(I).Cells("BALANCEQTY").Value = SingleDouble("Select Quantity From Master_Product Where ID='" & DT.Rows(0)("Product") & "'")
            PGrid.Rows(I).Cells("Company").Value = DT.Rows(0)("Parent")
            PGrid.Rows(I).Cells("Product").Value = DT.Rows(0)("Name")
            PGrid.Rows(I).Cells("Package").Value = DT.Rows(0)("Package")
            PGrid.Rows(I).Cells("Code").Value = DT.Rows(0)("Code")
            PGrid.Rows(I).Tag = SingleInteger("Select  Batch From Master_Product Where ID='" & DT.Rows(0)("Product") & "'", False)
            PGrid.Rows(I).Cells("Weightscale").Tag = SingleInteger("Select Weightscale From Master_Product Where ID='" & DT.Rows(0)("Product") & "'", False)
            PGrid.Rows(I).Cells("inclrate").Tag = SingleInteger("Select inclrate From Master_Product Where ID='" & DT.Rows(0)("Product") & "'", False)
            ' A Batch flag of 0 fixes the batch to BASE. Otherwise the cell is left blank for
            ' entry.
            If PGrid.Rows(I).Tag = 0 Then
                PGrid.Rows(I).Cells("BatchNO").Value = "BASE"
            Else
                PGrid.Rows(I).Cells("BatchNO").Value = ""
            End If
            ' Weight is editable only for weight-scale products. For all others it is forced to 0.
            If PGrid.Rows(I).Cells("Weightscale").Tag = 0 Then
                PGrid.Rows(I).Cells("Weight").ReadOnly = True
                PGrid.Rows(I).Cells("Weight").Value = 0
            Else
                PGrid.Rows(I).Cells("Weight").ReadOnly = False
            End If

            ' The UnitQty tag holds the default unit's conversion quantity. With Quantity 3 and a
            ' tag of 12, UnitQty becomes 36.
            PGrid.Rows(I).Cells("UnitQty").Tag = SingleDouble("Select Qty from  Master_Pricelist Where  ID=( Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0)("Product") & "')")
            ' Quantity falls back to DefaultQty, then to 1, so UnitQty is never computed from a
            ' zero quantity.
            If Val(PGrid.Rows(I).Cells("Quantity").Value) = 0 Then
                PGrid.Rows(I).Cells("Quantity").Value = SingleDouble("Select DefaultQty from Master_Product Where ID ='" & DT.Rows(0)("Product") & "'")
                If Val(PGrid.Rows(I).Cells("Quantity").Value) = 0 Then
                    PGrid.Rows(I).Cells("Quantity").Value = 1
                End If
            End If
            PGrid.Rows(I).Cells("UnitQty").Value = PGrid.Rows(I).Cells("Quantity").Value * PGrid.Rows(I).Cells("UnitQty").Tag

            DefaultUnitID = SingleInteger("Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0)("Product") & "'", False)
            Dim DTUNIT As New DataTable
            PGrid.Rows(I).Cells("Unit").Value = SingleString("Select (Select NAME From Master_Unit Where ID=P.Unit) from  Master_Pricelist P Where  ID=" & DefaultUnitID)
            PGrid.Rows(I).Cells("Unit").Tag = DefaultUnitID

            DTUNIT = Get_Datatable("Select IsNull(SalesRate,0) As SalesRate,IsNull(SalesRate1,0) as SalesRate1,IsNull(SalesRate2,0) As SalesRate2,IsNull(SalesRate3,0) As SalesRate3,IsNull(PurchaseRate,0) As PurchaseRate,IsNull(MRPRate,0) AS MRPRate,IsNull(DiscountRate,0) AS DiscountRate,IsNull(Freeproduct,0) AS Freeproduct  From Master_PriceList Where ID='" & DefaultUnitID & "'")

            ' Every pass reads row 0, so only the first price-list row takes effect, and the price
            ' list shows STANDARD whenever a row exists.
            For K As Integer = 0 To DTUNIT.Rows.Count - 1
                TPricelist.Text = "STANDARD"
                PGrid.Rows(I).Cells("PurchaseRate").Value = Math.Round(CDec(DTUNIT.Rows(0)("PurchaseRate")), 4)
                PGrid.Rows(I).Cells("SalesRate").Value = Math.Round(CDec(DTUNIT.Rows(0)("SalesRate")), 4)
                PGrid.Rows(I).Cells("MRPRate").Value = Math.Round(CDec(DTUNIT.Rows(0)("MRPRate")), 4)
                PGrid.Rows(I).Cells("DiscountRate").Value = Math.Round(CDec(DTUNIT.Rows(0)("DiscountRate")), 4)
            Next
            PURRATE = PGrid.Rows(I).Cells("Purchaserate").Value
            DISCPER = PGrid.Rows(I).Cells("DiscountRate").Value
            UNITQTYVAL = PGrid.Rows(I).Cells("UnitQty").Value
            PGrid.Rows(I).Cells("inclrate").ToolTipText = PURRATE
            ' The discount is the rate times the percent times the unit quantity; for example, 50
            ' × 10/100 × 36 = 180, rounded to 2 places.
            Discamt = PURRATE * (DISCPER / 100) * UNITQTYVAL
            PGrid.Rows(I).Cells("DiscountAmount").Value = Math.Round(Discamt, 2)
            PGrid.Rows(I).Cells("TAX").Tag = DT.Rows(0)("TAX")
            PGrid.Rows(I).Cells("TAXAmount").Tag = SingleDouble("Select TaxRate From Master_Account Where ID='" & DT.Rows(0)("TAX") & "'")
            ' The tag holds the tax percent. With 5% and cell values SalesRate 100 and
            ' DiscountRate 10, the amount is 0.05 × 90 = 4.5.
            PGrid.Rows(I).Cells("TAXAmount").Value = (Val(PGrid.Rows(I).Cells("TAXAmount").Tag) / 100) * (PGrid.Rows(I).Cells("SalesRate").Value - Val(PGrid.Rows(I).Cells("DiscountRate").Value))
            PGrid.Rows(I).Cells("TAX").Value = SingleString("Select Name From Master_Account Where ID='" & PGrid.Rows(I).Cells("TAX").Tag & "'")
            ' Row totals are refreshed before form totals so that Summations sees this row's new
            ' values.
            RowSummations(PGrid.Rows(I).Index, "")
            Summations("")
            CLEARINFO()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each digit 0–9 becomes a letter (0→o, 1→a … 9→i) and other characters are kept, so "120"
    ''' gives "abo". A null argument fails in ToString and returns "o".
    ''' </summary>
    Function SECRETCODE(ByVal D As String) As String
        Try
            Dim [CHAR] As String = D.ToString.Replace("0", "o").Replace("1", "a").Replace("2", "b").Replace("3", "c").Replace("4", "d").Replace("5", "e").Replace("6", "f").Replace("7", "g").Replace("8", "h").Replace("9", "i")
            Return [CHAR]
        Catch ex As Exception
            Return "o"
        End Try
    End Function

    Sub CLEARINFO()
        ' BatchAvail is held False while the batch box is cleared, so code that checks it during
        ' the clear sees False.
        BatchAvail = False
        TBatchNo.Clear()
        BatchAvail = True
        TQuantity.Clear()
    End Sub

    ''' <summary>
    ''' A form opened with AccessibleName "VIEW" loads the invoice number from AccessibleDescription
    ''' in view mode. Otherwise it starts a new entry through NewSales_Click.
    ''' </summary>
    Public Sub Goto_Edit(ByVal sender As Object, ByVal e As System.EventArgs)

        If Me.AccessibleName = "VIEW" Then
            TInvoice.Text = Me.AccessibleDescription
            Mode = "VIEW"
            ViewDataInfo()
        Else
            NewSales_Click(sender, e, True, False)
        End If
    End Sub

End Class

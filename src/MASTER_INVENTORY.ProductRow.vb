Partial Public Class MASTER_INVENTORY
    Inherits System.Windows.Forms.Form

    Public WithEvents PGrid As cynetra.MyDataGridView

    Sub Grid_Row_Product_Only(ByVal I As Integer, Optional ByVal Indexfrom As String = "", Optional ByVal ProductID As String = "")
        Try
            DT = General_Class.Get_Datatable("Select ID as Product,Name,Parent,Package ," &
                                             "IsNull(InclRate,0) As InclRate ,IsNull(Weightscale,0) As Weightscale,DiscountRate,MRP,SalesRate ," &
                                             "Tax,PurchaseRate ,0 as Code," &
                                             "IsNull((Select Freeproductqty from Master_PriceList Where ID=MP.DefaultUnit),0) As Freeproductqty," &
                                             "Description from Master_Product mp Where ID='" & Replace(If(Indexfrom = "Grid" And ProductID = "", PGrid.Rows(I).Cells("Product").Tag & "", ProductID), "'", "''") & "' ")
            ' An unknown product ID leaves the grid untouched.
            If DT.Rows.Count = 0 Then Exit Sub
            If Indexfrom = "Textbox" And ProductID <> "" And I = 0 Then
                If NEGATIVESTOCK("MASTER_PRODUCT", ProductID) = False Then Exit Sub
                I = PRODUCTEXIST(DT.Rows(0)("Product"), 0, "ExistQty")
                Dim SingleUnitName As String
                SingleUnitName = General_Class.SingleString("select (select Name from Master_Unit Where mpl.Unit =ID) from Master_Pricelist mpl where round(Qty,0)=1 and '" & DT.Rows(0)("Product") & "'=ProductName")
                If MAINFORM.GENERAL_OPTIONS_1("SEPARATE_ROW_UNIT") = SingleUnitName Then I = 10001
                ' 10001 is treated as the signal to add a row. Rows.Add places the row above the
                ' grid's empty new-row line, so Rows.Count - 2 is the index of the added row.
                If I = 10001 Then PGrid.Rows.Add() : I = PGrid.Rows.Count - 2
                TBatchNo.Clear()
                Dim D As Double = 0
                ' A zero or hidden quantity box falls back to the product's DefaultQty.
                If Val(TQuantity.Text) = 0 Or TQuantity.Visible = False Then
                    D = General_Class.SingleDouble("Select DefaultQty from Master_Product Where ID ='" & DT.Rows(0)("Product") & "'")
                Else
                    D = Val(TQuantity.Text)
                End If

                If MAINFORM.GENERAL_OPTIONS_1("SEPARATE_ROW_UNIT") = SingleUnitName Then
                    PGrid.Rows(I).Cells("Quantity").Value = PRODUCTEXIST(DT.Rows(0)("Product"), D, "")
                Else
                    PGrid.Rows(I).Cells("Quantity").Value = PRODUCTEXIST(DT.Rows(0)("Product"), D, "Qty")
                End If

                DT.Rows(0)("FreeProductQty") = PRODUCTEXIST(DT.Rows(0)("Product"), Val(DT.Rows(0)("FreeProductQty")), "FQty")
            ElseIf Indexfrom = "Grid" And ProductID = "" Then
                'IF THE CHANGE COMES WITHCELLVALUECHANGE OR ENTEREDITCONTROL SHOWINFG EVENT
                ProductID = PGrid.Rows(I).Cells("Product").Tag
                ' A failed NEGATIVESTOCK check exits before any cell of the row is written.
                If NEGATIVESTOCK("MASTER_PRODUCT", ProductID) = False Then Exit Sub
            ElseIf Indexfrom = "Grid" And I = 0 And ProductID <> "" Then
                'IF THE CHANGE COMES WITH PRODUCTWITHCODE OR PRODUCTWITHENTERCONTROL EVENT
                I = PGrid.CurrentRow.Index
                If NEGATIVESTOCK("MASTER_PRODUCT", ProductID) = False Then Exit Sub
            End If
            PGrid.CurrentCell = PGrid.Rows(I).Cells("Product")
            PGrid.Rows(I).Cells("Product").Tag = DT.Rows(0)("Product")
            PGrid.Rows(I).Cells("BALANCEQTY").Value = General_Class.SingleDouble("Select Quantity From Master_Product Where ID='" & DT.Rows(0)("Product") & "'")
            PGrid.Rows(I).Cells("Company").Value = DT.Rows(0)("Parent")
            PGrid.Rows(I).Cells("Product").Value = DT.Rows(0)("Name")
            PGrid.Rows(I).Cells("Package").Value = DT.Rows(0)("Package")
            Try
                PGrid.Rows(I).Cells("Description").Value = DT.Rows(0)("Description")
            Catch ex As Exception

            End Try

            PGrid.Rows(I).Cells("Code").Value = DT.Rows(0)("Code")
            ' The row Tag holds the product's Batch value. A value of 0 puts "BASE" in BatchNO.
            PGrid.Rows(I).Tag = General_Class.SingleInteger("Select  Batch From Master_Product Where ID='" & DT.Rows(0)("Product") & "'", False)
            PGrid.Rows(I).Cells("Weightscale").Tag = General_Class.SingleInteger("Select Weightscale From Master_Product Where ID='" & DT.Rows(0)("Product") & "'", False)
            PGrid.Rows(I).Cells("inclrate").Tag = General_Class.SingleInteger("Select inclrate From Master_Product Where ID='" & DT.Rows(0)("Product") & "'", False)
            If PGrid.Rows(I).Tag = 0 Then PGrid.Rows(I).Cells("BatchNO").Value = "BASE"

            ' Weight can be edited only for weigh-scale products. For any other product it is
            ' forced to 0 and made read-only.
            If PGrid.Rows(I).Cells("Weightscale").Tag = 0 Then
                PGrid.Rows(I).Cells("Weight").ReadOnly = True
                PGrid.Rows(I).Cells("Weight").Value = 0
            Else
                PGrid.Rows(I).Cells("Weight").ReadOnly = False
            End If

            PGrid.Rows(I).Cells("UnitQty").Tag = General_Class.SingleDouble("Select Qty from  Master_Pricelist Where  ID=( Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0)("Product") & "')")
            ' A quantity set earlier in the textbox path is kept. Otherwise DefaultQty is used,
            ' and then 1, so the quantity is never left at 0.
            If Val(PGrid.Rows(I).Cells("Quantity").Value) = 0 Then
                PGrid.Rows(I).Cells("Quantity").Value = General_Class.SingleDouble("Select DefaultQty from Master_Product Where ID ='" & DT.Rows(0)("Product") & "'")
                If Val(PGrid.Rows(I).Cells("Quantity").Value) = 0 Then PGrid.Rows(I).Cells("Quantity").Value = 1
            End If

            ' The company name from Master_Company replaces the Parent value set above. If either
            ' lookup throws, Parent stays.
            Try
                PGrid.Rows(I).Cells("Company").Tag = General_Class.SingleString("Select Company From Master_Product where ID='" & DT.Rows(0)("Product") & "'")
                PGrid.Rows(I).Cells("Company").Value = General_Class.SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(I).Cells("Company").Tag) & "'")
            Catch ex As Exception
            End Try

            ' For example, a quantity of 2 with a unit Qty of 12 gives a UnitQty of 24.
            PGrid.Rows(I).Cells("UnitQty").Value = PGrid.Rows(I).Cells("Quantity").Value * PGrid.Rows(I).Cells("UnitQty").Tag

            ' The unit is chosen in this order: the default unit first, then the price-list row
            ' with Qty 1, then the lowest price-list ID. If every step gives 0, J stays 0.
            Dim J As Integer = General_Class.SingleInteger("Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0)("Product") & "'", False)
            If J = 0 Then J = General_Class.SingleInteger("Select ID From Master_Pricelist where ProductName='" & DT.Rows(0)("Product") & "' And Qty=1", False)
            If J = 0 Then J = General_Class.SingleInteger("Select Min(ID) From Master_Pricelist where ProductName='" & DT.Rows(0)("Product") & "'", False)

            Dim PL As New DataTable
            PGrid.Rows(I).Cells("Unit").Value = General_Class.SingleString("Select (Select NAME From Master_Unit Where ID=P.Unit) from  Master_Pricelist P Where  ID=" & J)
            PGrid.Rows(I).Cells("Unit").Tag = J
            PL = General_Class.Get_Datatable("Select IsNull(SalesRate,0) As SalesRate,IsNull(SalesRate1,0) as SalesRate1,IsNull(SalesRate2,0) As SalesRate2,IsNull(SalesRate3,0) As SalesRate3,IsNull(PurchaseRate,0) As PurchaseRate,IsNull(MRPRate,0) AS MRPRate,IsNull(DiscountRate,0) AS DiscountRate,IsNull(Freeproduct,0) AS Freeproduct,IsNull(Freeproductqty,0) AS Freeproductqty  From Master_PriceList Where ID='" & J & "'")
            ' The sales rate, MRP, purchase rate, discount and free product are all filled from
            ' the first row of the price list found for ID J.
            For kk = 0 To PL.Rows.Count - 1
                ' TPricelist selects which sales rate column is used. Any other text is reset to
                ' "STANDARD" in the textbox itself.
                If TPricelist.Text = "STANDARD" Then
                    PGrid.Rows(I).Cells("SalesRate").Value = Math.Round(CDec(Val(PL.Rows(0)("SalesRate"))), 2)
                ElseIf TPricelist.Text = "PRICE1" Then
                    PGrid.Rows(I).Cells("SalesRate").Value = Math.Round(CDec(Val(PL.Rows(0)("SalesRate1"))), 2)
                ElseIf TPricelist.Text = "PRICE2" Then
                    PGrid.Rows(I).Cells("SalesRate").Value = Math.Round(CDec(Val(PL.Rows(0)("SalesRate2"))), 2)
                ElseIf TPricelist.Text = "PRICE3" Then
                    PGrid.Rows(I).Cells("SalesRate").Value = Math.Round(CDec(Val(PL.Rows(0)("SalesRate3"))), 2)
                Else
                    TPricelist.Text = "STANDARD"
                    PGrid.Rows(I).Cells("SalesRate").Value = Math.Round(CDec(Val(PL.Rows(0)("SalesRate"))), 2)
                End If

                PGrid.Rows(I).Cells("MRPRate").Value = Math.Round(CDec(Val(PL.Rows(0)("MRPRate"))), 2)
                PGrid.Rows(I).Cells("PurchaseRate").Value = Math.Round(CDec(Val(PL.Rows(0)("PurchaseRate"))), 2)
                PGrid.Rows(I).Cells("DiscountRate").Value = Math.Round(CDec(Val(PL.Rows(0)("DiscountRate"))), 2)
                PGrid.Rows(I).Cells("Freeproduct").Tag = PL.Rows(0)("Freeproduct")
                PGrid.Rows(I).Cells("Freeproduct").Value = General_Class.SingleString("Select Name From Master_Product Where ID='" & PL.Rows(0)("Freeproduct") & "'")
                ' The free quantity is the line quantity times the per-unit free quantity kept in
                ' the Tag. For example, 2 × 1 = 2.
                PGrid.Rows(I).Cells("FreeProductQty").Value = PGrid.Rows(I).Cells("Quantity").Value * Val(PL.Rows(0)("Freeproductqty"))
                PGrid.Rows(I).Cells("FreeProductQty").Tag = Val(PL.Rows(0)("Freeproductqty"))
            Next

            Dim SRate As Decimal = PGrid.Rows(I).Cells("SalesRate").Value
            Dim Dis As Decimal = PGrid.Rows(I).Cells("DiscountRate").Value
            Dim PricedQty As Decimal
            PricedQty = PGrid.Rows(I).Cells("UnitQty").Value
            ' For example, a rate of 50, a discount of 10 and a UnitQty of 24 give 50 × 0.10 × 24
            ' = 120.
            Dim DisAmount As Decimal = (SRate * (Dis / 100)) * PricedQty

            PGrid.Rows(I).Cells("inclrate").ToolTipText = SRate
            PGrid.Rows(I).Cells("DiscountAmount").Value = Math.Round(DisAmount, 2)
            PGrid.Rows(I).Cells("TAX").Tag = DT.Rows(0)("TAX")

            PGrid.Rows(I).Cells("TAXAmount").Tag = General_Class.SingleDouble("Select TaxRate From Master_Account Where ID='" & DT.Rows(0)("TAX") & "'")
            ' The tax account's rate is applied to the SalesRate value less the DiscountRate
            ' value. For example, 5% of (100 − 10) = 4.5.
            PGrid.Rows(I).Cells("TAXAmount").Value = (Val(PGrid.Rows(I).Cells("TAXAmount").Tag) / 100) * (PGrid.Rows(I).Cells("SalesRate").Value - Val(PGrid.Rows(I).Cells("DiscountRate").Value))
            PGrid.Rows(I).Cells("TAX").Value = General_Class.SingleString("Select Name From Master_Account Where ID='" & PGrid.Rows(I).Cells("TAX").Tag & "'")
            PGrid.Rows(I).Cells("CODE").Value = General_Class.Get_Code(PGrid.Rows(I).Cells("PurchaseRate").Value)
            ErrorLable.Text = ""
            ' Only one warning is set. "LOSS OF SALE", when the rate is at or below the purchase
            ' rate, is checked before a zero or negative balance.
            If PGrid.Rows(I).Cells("SalesRate").Value <= PGrid.Rows(I).Cells("PurchaseRate").Value Then
                PGrid.Rows(I).DefaultCellStyle.BackColor = Color.Aqua
                PGrid.Rows(I).DefaultCellStyle.Font = New Font(PGrid.RowsDefaultCellStyle.Font, FontStyle.Strikeout)
                ErrorLable.Text = "LOSS OF SALE"
            ElseIf PGrid.Rows(I).Cells("BALANCEQTY").Value <= 0 Then
                PGrid.Rows(I).DefaultCellStyle.ForeColor = Color.Red
                PGrid.Rows(I).DefaultCellStyle.Font = New Font(PGrid.RowsDefaultCellStyle.Font, FontStyle.Underline)
                ErrorLable.Text = "NEGATIVE STOCK"
            End If
            Try
                ' With the TEXTILES option set, the salesman is the Master_Account row with
                ' AccountType 6 that has the lowest ID.
                If MAINFORM.GENERAL_OPTIONS_1("TEXTILES") = 1 Then
                    PGrid.Rows(I).Cells("Salesman").Tag = General_Class.SingleInteger("Select Min(ID) from Master_Account Where AccountType=6", False)
                    PGrid.Rows(I).Cells("Salesman").Value = General_Class.SingleString("Select Name from Master_Account Where ID=" & Val(PGrid.Rows(I).Cells("Salesman").Tag))
                End If
            Catch ex As Exception
            End Try
            ' The row is checked first, then its totals and the invoice totals are recomputed, and
            ' finally the entry boxes are emptied for the next product. Any exception in this
            ' method is swallowed, which can leave the row partly filled.
            Check_Error_Grid(I)
            RowSummations(PGrid.Rows(I).Index, "")
            Summations("")
            CLEARINFO()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each digit is replaced by a letter: 0 becomes "o" and 1 to 9 become "a" to "i". Other
    ''' characters are kept, so "120.5" becomes "abo.e". An exception, for example on Nothing,
    ''' returns "o".
    ''' </summary>
    Public Function SECRETCODE(ByVal D As String) As String
        Try
            Dim Coded As String = D.ToString.Replace("0", "o").Replace("1", "a").Replace("2", "b").Replace("3", "c").Replace("4", "d").Replace("5", "e").Replace("6", "f").Replace("7", "g").Replace("8", "h").Replace("9", "i")
            Return (Coded)
        Catch ex As Exception
            Return "o"
        End Try
    End Function

    ''' <summary>
    ''' BatchAvail is False only while TBatchNo is cleared and is then set to True, whatever its
    ''' value was before.
    ''' </summary>
    Public Sub CLEARINFO()
        BatchAvail = False
        TBatchNo.Clear()
        BatchAvail = True
        TQuantity.Clear()
    End Sub

    ''' <summary>
    ''' The "VIEW" name set by the invoice search makes this open the invoice whose number is in
    ''' AccessibleDescription. Otherwise a new sale is started.
    ''' </summary>
    Public Sub Goto_Edit(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.AccessibleName = "VIEW" Then
            TInvoice.Text = Me.AccessibleDescription
            Mode = "VIEW"
            ViewDataInfo()
        Else
            NewSales_Click(sender, e, True)
        End If
    End Sub
End Class

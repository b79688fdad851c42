' Fills one row of the sales grid from the product master and the product's default price-list
' unit, then recalculates that row's totals and the document totals. The product comes either from
' the row's Product cell Tag or from an explicit ID, and a stock check can stop the fill before
' any cell changes. Cell and row Tags carry hidden values that later calculations read: the batch
' flag, the weight-scale and inclusive-rate flags, the unit quantity factor, the unit ID and the
' tax account. The file also has a digit-to-letter substitution helper and a routine that opens
' the form either in view mode or as a new entry.
Imports System.Math
Imports System.Data.SqlClient
Partial Public Class MASTER_SALES_RETAIL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the invoice number that Goto_Edit loads in view mode.
    ''' </summary>
    Friend WithEvents TInvoice As System.Windows.Forms.Label

    Sub Grid_Row_Product_Only(ByVal I As Integer, Optional ByVal Indexfrom As String = "", Optional ByVal ProductID As String = "")
        Try
            ' When called from the grid with no explicit ID, the ID is read from the row's Product
            ' Tag; otherwise ProductID is used. Single quotes are doubled before the ID goes into
            ' the query text.
            DT = Get_Datatable("Select ID as Product,Name,Parent,Package ,IsNull(InclRate,0) As InclRate ,IsNull(Weightscale,0) As Weightscale,DiscountRate,MRP,SalesRate ,Tax,PurchaseRate ,0 as Code,IsNull((Select Freeproductqty from Master_PriceList Where ID=MP.DefaultUnit),0) As Freeproductqty from Master_Product mp Where ID='" & Replace(If(Indexfrom = "Grid" And ProductID = "", PGrid.Rows(I).Cells("Product").Tag & "", ProductID), "'", "''") & "' ")
            ' If no product matches, the method returns and the grid is left untouched.
            If DT.Rows.Count = 0 Then Exit Sub
            If Indexfrom = "Grid" And ProductID = "" Then
                ProductID = PGrid.Rows(I).Cells("Product").Tag
                ' When NEGATIVESTOCK returns False, the method returns before any cell is written.
                If NEGATIVESTOCK("MASTER_PRODUCT", ProductID) = False Then Exit Sub
            Else
                ' An explicit ID passed from the grid with I = 0 is applied to the current row.
                ' The stock check only runs here when TABLE is PURCHASERETURN.
                If Indexfrom = "Grid" And I = 0 And ProductID <> "" Then
                    I = PGrid.CurrentRow.Index
                    If TABLE = "PURCHASERETURN" Then
                        If NEGATIVESTOCK("MASTER_PRODUCT", ProductID) = False Then Exit Sub
                    End If
                End If
            End If
            PGrid.CurrentCell = PGrid.Rows(I).Cells("Product")
            PGrid.Rows(I).Cells("Product").Tag = DT.Rows(0).Item("Product")
            PGrid.Rows(I).Cells("BALANCEQTY").Value = SingleDouble("Select Quantity From Master_Product Where ID='" & DT.Rows(0).Item("Product") & "'")
            PGrid.Rows(I).Cells("Company").Value = DT.Rows(0).Item("Parent")
            PGrid.Rows(I).Cells("Product").Value = DT.Rows(0).Item("Name")
            PGrid.Rows(I).Cells("Package").Value = DT.Rows(0).Item("Package")
            PGrid.Rows(I).Cells("Code").Value = DT.Rows(0).Item("Code")
            ' The row Tag holds the product's Batch value. A value of 0 sets BatchNO to "BASE";
            ' any other value clears BatchNO so a batch can be entered.
            PGrid.Rows(I).Tag = SingleInteger("Select  Batch From Master_Product Where ID='" & DT.Rows(0).Item("Product") & "'", False)
            PGrid.Rows(I).Cells("Weightscale").Tag = SingleInteger("Select Weightscale From Master_Product Where ID='" & DT.Rows(0).Item("Product") & "'", False)
            PGrid.Rows(I).Cells("inclrate").Tag = SingleInteger("Select inclrate From Master_Product Where ID='" & DT.Rows(0).Item("Product") & "'", False)
            If PGrid.Rows(I).Tag = 0 Then
                PGrid.Rows(I).Cells("BatchNO").Value = "BASE"
            Else
                PGrid.Rows(I).Cells("BatchNO").Value = ""
            End If
            ' Weight can only be edited for weight-scale products; for other products it is locked
            ' and set to 0.
            If PGrid.Rows(I).Cells("Weightscale").Tag = 0 Then
                PGrid.Rows(I).Cells("Weight").ReadOnly = True
                PGrid.Rows(I).Cells("Weight").Value = 0
            Else
                PGrid.Rows(I).Cells("Weight").ReadOnly = False
            End If
            PGrid.Rows(I).Cells("UnitQty").Tag = SingleDouble("Select Qty from  Master_Pricelist Where  ID=( Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0).Item("Product") & "')")
            ' A blank or zero quantity falls back to the product's DefaultQty, and then to 1 if
            ' that is also zero.
            If Val(PGrid.Rows(I).Cells("Quantity").Value) = 0 Then
                PGrid.Rows(I).Cells("Quantity").Value = SingleDouble("Select DefaultQty from Master_Product Where ID ='" & DT.Rows(0).Item("Product") & "'")
                If Val(PGrid.Rows(I).Cells("Quantity").Value) = 0 Then PGrid.Rows(I).Cells("Quantity").Value = 1
            End If
            ' UnitQty is the quantity times the unit's Qty factor, for example 2 × 12 = 24.
            PGrid.Rows(I).Cells("UnitQty").Value = PGrid.Rows(I).Cells("Quantity").Value * PGrid.Rows(I).Cells("UnitQty").Tag
            Dim UNITID As Integer = SingleInteger("Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0).Item("Product") & "'", False)
            Dim DTPriceList As New DataTable
            PGrid.Rows(I).Cells("Unit").Value = SingleString("Select (Select NAME From Master_Unit Where ID=P.Unit) from  Master_Pricelist P Where  ID=" & UNITID)
            PGrid.Rows(I).Cells("Unit").Tag = UNITID
            DTPriceList = Get_Datatable("Select IsNull(SalesRate,0) As SalesRate,IsNull(SalesRate1,0) as SalesRate1,IsNull(SalesRate2,0) As SalesRate2,IsNull(SalesRate3,0) As SalesRate3,IsNull(PurchaseRate,0) As PurchaseRate,IsNull(MRPRate,0) AS MRPRate,IsNull(DiscountRate,0) AS DiscountRate,IsNull(Freeproduct,0) AS Freeproduct  From Master_PriceList Where ID='" & UNITID & "'")
            ' The rate column is chosen from the TPricelist text. Any text other than PRICE1,
            ' PRICE2 or PRICE3 uses SalesRate. If the price list has no row, the rate cells keep
            ' their earlier values.
            For K As Integer = 0 To DTPriceList.Rows.Count - 1
                If TPricelist.Text = "STANDARD" Then
                    PGrid.Rows(I).Cells("SalesRate").Value = Decimal.Round(DTPriceList.Rows(0).Item("SalesRate"), 4)
                Else
                    If TPricelist.Text = "PRICE1" Then
                        PGrid.Rows(I).Cells("SalesRate").Value = Decimal.Round(DTPriceList.Rows(0).Item("SalesRate1"), 4)
                    Else
                        If TPricelist.Text = "PRICE2" Then
                            PGrid.Rows(I).Cells("SalesRate").Value = Decimal.Round(DTPriceList.Rows(0).Item("SalesRate2"), 4)
                        Else
                            If TPricelist.Text = "PRICE3" Then
                                PGrid.Rows(I).Cells("SalesRate").Value = Decimal.Round(DTPriceList.Rows(0).Item("SalesRate3"), 4)
                            Else
                                PGrid.Rows(I).Cells("SalesRate").Value = Decimal.Round(DTPriceList.Rows(0).Item("SalesRate"), 4)

                            End If
                        End If
                    End If
                End If
                PGrid.Rows(I).Cells("PurchaseRate").Value = Decimal.Round(DTPriceList.Rows(0).Item("PurchaseRate"), 4)
                PGrid.Rows(I).Cells("MRPRate").Value = Decimal.Round(DTPriceList.Rows(0).Item("MRPRate"), 4)
                PGrid.Rows(I).Cells("DiscountRate").Value = Decimal.Round(DTPriceList.Rows(0).Item("DiscountRate"), 4)
            Next
            Dim Rate As Decimal = PGrid.Rows(I).Cells("SalesRate").Value
            Dim DISPERCENT As Decimal = PGrid.Rows(I).Cells("DiscountRate").Value
            Dim QTY As Decimal = PGrid.Rows(I).Cells("UnitQty").Value
            PGrid.Rows(I).Cells("inclrate").ToolTipText = CStr(Rate)

            ' For example, rate 50 at 10 percent discount with UnitQty 24 gives 50 × 0.10 × 24 =
            ' 120.00.
            Dim DiscountAmt As Decimal = (Rate * (DISPERCENT / 100)) * QTY
            PGrid.Rows(I).Cells("DiscountAmount").Value = Decimal.Round(DiscountAmt, 2)
            PGrid.Rows(I).Cells("TAX").Tag = DT.Rows(0).Item("TAX")
            PGrid.Rows(I).Cells("TAXAmount").Tag = SingleDouble("Select TaxRate From Master_Account Where ID='" & DT.Rows(0).Item("TAX") & "'")
            ' The tax amount is the account's TaxRate percent of SalesRate minus the DiscountRate
            ' cell. For example, 18 percent of (50 − 10) gives 7.2.
            PGrid.Rows(I).Cells("TAXAmount").Value = (Val(PGrid.Rows(I).Cells("TAXAmount").Tag) / 100) * (PGrid.Rows(I).Cells("SalesRate").Value - Val(PGrid.Rows(I).Cells("DiscountRate").Value))
            PGrid.Rows(I).Cells("TAX").Value = SingleString("Select Name From Master_Account Where ID='" & PGrid.Rows(I).Cells("TAX").Tag & "'")
            ' Row totals are recalculated before the document totals, and only after every cell is
            ' set. Any exception is swallowed, so a failure partway through leaves the row partly
            ' filled.
            RowSummations(PGrid.Rows(I).Index, "")
            Summations("")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Replaces each digit with a letter (0→o, 1→a, …, 9→i), so "205" becomes "boe". Non-digit
    ''' characters are kept. If D is Nothing, ToString throws and the function returns "o".
    ''' </summary>
    Function SECRETCODE(ByVal D As String) As String
        Try
            Dim Coded = D.ToString.Replace("0", "o").Replace("1", "a").Replace("2", "b").Replace("3", "c").Replace("4", "d").Replace("5", "e").Replace("6", "f").Replace("7", "g").Replace("8", "h").Replace("9", "i")
            Return Coded
        Catch ex As Exception
            Return "o"
        End Try
    End Function
    ''' <summary>
    ''' In view mode the invoice number is taken from AccessibleDescription, and Mode is set before
    ''' ViewDataInfo loads the invoice. In any other mode this does the same as clicking New.
    ''' </summary>
    Sub Goto_Edit(sender As Object, e As System.EventArgs)

        If AccessibleName = "VIEW" Then
            TInvoice.Text = AccessibleDescription
            Mode = "VIEW"
            ViewDataInfo()

        Else
            BTNNew_Click(sender, e)

        End If

    End Sub
End Class

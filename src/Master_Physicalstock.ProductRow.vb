' Fills one line of the PGrid product grid from a chosen product's master record and its default
' price-list unit, then recalculates the row and grand totals. Grid_Row_Product_Only writes values
' into cell Values and stores lookup keys and flags in Tags, such as the product ID, batch flag,
' weight-scale flag, unit and tax account, for later use. SECRETCODE turns each digit of a string
' into a letter. Goto_Edit uses the form's AccessibleName to choose between loading a saved
' invoice for viewing and starting a new sale.
Partial Public Class Master_Physicalstock
    Inherits System.Windows.Forms.Form

    Public Sub Grid_Row_Product_Only(ByVal I As Integer, Optional ByVal Indexfrom As String = "", Optional ByVal ProductID As String = "")
        Try
            ' Single quotes in the ID are doubled before it is placed into the query text.
            DT = General_Class.Get_Datatable("Select ID as Product,Name,Parent,Package ,IsNull(InclRate,0) As InclRate ,IsNull(Weightscale,0) As Weightscale,DiscountRate,MRP,SalesRate ,Tax,PurchaseRate ,0 as Code,IsNull((Select Freeproductqty from Master_PriceList Where ID=MP.DefaultUnit),0) As Freeproductqty from Master_Product mp Where ID='" & Replace(If(Indexfrom = "Grid" And ProductID = "", PGrid.Rows(I).Cells("Product").Tag & "", ProductID), "'", "''") & "' ")
            ' An unknown product leaves the row unchanged.
            If DT.Rows.Count = 0 Then
                Exit Sub
            End If
            If Indexfrom = "Grid" And ProductID = "" Then
                ProductID = PGrid.Rows(I).Cells("Product").Tag
                If NEGATIVESTOCK("MASTER_PRODUCT", ProductID) = False Then Exit Sub
            ElseIf Indexfrom = "Grid" And I = 0 And Not ProductID = "" Then
                I = PGrid.CurrentRow.Index
                If TABLE = "PURCHASERETURN" Then
                    If NEGATIVESTOCK("MASTER_PRODUCT", ProductID) = False Then Exit Sub
                End If
            End If
            PGrid.CurrentCell = PGrid.Rows(I).Cells("Product")
            PGrid.Rows(I).Cells("Product").Tag = DT.Rows(0)("Product")
            PGrid.Rows(I).Cells("BALANCEQTY").Value = General_Class.SingleDouble("Select Quantity From Master_Product Where ID='" & DT.Rows(0)("Product") & "'")
            PGrid.Rows(I).Cells("Company").Value = DT.Rows(0)("Parent")
            PGrid.Rows(I).Cells("Product").Value = DT.Rows(0)("Name")
            PGrid.Rows(I).Cells("Package").Value = DT.Rows(0)("Package")
            PGrid.Rows(I).Cells("Code").Value = DT.Rows(0)("Code")
            ' The row Tag holds the product's Batch flag. When it is 0, BatchNO is fixed to
            ' "BASE".
            PGrid.Rows(I).Tag = General_Class.SingleInteger("Select  Batch From Master_Product Where ID='" & DT.Rows(0)("Product") & "'", False)

            PGrid.Rows(I).Cells("Weightscale").Tag = General_Class.SingleInteger("Select Weightscale From Master_Product Where ID='" & DT.Rows(0)("Product") & "'", False)
            PGrid.Rows(I).Cells("inclrate").Tag = General_Class.SingleInteger("Select inclrate From Master_Product Where ID='" & DT.Rows(0)("Product") & "'", False)
            If PGrid.Rows(I).Tag = 0 Then PGrid.Rows(I).Cells("BatchNO").Value = "BASE" Else PGrid.Rows(I).Cells("BatchNO").Value = ""

            ' The Weight cell is editable only for weight-scale products. For other products it is
            ' locked at 0.
            If PGrid.Rows(I).Cells("Weightscale").Tag = 0 Then PGrid.Rows(I).Cells("Weight").ReadOnly = True : PGrid.Rows(I).Cells("Weight").Value = 0 Else PGrid.Rows(I).Cells("Weight").ReadOnly = False
            ' UnitQty.Tag is the number of base units in the default price-list unit.
            PGrid.Rows(I).Cells("UnitQty").Tag = General_Class.SingleDouble("Select Qty from  Master_Pricelist Where  ID=( Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0)("Product") & "')")
            ' An existing quantity is kept. Otherwise the product's DefaultQty is used, and 1 if
            ' that is also 0.
            If Val(PGrid.Rows(I).Cells("Quantity").Value) = 0 Then PGrid.Rows(I).Cells("Quantity").Value = General_Class.SingleDouble("Select DefaultQty from Master_Product Where ID ='" & DT.Rows(0)("Product") & "'")
            If Val(PGrid.Rows(I).Cells("Quantity").Value) = 0 Then PGrid.Rows(I).Cells("Quantity").Value = 1
            ' For example, Quantity 2 with a unit of 12 gives UnitQty 24.
            PGrid.Rows(I).Cells("UnitQty").Value = PGrid.Rows(I).Cells("Quantity").Value * PGrid.Rows(I).Cells("UnitQty").Tag

            Dim Unit As Integer = General_Class.SingleInteger("Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0)("Product") & "'", False)
            Dim DT1 As New DataTable
            PGrid.Rows(I).Cells("Unit").Value = General_Class.SingleString("Select (Select NAME From Master_Unit Where ID=P.Unit) from  Master_Pricelist P Where  ID=" & Unit)
            PGrid.Rows(I).Cells("Unit").Tag = Unit
            DT1 = General_Class.Get_Datatable("Select IsNull(SalesRate,0) As SalesRate,IsNull(SalesRate1,0) as SalesRate1,IsNull(SalesRate2,0) As SalesRate2,IsNull(SalesRate3,0) As SalesRate3,IsNull(PurchaseRate,0) As PurchaseRate,IsNull(MRPRate,0) AS MRPRate,IsNull(DiscountRate,0) AS DiscountRate,IsNull(Freeproduct,0) AS Freeproduct  From Master_PriceList Where ID='" & Unit & "'")
            ' Every pass reads row 0, and PricelistS is set to "STANDARD" each time.
            For RowIndex As Integer = 0 To DT1.Rows.Count - 1
                PricelistS = "STANDARD"
                PGrid.Rows(I).Cells("PurchaseRate").Value = Decimal.Round(CDec(DT1.Rows(0)("PurchaseRate")), 4)
                PGrid.Rows(I).Cells("SalesRate").Value = Decimal.Round(CDec(DT1.Rows(0)("SalesRate")), 4)
                PGrid.Rows(I).Cells("MRPRate").Value = Decimal.Round(CDec(DT1.Rows(0)("MRPRate")), 4)
                PGrid.Rows(I).Cells("DiscountRate").Value = Decimal.Round(CDec(DT1.Rows(0)("DiscountRate")), 4)
            Next
            Dim PRATE As Decimal = PGrid.Rows(I).Cells("Purchaserate").Value
            Dim DISCOUNT As Decimal = PGrid.Rows(I).Cells("DiscountRate").Value
            Dim UNITQUANTITY As Decimal = PGrid.Rows(I).Cells("UnitQty").Value

            PGrid.Rows(I).Cells("inclrate").ToolTipText = PRATE
            ' The discount is a percentage of the purchase rate, scaled by base units. For
            ' example, rate 100, discount 5 and UnitQty 24 gives 120.
            Dim DISAMOUNT As Decimal = (PRATE * (DISCOUNT / 100)) * UNITQUANTITY
            PGrid.Rows(I).Cells("DiscountAmount").Value = Decimal.Round(DISAMOUNT, 2)
            PGrid.Rows(I).Cells("TAX").Tag = DT.Rows(0)("TAX")
            PGrid.Rows(I).Cells("TAXAmount").Tag = General_Class.SingleDouble("Select TaxRate From Master_Account Where ID='" & DT.Rows(0)("TAX") & "'")
            ' Tax is the account's TaxRate percent of SalesRate minus the raw DiscountRate value.
            ' For example, 5% of (200 − 10) gives 9.5.
            PGrid.Rows(I).Cells("TAXAmount").Value = (Val(PGrid.Rows(I).Cells("TAXAmount").Tag) / 100) * (PGrid.Rows(I).Cells("SalesRate").Value - Val(PGrid.Rows(I).Cells("DiscountRate").Value))
            PGrid.Rows(I).Cells("TAX").Value = General_Class.SingleString("Select Name From Master_Account Where ID='" & PGrid.Rows(I).Cells("TAX").Tag & "'")
            ' The row total is recalculated before the grand totals, which depend on it.
            RowSummations(PGrid.Rows(I).Index, "")
            Summations("")
        Catch exp As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Replaces each digit with a letter: 0→o and 1 to 9→a to i. All other characters are left
    ''' unchanged, so "1209" becomes "aboi".
    ''' </summary>
    Public Function SECRETCODE(ByVal D As String) As String
        Try
            Dim Tt As String = D.ToString.Replace("0", "o").Replace("1", "a").Replace("2", "b").Replace("3", "c").Replace("4", "d").Replace("5", "e").Replace("6", "f").Replace("7", "g").Replace("8", "h").Replace("9", "i")
            Return Tt
        Catch ex As Exception
            ' A Nothing input throws at D.ToString, so the function returns "o".
            Return "o"
        End Try
    End Function
    ''' <summary>
    ''' In "VIEW" mode, the invoice number comes from AccessibleDescription and ViewDataInfo loads
    ''' it. Otherwise a new sale is started through NewSales_Click.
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

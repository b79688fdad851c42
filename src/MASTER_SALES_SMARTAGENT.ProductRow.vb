' Fills one line of the product grid from the database for a chosen product, then recalculates
' that line and the form's totals. It also holds a helper that turns digits into letters, and a
' handler that either shows a saved record or starts a new entry. Grid_Row_Product_Only looks up
' the product and writes its details into the row's cells and tags. It then picks a sales rate
' from the price list named in TPricelist, adds the LAdditional percentage, works out discount and
' tax, and calls RowSummations before Summations. Any error is swallowed, so a failure midway
' leaves the row partly filled.
Imports cynetra.FrmSales
Imports System.Data.OleDb
Imports System
Imports System.IO.StringReader
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Xml.XPath
Imports System.Drawing.Bitmap
Imports System.Drawing.Printing
Imports System.Drawing.Font
Imports System.Drawing.Brush
Imports System.Drawing.Color
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Goto_Edit copies the form's AccessibleDescription into this label before ViewDataInfo runs.
    ''' </summary>
    Public WithEvents TInvoice As System.Windows.Forms.Label
    ''' <summary>
    ''' Its text is read as a percentage added on top of the chosen sales rate.
    ''' </summary>
    Private WithEvents LAdditional As System.Windows.Forms.Label

    Public Sub Grid_Row_Product_Only(ByVal I As Integer, Optional ByVal Indexfrom As String = "", Optional ByVal ProductID As String = "")
        Try

            ' The product is looked up by the ProductID argument (from the grid with none, by the Product
            ' cell's Tag) before the grid cases below run.
            ' If no product matches, the sub exits with the row unchanged. Quotes are doubled so
            ' an ID containing an apostrophe stays one SQL literal.
            DT = General_Class.Get_Datatable("Select ID as Product,Name,Parent,Package,IsNull(Barcode,'') as Barcode ,IsNull(InclRate,0) As InclRate ,IsNull(Weightscale,0) As Weightscale,DiscountRate,MRP,SalesRate ,Tax,PurchaseRate ,0 as Code,IsNull((Select Freeproductqty from Master_PriceList Where ID=MP.DefaultUnit),0) As Freeproductqty from Master_Product mp Where ID='" & Replace(If(Indexfrom = "Grid" And ProductID = "", PGrid.Rows(I).Cells("Product").Tag & "", ProductID), "'", "''") & "' ")
            If DT.Rows.Count = 0 Then Exit Sub

            If Indexfrom = "Grid" And ProductID = "" Then
                ProductID = PGrid.Rows(I).Cells("Product").Tag
                If NEGATIVESTOCK("MASTER_PRODUCT", ProductID) = False Then Exit Sub
            ElseIf Indexfrom = "Grid" And I = 0 And ProductID <> "" Then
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
            ' The row Tag keeps the product's Batch flag. Zero marks a non-batch product, which
            ' gets the fixed "BASE" batch and its barcode; otherwise the batch number is cleared
            ' for entry.
            PGrid.Rows(I).Tag = General_Class.SingleInteger("Select  Batch From Master_Product Where ID='" & DT.Rows(0)("Product") & "'", False)
            PGrid.Rows(I).Cells("Weightscale").Tag = General_Class.SingleInteger("Select Weightscale From Master_Product Where ID='" & DT.Rows(0)("Product") & "'", False)
            PGrid.Rows(I).Cells("inclrate").Tag = General_Class.SingleInteger("Select inclrate From Master_Product Where ID='" & DT.Rows(0)("Product") & "'", False)
            If PGrid.Rows(I).Tag = 0 Then
                PGrid.Rows(I).Cells("BatchNO").Value = "BASE"
                PGrid.Rows(I).Cells(Barcode.Name).Value = DT.Rows(0)("Barcode")

            Else
                PGrid.Rows(I).Cells("BatchNO").Value = ""
            End If
            ' The Weight cell can be edited only for weight-scale products; for others it is
            ' locked at 0.
            If PGrid.Rows(I).Cells("Weightscale").Tag = 0 Then
                PGrid.Rows(I).Cells("Weight").ReadOnly = True
                PGrid.Rows(I).Cells("Weight").Value = 0
            Else
                PGrid.Rows(I).Cells("Weight").ReadOnly = False
            End If
            ' The Tag holds how many base units the default price-list unit holds. An empty
            ' Quantity takes the product's DefaultQty, and 1 if that is also zero.
            PGrid.Rows(I).Cells("UnitQty").Tag = General_Class.SingleDouble("Select Qty from  Master_Pricelist Where  ID=( Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0)("Product") & "')")
            If Val(PGrid.Rows(I).Cells("Quantity").Value) = 0 Then
                PGrid.Rows(I).Cells("Quantity").Value = General_Class.SingleDouble("Select DefaultQty from Master_Product Where ID ='" & DT.Rows(0)("Product") & "'")
                If Val(PGrid.Rows(I).Cells("Quantity").Value) = 0 Then PGrid.Rows(I).Cells("Quantity").Value = 1
            End If
            ' For example, Quantity 3 with a unit Qty of 12 gives UnitQty 36.
            PGrid.Rows(I).Cells("UnitQty").Value = PGrid.Rows(I).Cells("Quantity").Value * PGrid.Rows(I).Cells("UnitQty").Tag


            Dim DefaultUnitID As Integer = General_Class.SingleInteger("Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0)("Product") & "'", False)
            Dim DTUnit As New DataTable
            PGrid.Rows(I).Cells("Unit").Value = General_Class.SingleString("Select (Select NAME From Master_Unit Where ID=P.Unit) from  Master_Pricelist P Where  ID=" & DefaultUnitID)
            PGrid.Rows(I).Cells("Unit").Tag = DefaultUnitID

            ' The lookup is by the default unit's ID, and each pass reads row 0. If no row comes
            ' back, the loop does not run and the rate cells keep their old values.
            DTUnit = General_Class.Get_Datatable("Select IsNull(SalesRate,0) As SalesRate,IsNull(SalesRate1,0) as SalesRate1,IsNull(SalesRate2,0) As SalesRate2,IsNull(SalesRate3,0) As SalesRate3,IsNull(PurchaseRate,0) As PurchaseRate,IsNull(MRPRate,0) AS MRPRate,IsNull(DiscountRate,0) AS DiscountRate,IsNull(Freeproduct,0) AS Freeproduct  From Master_PriceList Where ID='" & DefaultUnitID & "'")
            For UnitRow As Integer = 0 To DTUnit.Rows.Count - 1

                ' PRICE1 to PRICE3 choose the matching rate column; STANDARD or any other text
                ' uses the base SalesRate. All rates are rounded to 4 decimals.
                If TPricelist.Text = "STANDARD" Then
                    PGrid.Rows(I).Cells("SalesRate").Value = Decimal.Round(CDec(DTUnit.Rows(0)("SalesRate")), 4)
                ElseIf TPricelist.Text = "PRICE1" Then
                    PGrid.Rows(I).Cells("SalesRate").Value = Decimal.Round(CDec(DTUnit.Rows(0)("SalesRate1")), 4)
                ElseIf TPricelist.Text = "PRICE2" Then
                    PGrid.Rows(I).Cells("SalesRate").Value = Decimal.Round(CDec(DTUnit.Rows(0)("SalesRate2")), 4)
                ElseIf TPricelist.Text = "PRICE3" Then
                    PGrid.Rows(I).Cells("SalesRate").Value = Decimal.Round(CDec(DTUnit.Rows(0)("SalesRate3")), 4)
                Else
                    PGrid.Rows(I).Cells("SalesRate").Value = Decimal.Round(CDec(DTUnit.Rows(0)("SalesRate")), 4)
                End If

                PGrid.Rows(I).Cells("PurchaseRate").Value = Decimal.Round(CDec(DTUnit.Rows(0)("PurchaseRate")), 4)
                PGrid.Rows(I).Cells("MRPRate").Value = Decimal.Round(CDec(DTUnit.Rows(0)("MRPRate")), 4)
                PGrid.Rows(I).Cells("DiscountRate").Value = Decimal.Round(CDec(DTUnit.Rows(0)("DiscountRate")), 4)

            Next
            Dim AdditionalAmount As Decimal
            Try
                ' For example, a rate of 200 with LAdditional at 5 adds 10, giving 210. Values
                ' below 0.01 are skipped, and a conversion error leaves the rate as it was.
                If Val(LAdditional.Text) >= 0.01 Then
                    AdditionalAmount = Val(PGrid.Rows(I).Cells("SalesRate").Value) * Val(LAdditional.Text) / 100
                    PGrid.Rows(I).Cells("SalesRate").Value = PGrid.Rows(I).Cells("SalesRate").Value + AdditionalAmount
                End If
            Catch ex As Exception
            End Try

            Dim Sales As Decimal = PGrid.Rows(I).Cells("SalesRate").Value
            Dim DisPer As Decimal = PGrid.Rows(I).Cells("DiscountRate").Value
            Dim Qty As Decimal = PGrid.Rows(I).Cells("UnitQty").Value

            ' The tooltip shows the sales rate after the additional percentage is added.
            PGrid.Rows(I).Cells(Inclrate.Name).ToolTipText = Sales

            ' The discount percent applies to the rate times UnitQty. For example, 210 at 10% over
            ' 36 units gives 756.00.
            Dim DiscAmt As Decimal = ((Sales * (DisPer / 100)) * Qty)
            PGrid.Rows(I).Cells("DiscountAmount").Value = Decimal.Round(DiscAmt, 2)

            PGrid.Rows(I).Cells("TAX").Tag = DT.Rows(0)("TAX")
            PGrid.Rows(I).Cells("TAXAmount").Tag = General_Class.SingleDouble("Select TaxRate From Master_Account Where ID='" & DT.Rows(0)("TAX") & "'")
            ' The Tag holds the tax account's rate in percent. The amount is rate/100 × (SalesRate
            ' − DiscountRate) and is not multiplied by quantity. For example, 5% with 210 and 10
            ' gives 10.
            PGrid.Rows(I).Cells("TAXAmount").Value = Val(PGrid.Rows(I).Cells("TAXAmount").Tag) / 100 * (PGrid.Rows(I).Cells("SalesRate").Value - Val(PGrid.Rows(I).Cells("DiscountRate").Value))
            PGrid.Rows(I).Cells("TAX").Value = General_Class.SingleString("Select Name From Master_Account Where ID='" & PGrid.Rows(I).Cells("TAX").Tag & "'")

            ' The row's own totals are computed first, then the form-wide totals are recomputed.
            RowSummations(PGrid.Rows(I).Index)
            Summations()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each digit 0–9 becomes o, a, b … i in turn, and other characters are kept, so "120" becomes
    ''' "abo". If D is Nothing, the exception path returns "o".
    ''' </summary>
    Public Function SECRETCODE(ByVal D As String) As String
        Try
            Dim DString As String = D.ToString.Replace("0", "o").Replace("1", "a").Replace("2", "b").Replace("3", "c").Replace("4", "d").Replace("5", "e").Replace("6", "f").Replace("7", "g").Replace("8", "h").Replace("9", "i")
            Return (DString)
        Catch ex As Exception
            Return ("o")
        End Try
    End Function
    ''' <summary>
    ''' When the form's AccessibleName is "VIEW", the record numbered by AccessibleDescription is
    ''' shown in view mode; otherwise the new-entry handler runs with the same sender and arguments.
    ''' </summary>
    Public Sub Goto_Edit(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.AccessibleName = "VIEW" Then
            TInvoice.Text = Me.AccessibleDescription
            Mode = "VIEW"
            ViewDataInfo()
        Else
            BTNNew_Click(sender, e)
        End If
    End Sub

End Class

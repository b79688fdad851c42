' Fills and checks rows of two product grids on a manufacturing form: PGrid rows are filled from
' the database either by batch ID or by product ID, then priced, and both PGrid and RGrid can be
' validated against master tables. Each fill method writes names into cell values and database IDs
' into cell Tags, puts the product's batch flag on the row Tag, and ends by calling
' PGrid_RowSummations. PGrid_RowSummations recomputes one row's net amount from those Tags and
' values and then totals every row into ProAmount. ErrorCheck later compares each displayed name
' with the name looked up through its Tag, so Tags written during filling must stay in step with
' the visible text. Database reads here go through Get_Datatable and the Single helpers, and the
' shared DT field is overwritten by each fill call.
Partial Public Class Master_Manufacture_II
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' RGrid is only validated in this code, by ErrorCheck, which expects its cells to use the same
    ''' Tag scheme as PGrid.
    ''' </summary>
    Public WithEvents RGrid As cynetra.MyDataGridView
    ''' <summary>
    ''' PGrid is filled and priced by the methods below, one row at a time, addressed by row index.
    ''' </summary>
    Public WithEvents PGrid As cynetra.MyDataGridView
    ''' <summary>
    ''' The button's Text displays the summed PNetAmount of all PGrid rows and is refreshed by every
    ''' PGrid_RowSummations call.
    ''' </summary>
    Friend WithEvents ProAmount As System.Windows.Forms.Button
    Friend WithEvents RProduct As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PCompany As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' PProduct keeps the product name in Value and the Master_Product ID in Tag, and ErrorCheck
    ''' requires the two to match.
    ''' </summary>
    Friend WithEvents PProduct As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' PBatchNO keeps the batch number in Value and the Master_BatchList ID in Tag, or the text
    ''' BASE for products whose Batch flag is 0.
    ''' </summary>
    Friend WithEvents PBatchNO As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' PUnit shows the unit name while its Tag holds a Master_Pricelist ID, not a unit ID.
    ''' </summary>
    Friend WithEvents PUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' PUnitQty.Tag holds the price list quantity per unit, and the Value is recomputed as
    ''' PQuantity times that Tag.
    ''' </summary>
    Friend WithEvents PUnitQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PPurchaseRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PNetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PSalesRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PMRPRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PPackageName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PMFDDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PExpiryDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PSalesIncluded As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BWeight As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Both fill methods load their source row into this shared table, so each call replaces what
    ''' the previous call left.
    ''' </summary>
    Dim DT As DataTable
#Region "GRID PURCHASE PLUS"
    ''' <summary>
    ''' Fills row r of PGrid from the batch whose ID matches BatchValue, choosing the product's
    ''' smallest price list unit and setting PQuantity to qty. The match uses SQL Like with quotes
    ''' doubled, so % or _ in BatchValue act as wildcards and the first returned row is used. An
    ''' empty BatchValue or no match leaves the row untouched; any later error is swallowed, which
    ''' can leave the row partly filled.
    ''' </summary>
    Public Sub PGrid_Row_BatchAdd_Only(ByVal BatchValue As String, ByVal Indexfrom As String, ByVal r As Integer, Optional ByVal qty As Decimal = 0)
        'Dispaly Product and Rates from Master_BatchList When BatchNo is entered
        Try
            'Checking Any One Of The Numbers Entered
            If BatchValue = "" Then Exit Sub

            'FromBatchList
            DT = Get_Datatable("Select B.ID as BatchID,B.Product,P.Name,P.Parent,B.Package,B.BatchNO,B.Discount,B.MRP,B.SalesRate,B.SalesRate1,B.SalesRate2,B.SalesRate3,B.STax,B.PurchaseRate,B.Code,B.FreeProduct,(Select Name From Master_Product Where ID=B.FreeProduct) AS FreeProductName,IsNull((Select Name From Master_Size Where ID=B.Size),'') AS BSize,IsNull(B.BWeight,'') AS BWeight,IsNull((Select Name From Master_Style Where ID=B.Style),'') AS BStyle,IsNull((Select Name From Master_Color Where ID=B.Color),'') AS BColor,IsNull((Select Name From Master_Pattern Where ID=B.Pattern),'') AS BPattern,B.FreeProductQty From Master_BatchList B Left Join Master_Product P On B.Product=P.ID Where B.ID Like  '" & Replace(BatchValue, "'", "''") & "' ")
            If DT.Rows.Count = 0 Then Exit Sub
            Dim RowIndex As Integer = 0
            RowIndex = r
            'FromProduct
            PGrid.Rows(RowIndex).Cells("PProduct").Tag = DT.Rows(0).Item("Product")
            ' r must be an existing row index, otherwise the outer Catch ends the method without
            ' filling anything.
            PGrid.CurrentCell = PGrid.Rows(RowIndex).Cells("PProduct")
            PGrid.Rows(RowIndex).Cells("PProduct").Value = DT.Rows(0).Item("Name")
            PGrid.Rows(RowIndex).Cells("PPackageName").Value = DT.Rows(0).Item("Package")
            PGrid.Rows(RowIndex).Cells("PBatchNO").Value = DT.Rows(0).Item("BatchNO")
            PGrid.Rows(RowIndex).Cells("PBatchNO").Tag = DT.Rows(0).Item("BatchID")
            ' The product's Batch flag is kept on the row Tag; PGrid_RowSummations treats 1 as
            ' batchwise and prices on PUnitQty instead of PQuantity.
            PGrid.Rows(RowIndex).Tag = SingleInteger("Select Batch From Master_Product Where ID='" & DT.Rows(0).Item("Product") & "'", False)
            Dim MinUnitQty, UnitID As Integer
            Dim UnitName As String
            'FromUnit
            MinUnitQty = SingleInteger("Select MIN(Qty) From  Master_Pricelist Where ProductName ='" & PGrid.Rows(RowIndex).Cells("PProduct").Tag & "'", False)
            UnitID = SingleInteger("Select MIN(Unit) From  Master_Pricelist Where ProductName ='" & PGrid.Rows(RowIndex).Cells("PProduct").Tag & "' And Qty='" & MinUnitQty & "'", False)
            UnitName = SingleString("Select Name From Master_Unit Where ID ='" & UnitID & "'")
            Dim PriceListID As Integer
            ' The Tag gets the price list row for this product and unit, which ErrorCheck uses to
            ' look the unit name back up.
            PriceListID = SingleInteger("Select ID From  Master_Pricelist Where ProductName ='" & PGrid.Rows(RowIndex).Cells("PProduct").Tag & "' And Unit='" & UnitID & "'", False)
            PGrid.Rows(RowIndex).Cells("PUnit").Tag = PriceListID
            PGrid.Rows(RowIndex).Cells("PUnit").Value = UnitName
            'FromUnitQty
            PGrid.Rows(RowIndex).Cells("PUnitQty").Value = MinUnitQty
            ' Value and Tag both start as the per-unit Qty, but PGrid_RowSummations then sets the
            ' Value to qty times this Tag, so with the default qty of 0 it becomes 0.
            PGrid.Rows(RowIndex).Cells("PUnitQty").Tag = MinUnitQty
            'FromBaseQty
            PGrid.Rows(RowIndex).Cells("PQuantity").Value = qty
            'FromMRP
            Dim prate As Decimal
            prate = (Val(DT.Rows(0).Item("MRP"))) * 1.00000001
            ' MRP is shown rounded to two decimal places, while the purchase and sales rates below
            ' are copied unrounded.
            PGrid.Rows(RowIndex).Cells("PMRPRate").Value = Decimal.Round(prate, 2)
            'FromPurchaseRate
            PGrid.Rows(RowIndex).Cells("PPurchaseRate").Value = DT.Rows(0).Item("PurchaseRate")
            Dim pvat As Decimal
            pvat = (Val(DT.Rows(0).Item("SalesRate"))) * 1.00000001
            PGrid.Rows(RowIndex).Cells("PSalesRate").Value = DT.Rows(0).Item("SalesRate")
            'FromMFDDate
            PGrid.Rows(RowIndex).Cells("PMFDDate").Value = SingleString("Select Comment2 From Master_BatchList where ID='" & DT.Rows(0).Item("BatchID") & "'")
            Dim itemdu As Decimal
            itemdu = Val(SingleString("Select Comment1 From Master_BatchList where ID='" & DT.Rows(0).Item("BatchID") & "'")) * 1.0000001
            PGrid.Rows(r).Cells("PSalesIncluded").Value = Math.Round(itemdu, 2)
            'FromExpiryDate
            PGrid.Rows(RowIndex).Cells("PExpiryDate").Value = SingleString("Select Convert(Nvarchar(20),Expirydate,103) From Master_BatchList where ID='" & DT.Rows(0).Item("BatchID") & "'")
            'FromDescription
            PGrid.Rows(RowIndex).Cells("PDescription").Value = SingleString("Select BDescription From Master_BatchList where ID='" & DT.Rows(0).Item("BatchID") & "'")
            ' A failure copying BWeight is ignored on its own so the row still reaches
            ' PGrid_RowSummations.
            Try
                PGrid.Rows(RowIndex).Cells("BWeight").Value = DT.Rows(0).Item("BWeight")
            Catch ex As Exception

            End Try
            PGrid_RowSummations(RowIndex)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub PGrid_Row_Product_Only(ByVal I As Integer, Optional ByVal Indexfrom As String = "", Optional ByVal ProductID As String = "")
        Try
            'FromProduct
            DT = Get_Datatable("Select ID as Product,Name,Parent,Package ,IsNull(InclRate,0) As InclRate ,IsNull(Weightscale,0) As Weightscale,DiscountRate,MRP,SalesRate ,Tax,PurchaseRate ,0 as Code,IsNull((Select Freeproductqty from Master_PriceList Where ID=MP.DefaultUnit),0) As Freeproductqty,Description from Master_Product mp Where ID='" & Replace(ProductID, "'", "''") & "' ")

            If DT.Rows.Count = 0 Then
                Exit Sub
            End If
            Try

            Catch ex As Exception

            End Try

            PGrid.Rows(I).Cells("PProduct").Tag = DT.Rows(0).Item("Product")
            PGrid.CurrentCell = PGrid.Rows(I).Cells("pProduct")
            PGrid.Rows(I).Cells("PProduct").Value = DT.Rows(0).Item("Name")
            PGrid.Rows(I).Cells("PPackageName").Value = DT.Rows(0).Item("Package")

            Dim PriceListID As Integer
            Dim UnitRates As DataTable
            PGrid.Rows(I).Tag = SingleInteger("Select  Batch From Master_Product Where ID='" & DT.Rows(0).Item("Product") & "'", False)
            ' Products whose Batch flag is 0 get the batch text BASE, which ErrorCheck accepts
            ' without a batch lookup.
            If PGrid.Rows(I).Tag = 0 Then
                PGrid.Rows(I).Cells("PBatchNO").Value = "BASE"
            End If
            ' The unit factor comes from the price list row named by the product's DefaultUnit.
            PGrid.Rows(I).Cells("PUnitQty").Tag = SingleDouble("Select Qty from  Master_Pricelist Where  ID=( Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0).Item("Product") & "')")
            PGrid.Rows(I).Cells("PQuantity").Value = 0
            ' Company lookup failures are ignored so the rest of the row is still filled.
            Try
                PGrid.Rows(I).Cells("PCompany").Tag = SingleString("Select Company From Master_Product where ID='" & DT.Rows(0).Item("Product") & "'")
                PGrid.Rows(I).Cells("PCompany").Value = SingleString("Select Name From Master_Company where ID='" & Val(PGrid.Rows(I).Cells("PCompany").Tag) & "'")
            Catch ex As Exception

            End Try
            PGrid.Rows(I).Cells("PUnitQty").Value = PGrid.Rows(I).Cells("PQuantity").Value * PGrid.Rows(I).Cells("PUnitQty").Tag
            PriceListID = SingleInteger("Select DefaultUnit from Master_Product Where ID ='" & DT.Rows(0).Item("Product") & "'", False)
            ' For an Integer, comparing with Nothing is the same as comparing with 0, so these
            ' fallbacks run when the ID found is 0: first the entry with Qty 1, then the lowest
            ' price list ID for the product.
            If PriceListID = Nothing Then
                PriceListID = SingleInteger("Select ID From Master_Pricelist where ProductName='" & DT.Rows(0).Item("Product") & "' And Qty=1", False)
            End If
            If PriceListID = Nothing Then
                PriceListID = SingleInteger("Select Min(ID) From Master_Pricelist where ProductName='" & DT.Rows(0).Item("Product") & "'", False)
            End If
            UnitRates = New DataTable

            'FromUnit
            PGrid.Rows(I).Cells("PUnit").Value = SingleString("Select (Select NAME From Master_Unit Where ID=P.Unit) from  Master_Pricelist P Where  ID=" & PriceListID)
            PGrid.Rows(I).Cells("PUnit").Tag = PriceListID
            ' Rates are read with IsNull defaults of 0 and rounded to two decimal places below.
            UnitRates = Get_Datatable("Select IsNull(SalesRate,0) As SalesRate,IsNull(SalesRate1,0) as SalesRate1,IsNull(SalesRate2,0) As SalesRate2,IsNull(SalesRate3,0) As SalesRate3,IsNull(PurchaseRate,0) As PurchaseRate,IsNull(MRPRate,0) AS MRPRate,IsNull(DiscountRate,0) AS DiscountRate,IsNull(Freeproduct,0) AS Freeproduct,IsNull(Freeproductqty,0) AS Freeproductqty  From Master_PriceList Where ID='" & PriceListID & "'")
            ' When no price list row has ID PriceListID, the rate cells keep whatever values they
            ' held before.
            For k As Integer = 0 To UnitRates.Rows.Count - 1
                PGrid.Rows(I).Cells("PSalesRate").Value = Decimal.Round(CDec(Val(UnitRates.Rows(0).Item("SalesRate"))), 2)
                PGrid.Rows(I).Cells("PMRPRate").Value = Decimal.Round(CDec(Val(UnitRates.Rows(0).Item("MRPRate"))), 2)
                PGrid.Rows(I).Cells("PPurchaseRate").Value = Decimal.Round(CDec(Val(UnitRates.Rows(0).Item("PurchaseRate"))), 2)
            Next
            PGrid_RowSummations(PGrid.Rows(I).Index)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Recalculates row RN of PGrid, then the grid total. PUnitQty becomes PQuantity times the
    ''' PUnitQty Tag, and the row Tag picks the billed quantity: 1 uses PUnitQty, anything else
    ''' PQuantity. For PQuantity 2, Tag 6 and purchase rate 10, a batchwise row gives 12 × 10 = 120
    ''' and any other row 2 × 10 = 20.
    ''' </summary>
    Public Sub PGrid_RowSummations(ByVal RN As Integer, Optional ByVal Sender As String = "")
        Dim UnitQty, Unitrate, FQty, FRate, PurchseRate, NetAmount, TotalNetAmount, basenet As Decimal
        Dim totalcharges As Decimal
        Try
            PGrid.Rows(RN).Cells("PUnitQty").Value = Val(PGrid.Rows(RN).Cells("PQuantity").Value) * Val(PGrid.Rows(RN).Cells("PUnitQty").Tag)
            PurchseRate = Val(PGrid.Rows(RN).Cells("PPurchaserate").Value)
            ' Unlike the line above, this multiplies raw cell values, so a value that cannot be
            ' converted throws here and PNetAmount keeps its old value.
            PGrid.Rows(RN).Cells("PUnitQty").Value = PGrid.Rows(RN).Cells("PQuantity").Value * PGrid.Rows(RN).Cells("PUnitQty").Tag
            UnitQty = Val(PGrid.Rows(RN).Cells("PUnitQty").Value)
            If PGrid.Rows(RN).Tag = 1 Then      '// Product Batchwise or Not' for Base Rate Quantity Checking
                basenet = Val(PGrid.Rows(RN).Cells("PUnitQty").Value)
            Else
                basenet = Val(PGrid.Rows(RN).Cells("PQuantity").Value)
            End If
            NetAmount = basenet * PurchseRate
            PGrid.Rows(RN).Cells("PNetAmount").Value = NetAmount
        Catch ex As Exception
        Finally
            ' Finally runs whether or not the row calculation threw, so the total is always
            ' rebuilt from every row's PNetAmount, with Val turning empty cells into 0.
            TotalNetAmount = 0
            For i As Integer = 0 To PGrid.Rows.Count - 1
                TotalNetAmount = TotalNetAmount + Val(PGrid.Rows(i).Cells("PNetAmount").Value)
            Next
            ProAmount.Text = TotalNetAmount
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Validates RGrid, PGrid or both (gridcheck of r, p or empty) and returns the first failing
    ''' row's error text, or an empty string when none fails. R and P move the loop end: by default
    ''' the last row of each grid is left out, and a value of 1 brings it in. On failure that grid's
    ''' tab is selected, index 0 for RGrid and 1 for PGrid.
    ''' </summary>
    Public Function ErrorCheck(Optional ByVal gridcheck As String = "", Optional ByVal P As Integer = 0, Optional ByVal R As Integer = 0) As String
        '   R Can be the Parameter For Mannual Grid Index row number
        'ValidateGrids
        If gridcheck = "" Or gridcheck = "r" Then
            For i As Integer = 0 To RGrid.Rows.Count - 2 + R
                ' An exception on a row skips the rest of that row's checks and moves on to the
                ' next row.
                Try
                    ' Marks are cleared first so errors from an earlier check do not remain on
                    ' rows that now pass.
                    RGrid.Rows(i).Cells("rproduct").ErrorText = ""
                    RGrid.Rows(i).Cells("rbatchno").ErrorText = ""
                    RGrid.Rows(i).Cells("runit").ErrorText = ""
                    RGrid.Rows(i).Cells("rnetamount").ErrorText = ""
                    RGrid.Rows(i).Cells("RQuantity").ErrorText = ""
                    RGrid.Rows(i).ErrorText = ""

                    'Checking Indiviual Column Names Which one is Really Having the Error
                    If Convert.ToString(RGrid.Rows(i).Cells("rproduct").Value).ToLower <> (SingleString("Select Name from Master_Product Where ID='" & Val(RGrid.Rows(i).Cells("RProduct").Tag) & "'").ToLower) Then
                        RGrid.Rows(i).Cells("rproduct").ErrorText = "Invalid " & RGrid.Columns("RProduct").Name
                    End If
                    ' A batch number that does not match its Tag is accepted only when the text is
                    ' base in any letter case.
                    If Convert.ToString(RGrid.Rows(i).Cells("rbatchno").Value).ToLower <> (SingleString("Select BatchNo from Master_Batchlist Where ID='" & Val(RGrid.Rows(i).Cells("rbatchno").Tag) & "'").ToLower) Then
                        If Convert.ToString(RGrid.Rows(i).Cells("rbatchno").Value).ToLower <> ("base") Then
                            RGrid.Rows(i).Cells("rbatchno").ErrorText = "Invalid " & RGrid.Columns("RBatchNO").Name
                        Else
                            RGrid.Rows(i).Cells("rbatchno").Tag = "Null"
                        End If
                    End If
                    If Convert.ToString(RGrid.Rows(i).Cells("runit").Value).ToLower <> (SingleString("Select (Select Name From Master_Unit Where ID=Mp.Unit) from Master_Pricelist mp Where ID='" & Val(RGrid.Rows(i).Cells("RUnit").Tag) & "'").ToLower) Then
                        RGrid.Rows(i).Cells("runit").ErrorText = "Invalid " & RGrid.Columns("RUnit").Name
                    End If
                    ' A net amount or quantity that Val reads as 0, including an empty cell, is
                    ' marked invalid.
                    If Val(RGrid.Rows(i).Cells("rnetamount").Value) = 0 Then
                        RGrid.Rows(i).Cells("rnetamount").ErrorText = "Invalid " & RGrid.Columns("RNetAmount").Name
                    End If
                    If Val(RGrid.Rows(i).Cells("RQuantity").Value) = 0 Then
                        RGrid.Rows(i).Cells("RQuantity").ErrorText = "Invalid " & RGrid.Columns("RQuantity").Name
                    End If
                    ' Only product, unit and net amount errors are joined into the row error, so
                    ' batch and quantity errors stay marked on their cells without stopping the
                    ' check; a wrong product with zero net amount gives the two messages run
                    ' together with no separator.
                    RGrid.Rows(i).ErrorText = RGrid.Rows(i).Cells("rproduct").ErrorText & RGrid.Rows(i).Cells("runit").ErrorText & RGrid.Rows(i).Cells("rnetamount").ErrorText
                    If RGrid.Rows(i).ErrorText <> "" Then
                        TabControl1.SelectedTab = TabControl1.TabPages(0)
                        Return (RGrid.Rows(i).ErrorText)
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
        If gridcheck = "" Or gridcheck = "p" Then
            ' The same checks as for RGrid, on PGrid's columns, with its tab at index 1.
            For i As Integer = 0 To PGrid.Rows.Count - 2 + P
                Try
                    PGrid.Rows(i).Cells("pproduct").ErrorText = ""
                    PGrid.Rows(i).Cells("pbatchno").ErrorText = ""
                    PGrid.Rows(i).Cells("punit").ErrorText = ""
                    PGrid.Rows(i).Cells("pnetamount").ErrorText = ""
                    PGrid.Rows(i).Cells("PQuantity").ErrorText = ""
                    PGrid.Rows(i).ErrorText = ""

                    'Checking Indiviual Column Names Which one is Really Having the Error
                    If Convert.ToString(PGrid.Rows(i).Cells("pproduct").Value).ToLower <> (SingleString("Select Name from Master_Product Where ID='" & Val(PGrid.Rows(i).Cells("pProduct").Tag) & "'").ToLower) Then
                        PGrid.Rows(i).Cells("pproduct").ErrorText = "Invalid " & PGrid.Columns("PProduct").Name
                    End If
                    If Convert.ToString(PGrid.Rows(i).Cells("pbatchno").Value).ToLower <> (SingleString("Select BatchNo from Master_Batchlist Where ID='" & Val(PGrid.Rows(i).Cells("pbatchno").Tag) & "'").ToLower) Then
                        If Convert.ToString(PGrid.Rows(i).Cells("pbatchno").Value).ToLower <> ("base") Then
                            PGrid.Rows(i).Cells("pbatchno").ErrorText = "Invalid " & PGrid.Columns("PBatchNO").Name
                        Else

                            PGrid.Rows(i).Cells("pbatchno").Tag = "Null"
                        End If
                    End If
                    If Convert.ToString(PGrid.Rows(i).Cells("punit").Value).ToLower <> (SingleString("Select (Select Name From Master_Unit Where ID=Mp.Unit) from Master_Pricelist mp Where ID='" & Val(PGrid.Rows(i).Cells("pUnit").Tag) & "'").ToLower) Then
                        PGrid.Rows(i).Cells("punit").ErrorText = "Invalid " & PGrid.Columns("PUnit").Name
                    End If
                    If Val(PGrid.Rows(i).Cells("pnetamount").Value) = 0 Then
                        PGrid.Rows(i).Cells("pnetamount").ErrorText = "Invalid " & PGrid.Columns("PNetAmount").Name
                    End If
                    If Val(PGrid.Rows(i).Cells("PQuantity").Value) = 0 Then
                        PGrid.Rows(i).Cells("PQuantity").ErrorText = "Invalid " & PGrid.Columns("PQuantity").Name
                    End If
                    PGrid.Rows(i).ErrorText = PGrid.Rows(i).Cells("pproduct").ErrorText & PGrid.Rows(i).Cells("punit").ErrorText & PGrid.Rows(i).Cells("pnetamount").ErrorText
                    If PGrid.Rows(i).ErrorText <> "" Then
                        TabControl1.SelectedTab = TabControl1.TabPages(1)
                        Return (PGrid.Rows(i).ErrorText)
                    End If
                Catch ex As Exception

                End Try
            Next
        End If
        Return ""
    End Function
End Class

Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills row I with product ProductID (from the grid with row 0: the current row), sold in its
    ''' default unit at that unit's rates of the bill's price list.
    ''' </summary>
    Public Sub Grid_Row_Product_Only(ByVal I As Integer, Optional ByVal Indexfrom As String = "", Optional ByVal ProductID As String = "")
        Try
            If Indexfrom = "Grid" And ProductID = "" Then ProductID = PGrid.Rows(I).Cells("Product").Tag & ""
            If Indexfrom = "Grid" And I = 0 Then I = PGrid.CurrentRow.Index
            Dim P As DataTable = Product_Info(Val(ProductID))
            If P.Rows.Count = 0 Then Exit Sub
            Dim Unit As Integer = Val(C_String(P.Rows(0)("DefaultUnit")))
            Dim Rates As DataTable = Get_Datatable("Select IsNull(SalesRate,0) As SalesRate,IsNull(SalesRate1,0) As SalesRate1,IsNull(SalesRate2,0) As SalesRate2,IsNull(SalesRate3,0) As SalesRate3,IsNull(PurchaseRate,0) As PurchaseRate,IsNull(MRPRate,0) As MRP,IsNull(DiscountRate,0) As Discount From Master_Pricelist Where ID=@unit", "@unit", Unit)
            If Rates.Rows.Count = 0 Then Exit Sub
            Grid_Row_Item(I, P.Rows(0), Unit, Rates.Rows(0), Val(C_String(P.Rows(0)("Tax"))))
            ' A product without batches is sold from its base stock.
            PGrid.Rows(I).Cells("BatchNO").Value = If(PGrid.Rows(I).Tag = 0, "BASE", "")
            PGrid.Rows(I).Cells("BatchNO").Tag = 0
            PGrid.Rows(I).Cells("Barcode").Value = P.Rows(0)("Barcode")
            PGrid.Rows(I).Cells("BALANCEQTY").Value = Val(C_String(P.Rows(0)("Quantity")))
            RowSummations(I) : Summations() : Check_Error_Grid(I)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid's current row with the batch BatchValue (a list "id,id" fills a row each), in
    ''' the product's smallest unit at the batch's rates, qty of it (1 when qty is 0).
    ''' </summary>
    Public Sub Grid_Row_BatchAdd_Only(ByVal BatchValue As String, ByVal Indexfrom As String, ByVal qty As Double)
        Try
            Dim I As Integer = PGrid.CurrentRow.Index
            For Each Batch As String In (BatchValue & "").Split(","c)
                Dim B As DataTable = Get_Datatable("Select B.ID,B.Product,B.BatchNo,IsNull(B.SalesRate,0) As SalesRate,IsNull(B.SalesRate1,0) As SalesRate1,IsNull(B.SalesRate2,0) As SalesRate2,IsNull(B.SalesRate3,0) As SalesRate3,IsNull(B.PurchaseRate,0) As PurchaseRate,IsNull(B.MRP,0) As MRP,IsNull(B.Discount,0) As Discount,IsNull(B.STax,P.Tax) As Tax,B.FreeProduct,IsNull(B.FreeProductQty,0) As FreeProductQty,IsNull(B.Quantity,0) As Stock,B.Companyname,B.BDescription," &
                    "IsNull((Select Name From Master_Size Where ID=B.Size),'') AS BSize,IsNull((Select Name From Master_Style Where ID=B.Style),'') AS BStyle,IsNull((Select Name From Master_Color Where ID=B.Color),'') AS BColor,IsNull((Select Name From Master_Pattern Where ID=B.Pattern),'') AS BPattern From Master_BatchList B Left Join Master_Product P On B.Product=P.ID Where B.ID=@id", "@id", CInt(Val(Batch)))
                If B.Rows.Count = 0 Then Continue For
                Dim R As DataRow = B.Rows(0)
                Dim P As DataTable = Product_Info(R("Product"))
                If P.Rows.Count = 0 Then Continue For
                ' The first batch goes to the current row, each further one to a row of its own.
                If I < 0 Or I = PGrid.NewRowIndex Then I = PGrid.Rows.Add()
                PGrid.Rows(I).Cells("Quantity").Value = If(qty = 0, 1, qty)
                Grid_Row_Item(I, P.Rows(0), Val(SingleString("Select TOP(1) ID From Master_Pricelist Where ProductName=@product Order By Qty,Unit", "@product", R("Product"))), R, Val(C_String(R("Tax"))))
                PGrid.Rows(I).Cells("BatchNO").Value = R("BatchNo")
                PGrid.Rows(I).Cells("BatchNO").Tag = R("ID")
                PGrid.Rows(I).Cells("BALANCEQTY").Value = R("Stock")
                PGrid.Rows(I).Cells("FreeProduct").Tag = R("FreeProduct")
                PGrid.Rows(I).Cells("FreeProduct").Value = SingleString("Select Name From Master_Product Where ID=@id", "@id", Val(C_String(R("FreeProduct"))))
                PGrid.Rows(I).Cells("FreeProductQty").Tag = R("FreeProductQty")
                PGrid.Rows(I).Cells("CODE").Value = Get_Code(R("PurchaseRate"))
                ' The batch's own company, size, colour, style and pattern, as a saved bill shows them.
                PGrid.Rows(I).Cells("Company").Tag = R("Companyname")
                PGrid.Rows(I).Cells("Company").Value = SingleString("Select Name From Master_Company Where ID=@id", "@id", Val(C_String(R("Companyname"))))
                For Each Name As String In {"BSize", "BColor", "BStyle", "BPattern", "BDescription"}
                    PGrid.Rows(I).Cells(Name).Value = R(Name)
                Next
                RowSummations(I) : Summations() : Check_Error_Grid(I)
                I = -1
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Function Product_Info(ByVal ProductID As Object) As DataTable
        Return Get_Datatable("Select ID,Name,Package,IsNull(Barcode,'') As Barcode,Company,IsNull(Batch,0) As Batch,IsNull(Weightscale,0) As Weightscale,IsNull(InclRate,0) As InclRate,IsNull(DefaultQty,0) As DefaultQty,Tax,DefaultUnit,IsNull(Quantity,0) As Quantity From Master_Product Where ID=@id", "@id", CInt(Val(C_String(ProductID))))
    End Function

    ''' <summary>
    ''' What a product's row takes from the product (P), its unit (a Master_Pricelist ID), its rates
    ''' (SalesRate, SalesRate1-3, PurchaseRate, MRP, Discount) and its tax account; the sales rate
    ''' is the one of the bill's price list, with the additional % (F5) on top.
    ''' </summary>
    Private Sub Grid_Row_Item(ByRef I As Integer, ByVal P As DataRow, ByVal Unit As Integer, ByVal Rates As DataRow, ByVal Tax As Integer)
        ' The grid's new row is never saved: a line picked there gets a row of its own.
        If I = PGrid.NewRowIndex Then I = PGrid.Rows.Add()
        Dim Row As DataGridViewRow = PGrid.Rows(I)
        PGrid.CurrentCell = Row.Cells("Product")
        Row.Cells("Product").Tag = P("ID") : Row.Cells("Product").Value = P("Name")
        Row.Cells("Package").Value = P("Package")
        Row.Cells("Company").Tag = P("Company")
        Row.Cells("Company").Value = SingleString("Select Name From Master_Company Where ID=@id", "@id", Val(C_String(P("Company"))))
        Row.Tag = CInt(P("Batch"))
        Row.Cells("Weightscale").Tag = CInt(P("Weightscale"))
        Row.Cells("Inclrate").Tag = CInt(P("InclRate"))
        ' Only a product sold by weight takes a weight.
        Row.Cells("Weight").ReadOnly = Row.Cells("Weightscale").Tag = 0
        If Row.Cells("Weight").ReadOnly Then Row.Cells("Weight").Value = 0
        Row.Cells("Unit").Tag = Unit
        Row.Cells("Unit").Value = SingleString("Select (Select Name From Master_Unit Where ID=P.Unit) From Master_Pricelist P Where ID=@id", "@id", Unit)
        Row.Cells("UnitQty").Tag = Val(SingleString("Select Qty From Master_Pricelist Where ID=@id", "@id", Unit))
        If Val(Row.Cells("Quantity").Value) = 0 Then Row.Cells("Quantity").Value = If(CDec(P("DefaultQty")) = 0, 1, CDec(P("DefaultQty")))
        Row.Cells("UnitQty").Value = Val(Row.Cells("Quantity").Value) * Val(Row.Cells("UnitQty").Tag)
        Dim Rate As Decimal = CDec(Rates("SalesRate"))
        If TPricelist.Text = "PRICE1" Then Rate = CDec(Rates("SalesRate1"))
        If TPricelist.Text = "PRICE2" Then Rate = CDec(Rates("SalesRate2"))
        If TPricelist.Text = "PRICE3" Then Rate = CDec(Rates("SalesRate3"))
        If Val(LAdditional.Text) >= 0.01 Then Rate += Rate * Val(LAdditional.Text) / 100
        Row.Cells("SalesRate").Value = Decimal.Round(Rate, 4)
        Row.Cells("Inclrate").ToolTipText = Decimal.Round(Rate, 4)
        Row.Cells("PurchaseRate").Value = Decimal.Round(CDec(Rates("PurchaseRate")), 4)
        Row.Cells("MRPRate").Value = Decimal.Round(CDec(Rates("MRP")), 4)
        Row.Cells("DiscountRate").Value = Decimal.Round(CDec(Rates("Discount")), 4)
        Row.Cells("DiscountAmount").Value = Decimal.Round(Rate * CDec(Rates("Discount")) / 100 * CDec(Val(Row.Cells("UnitQty").Value)), 2)
        Row.Cells("PRICELIST").Value = TPricelist.Text
        Row.Cells("TAX").Tag = Tax
        Row.Cells("TAX").Value = SingleString("Select Name From Master_Account Where ID=@id", "@id", Tax)
        Row.Cells("TAXAmount").Tag = Val(SingleString("Select TaxRate From Master_Account Where ID=@id", "@id", Tax))
    End Sub

    ''' <summary>
    ''' Whether the stock of a product or batch may be sold. Each row's stock is checked against the
    ''' option NEGATIVESTOCK by Check_Error_Grid, so picking is always allowed, as in MASTER_INVENTORY.
    ''' </summary>
    Public Function NEGATIVESTOCK(ByVal TABLE As String, ByVal STOCKID As Integer) As Boolean
        Return True
    End Function

    ''' <summary>Puts the cash account (strName "Creditcard": the CREDITCARD account) on the bill.</summary>
    Sub Accountinfor(Optional ByVal strName As String = "")
        Try
            Dim ID As String = ""
            If strName = "Creditcard" Then ID = SingleString("Select Min(ID) From Master_Account Where Name=N'CREDITCARD'")
            If Val(ID) = 0 Then ID = SingleString("Select Min(ID) From Master_Account Where AccountType=1 And IsGroup=0")
            TAccount.Tag = Val(ID)
            TAccount.Text = SingleString("Select Name From Master_Account Where ID=@id", "@id", CInt(Val(ID)))
            Accountinfo()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores the bill's extra charges, kept in NetchargeLBL.AccessibleDescription as records ending
    ''' in "~" with fields split by "`" (type, account ID, amount, Remarks1 to Remarks6): a Less
    ''' charge is credited, any other debited.
    ''' </summary>
    Sub Save_Netcharges(ByVal acttype As Integer)
        Dim Saved As Boolean = True
        Try
            Begin_Save()
            Cmd_Execute("Delete From Netcharges_Body Where VNo=@vno", "@vno", TInvoice.Text)
            For Each Charge As String In (NetchargeLBL.AccessibleDescription & "").Split("~"c)
                If Charge.Trim = "" Then Continue For
                Dim X() As String = Charge.Split("`"c)
                ReDim Preserve X(8)
                Dim Amount As Decimal = Val(X(2) & "")
                Dim Less As Boolean = (X(0) & "").ToLower = "less"
                Saved = Cmd_Execute("Insert Into Netcharges_Body(VNo,Contra,Account,Type,Debit,Credit,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6,Date) Values (@vno,@contra,@account,@type,@debit,@credit,@amount,@r1,@r2,@r3,@r4,@r5,@r6,@date)",
                    "@vno", TInvoice.Text, "@contra", CInt(Val(Salestype.Tag & "")), "@account", CInt(Val(X(1) & "")), "@type", X(0) & "", "@debit", If(Less, 0, Amount), "@credit", If(Less, Amount, 0), "@amount", Amount,
                    "@r1", X(3) & "", "@r2", X(4) & "", "@r3", X(5) & "", "@r4", X(6) & "", "@r5", X(7) & "", "@r6", X(8) & "", "@date", DateValue.Date) And Saved
            Next
            If Not End_Save(Saved) Then MsgBox(TInvoice.Text & " net charges storing failed, please check the error") : Exit Sub
            NetchargeLBL.AccessibleDescription = ""
        Catch ex As Exception
            End_Save(False)
            MsgBox(TInvoice.Text & " net charges storing failed, please check the error")
        End Try
    End Sub

    ''' <summary>The stored charges of the bill in Save_Netcharges' form; the unsaved ones when none are stored.</summary>
    Function Load_Netcharges() As String
        Load_Netcharges = ""
        Try
            Dim T As DataTable = Get_Datatable("Select Type,Account,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6 From Netcharges_Body Where VNo=@vno", "@vno", TInvoice.Text)
            If T.Rows.Count = 0 Then Return NetchargeLBL.AccessibleDescription
            For Each R As DataRow In T.Rows
                Load_Netcharges &= String.Join("`", R.ItemArray.Select(AddressOf C_String)) & "~"
            Next
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Sets a saved sales return of a party against the party's open sales bills, as the user picks
    ''' them (MASTER_RETURNADJUSTMENTS); a cash return and any other voucher settle nothing.
    ''' </summary>
    Sub Sales_Return(ByVal VNO As String, ByVal AMOUNT As Double)
        If TABLE.ToLower <> "salesreturn" Then Exit Sub
        If Val(SingleString("Select AccountType From Master_Account Where ID=@id", "@id", CInt(Val(TAccount.Tag & "")))) = 1 Then Exit Sub
        If Not Cmd_Execute("Delete From ReturnBillAdjustment_Body Where VNo=@vno", "@vno", VNO) Then Exit Sub
        Using p As New MASTER_RETURNADJUSTMENTS
            p.TVNo.Text = VNO
            p.TBILLAMOUNT.Text = AMOUNT
            p.PARTICULAR = "SALES"
            p.MODES = "CREDIT"
            If p.ShowDialog <> DialogResult.OK Then Exit Sub
            For Each R As DataGridViewRow In p.PGrid.Rows
                If Val(R.Cells("Amount").Value & "") = 0 Then Continue For
                Cmd_Execute("Insert Into ReturnBillAdjustment_Body(VNo,Account,TowardsVNo,Amount,Type,Mode,Date) Values (@vno,@account,@towards,@amount,'SALESRETURN','CREDIT',@date)",
                    "@vno", VNO, "@account", CInt(Val(TAccount.Tag & "")), "@towards", R.Cells("VNo").Value & "", "@amount", CDec(Val(R.Cells("Amount").Value & "")), "@date", DateValue.Date)
            Next
        End Using
    End Sub

End Class

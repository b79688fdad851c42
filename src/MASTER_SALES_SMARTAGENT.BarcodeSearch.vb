Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the item a scanned or typed code names on the current row, as the option BARCODESEARCH
    ''' reads codes: BARCODE or SHORTNAME, the product of that barcode or short name (a batch
    ''' product's batch is then picked); BATCH/PRODUCT, the batch of that number, else the product
    ''' without batches of that barcode. False when the code names nothing.
    ''' </summary>
    Function BARCODESEARCH(ByVal BARCODEVALUE As String, ByVal Indexfrom As String) As Boolean
        If BARCODEVALUE = "" Then Return False
        Dim BARCODEOPTION As String = C_String(MAINFORM.GENERAL_OPTIONS_1("BARCODESEARCH"))
        Dim PRODUCTID As Integer
        If BARCODEOPTION = "BATCH/PRODUCT" Then
            Dim BATCHID As Integer = Found_ID("Select ID From Master_BatchList Where BatchNo=@code", BARCODEVALUE)
            If BATCHID <> 0 Then Return Batch_Pick(BATCHID.ToString, Indexfrom)
            PRODUCTID = Found_ID("Select ID From Master_Product Where Barcode=@code And IsNull(Batch,0)=0", BARCODEVALUE)
        ElseIf BARCODEOPTION = "BARCODE" Or BARCODEOPTION = "SHORTNAME" Then
            PRODUCTID = Found_ID("Select ID From Master_Product Where " & BARCODEOPTION & "=@code", BARCODEVALUE)
        End If
        If PRODUCTID = 0 Then Return False
        If Get_List("Select ID From Master_Product Where Batch=1 And ID=@id", "@id", PRODUCTID).Count > 0 Then
            If Get_List("Select ID From Master_BatchList Where Product=@id", "@id", PRODUCTID).Count = 0 Then MsgBox("No Batch Found") : Return False
            Return BATCHSEARCH("NEW", PRODUCTID, Indexfrom)
        End If
        Grid_Row_Product_Only(0, Indexfrom, PRODUCTID)
        Return True
    End Function

    ''' <summary>
    ''' Puts a batch of the product on the current row: its one sellable batch, else the batches
    ''' picked in MASTER_BATCH (a row each), which in NEW mode (AccessDesc) may make a new one. False
    ''' when the product has no batches or none is picked.
    ''' </summary>
    Function BATCHSEARCH(ByVal AccessDesc As String, ByVal ProductID As Integer, ByVal Indexfrom As String) As Boolean
        Dim Sellable As List(Of String) = Get_List("Select ID From Master_BatchList Where Product=@id And IsNull(StopSales,0)=0", "@id", ProductID)
        If Sellable.Count = 1 Then Return Batch_Pick(Sellable(0), Indexfrom)
        If Get_List("Select ID From Master_Product Where Batch=1 And ID=@id", "@id", ProductID).Count = 0 Then Return False
        Using BATCH As New MASTER_BATCH
            BATCH.VNo = TInvoice.Text
            BATCH.GridName = "MASTERBATCH_SALES"
            BATCH.GridFrom = "SALES"
            BATCH.AccessibleDescription = AccessDesc
            BATCH.Tag = ProductID
            BATCH.AccessibleName = Get_List("Select Name From Master_Product Where ID=@id", "@id", ProductID).FirstOrDefault
            If BATCH.ShowDialog <> DialogResult.OK Then Return False
            Return Batch_Pick(BATCH.BATCHTXT.AccessibleName, Indexfrom)
        End Using
    End Function

    ''' <summary>
    ''' Puts the batches BatchValue ("id,id") on the grid, the first on the current row; refused
    ''' (False) when the first has expired by the bill's date and EXPIRYPRODUCT is NOT ALLOW.
    ''' </summary>
    Private Function Batch_Pick(ByVal BatchValue As String, ByVal Indexfrom As String) As Boolean
        If MAINFORM.GENERAL_OPTIONS_1("EXPIRYPRODUCT") = "NOT ALLOW" Then
            If Get_List("Select ID From Master_BatchList Where ID=@id And ExpiryDate<@date", "@id", CInt(Val(BatchValue)), "@date", DateValue.Date).Count > 0 Then
                MsgBox("Expiry stock not allowed")
                Return False
            End If
        End If
        Grid_Row_BatchAdd_Only(BatchValue, Indexfrom)
        If Indexfrom = "Grid" Then PGrid.Focus()
        Return True
    End Function

    ''' <summary>
    ''' Fills the current row with the batch BatchValue (a list "id,id" fills a row each) as
    ''' Grid_Row_Product_Only fills its product, at the batch's rates for the unit (with the
    ''' additional % on the sales rate), its stock and its free product.
    ''' </summary>
    Public Sub Grid_Row_BatchAdd_Only(ByVal BatchValue As String, ByVal Indexfrom As String)
        Dim I As Integer = PGrid.CurrentRow.Index
        For Each Batch As String In (BatchValue & "").Split(","c)
            Dim B As DataTable = Get_Datatable("Select Product,BatchNo,IsNull(SalesRate,0) As SalesRate,IsNull(PurchaseRate,0) As PurchaseRate,IsNull(MRP,0) As MRP,IsNull(Quantity,0) As Stock,FreeProduct,IsNull(FreeProductQty,0) As FreeProductQty,IsNull(BDescription,'') As BDescription From Master_BatchList Where ID=@id", "@id", CInt(Val(Batch)))
            If B.Rows.Count = 0 Then Continue For
            Dim R As DataRow = B.Rows(0)
            If I < 0 Or I = PGrid.NewRowIndex Then I = PGrid.Rows.Add()
            Grid_Row_Product_Only(I, "", R("Product"))
            Dim Row As DataGridViewRow = PGrid.Rows(I)
            Dim Units As Decimal = Val(Row.Cells("UnitQty").Tag)
            Row.Cells("BatchNO").Value = R("BatchNo") : Row.Cells("BatchNO").Tag = CInt(Val(Batch))
            Row.Cells("SalesRate").Value = Decimal.Round(R("SalesRate") * Units * (1 + Val(LAdditional.Text) / 100), 4)
            Row.Cells("Inclrate").ToolTipText = Row.Cells("SalesRate").Value
            Row.Cells("PurchaseRate").Value = Decimal.Round(R("PurchaseRate") * Units, 4)
            Row.Cells("MRPRate").Value = Decimal.Round(R("MRP") * Units, 4)
            Row.Cells("BALANCEQTY").Value = R("Stock")
            Row.Cells("BDescription").Value = R("BDescription")
            Row.Cells("FreeProduct").Tag = R("FreeProduct")
            Row.Cells("FreeProduct").Value = Get_List("Select Name From Master_Product Where ID=@id", "@id", CInt(Val(C_String(R("FreeProduct"))))).FirstOrDefault
            Row.Cells("FreeProductQty").Tag = R("FreeProductQty")
            RowSummations(I) : Summations() : Check_Error_Grid(I)
            I = -1
        Next
    End Sub

    ''' <summary>
    ''' Whether the stock of a product or batch may be sold. Each row's stock is checked against the
    ''' option NEGATIVESTOCK by Check_Error_Grid, so picking is always allowed, as in MASTER_INVENTORY.
    ''' </summary>
    Public Function NEGATIVESTOCK(ByVal TABLE As String, ByVal STOCKID As Integer) As Boolean
        Return True
    End Function

    ''' <summary>Puts the cash account on the bill (strName is not read: this bill has no other default party).</summary>
    Sub Accountinfor(Optional ByVal strName As String = "")
        TAccount.Tag = CInt(Val(Get_List("Select Min(ID) From Master_Account Where AccountType=1 And IsGroup=0").FirstOrDefault & ""))
        TAccount.Text = Get_List("Select Name From Master_Account Where ID=@id", "@id", TAccount.Tag).FirstOrDefault
        Accountinfo()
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
        Dim T As DataTable = Get_Datatable("Select Type,Account,Amount,Remarks1,Remarks2,Remarks3,Remarks4,Remarks5,Remarks6 From Netcharges_Body Where VNo=@vno", "@vno", TInvoice.Text)
        If T.Rows.Count = 0 Then Return NetchargeLBL.AccessibleDescription
        For Each R As DataRow In T.Rows
            Load_Netcharges &= String.Join("`", R.ItemArray.Select(AddressOf C_String)) & "~"
        Next
    End Function

    ''' <summary>
    ''' Sets a saved sales return of a party against the party's open sales bills, as the user picks
    ''' them (MASTER_RETURNADJUSTMENTS); a cash return and any other voucher settle nothing.
    ''' </summary>
    Sub Sales_Return(ByVal VNO As String, ByVal AMOUNT As Double)
        If TABLE.ToLower <> "salesreturn" Then Exit Sub
        If Get_List("Select AccountType From Master_Account Where ID=@id", "@id", CInt(Val(TAccount.Tag & ""))).Contains("1") Then Exit Sub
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

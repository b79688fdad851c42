Partial Public Class Master_Sales
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Saves the bill in order: the header row by invoice number, then one body row for each grid
   ''' row except the last. All of these writes run between Begin_Save and End_Save. It returns True
   ''' only when End_Save accepts the save, and Save_Netcharges runs only in that case. Every
   ''' failure path ends the save with False, shows a message and returns False.
   ''' </summary>
   Function SaveHeader() As Boolean
      Dim VariableSTR$ = ""
      Dim CASHRECEIPT As Decimal, TrRan As Boolean, RUpdateclause$, TNow$, TDtTmPicker$, REMARKS$, PID$, CASHACCOUNT$
      Dim ACNAMETYPE%, AccountType%
      Dim InvoiceValue As Decimal, RoundedPaise As Decimal, MRP_SALES_EX$, DiscountAccountID$
      Action = ""
      ' The account's type chooses the cash handling further down. A type of 1 makes the bill's
      ' own account its cash account.
      AccountType% = General_Class.SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False)
      '(DISCOUNT HEADER FIELD ID)
      DiscountAccountID$ = General_Class.SingleInteger("Select Min(ID) From Master_Account Where AccountType=16", False)
      ' The text Null is later placed unquoted into the SQL, so the DiscountID column is stored as
      ' NULL when no type-16 account exists.
      If DiscountAccountID$ = 0 Then DiscountAccountID$ = "Null"
      PID$ = Val(PointsIDLbl.Tag.ToString)
      ' When there is no points customer, PointsCustomer is written as SQL NULL. Otherwise it gets
      ' the numeric ID.
      If PID$ = 0 Then PID$ = "Null"

      CASHACCOUNT$ = ""
      CASHRECEIPT = 0
      TrRan = False
      TDtTmPicker$ = Format(TDate.Value, "MM/dd/yyyy")
      ' The 12-hour time with AM/PM goes into BillTime, for example 03:45 PM. The date uses
      ' month-first order.
      TNow$ = Format(Now, "hh:mm tt")
      REMARKS$ = ""
      MRP_SALES_EX$ = ""

      ' The invoice number must exist before the lookups below, because each of them finds the
      ' stored bill by VNo.
      If Mode = "NEW" Then TInvoice.Text = General_Class.InvoiceID(SalesType.Text, TABLE & "_Header", Val(BTN_Local_UserID.Tag), "", Val(TAccount.Tag), Format(TDate.Value, "dd/MM/yy"), "")

      Dim PRESCRITIONNO$ = ""
      ' A prescription number already stored for this invoice is reused. Otherwise the prompt
      ' repeats until some text is entered. Cancel returns an empty string, so it shows the prompt
      ' again.
      If MAINFORM.GENERAL_OPTIONS_1("MEDICAL_PRESCRIPTION_SALES") = 1 Then
         PRESCRITIONNO$ = General_Class.SingleString("Select Remarks1 from Sales_Header Where VNo='" & SqlLiteral(TInvoice.Text) & "'")
         If PRESCRITIONNO$ = "" Then
            Do While PRESCRITIONNO$ = ""
               PRESCRITIONNO$ = InputBox("Enter Prescrition No", "Prescription No")
            Loop
         End If
      End If

      ' Decimal Math.Round rounds a midpoint to the even neighbour. For example, 1234.60 gives an
      ' InvoiceValue of 1235 and RoundedPaise of 0.40, while 1234.50 gives 1234 and -0.50.
      InvoiceValue = Math.Round(CDec(NetAmountLBL.Text), 0)
      RoundedPaise = InvoiceValue - CDec(NetAmountLBL.Text)

      ' A DBNull account tag falls back to account 1 before the tag is used in the header SQL.
      If IsDBNull(TAccount.Tag) Then INVOICE_BILL.Account = 1 : TAccount.Tag = 1 Else INVOICE_BILL.Account = AccountType%

      ' With SALESCASHDIALOG on, a non-cash bill keeps the cash account and receipt already stored
      ' on its header. If the stored bill's account was of type 1 and the new one is not, both are
      ' cleared. A type-1 account always receives the whole rounded net as its cash receipt.
      If MAINFORM.GENERAL_OPTIONS_1("SALESCASHDIALOG") = 1 Then
         ACNAMETYPE% = General_Class.SingleInteger("Select Accounttype From Master_Account Where ID=(Select Account From " & TABLE & "_Header Where VNO='" & SqlLiteral(TInvoice.Text) & "')", False)
         If AccountType% = 1 Then
            CASHACCOUNT$ = TAccount.Tag : CASHRECEIPT = Math.Round(Val(NetAmountLBL.Text))
         ElseIf ACNAMETYPE% = 1 Then
            CASHACCOUNT$ = "Null" : CASHRECEIPT = 0
         Else
            CASHACCOUNT$ = General_Class.SingleInteger("Select Cashaccount From " & TABLE & "_Header Where VNO='" & SqlLiteral(TInvoice.Text) & "'", False)
            CASHRECEIPT = General_Class.SingleInteger("Select CashReceipt From " & TABLE & "_Header Where VNO='" & SqlLiteral(TInvoice.Text) & "'", False)
            ' A stored cash account of 0 is written as NULL, and its receipt is reset to 0.
            If CASHACCOUNT$ = 0 Then CASHACCOUNT$ = "Null" : CASHRECEIPT = 0
         End If
      Else
         If AccountType% = 1 Then CASHACCOUNT$ = TAccount.Tag : CASHRECEIPT = Math.Round(Val(NetAmountLBL.Text)) Else CASHACCOUNT$ = "Null" : CASHRECEIPT = 0
      End If
      ' The header, the old lines' delete and the lines run as one save, so a failed line leaves no
      ' part of a new bill and leaves a stored bill as it was.
      General_Class.Begin_Save()
      ' Whether a header row with this invoice number exists decides between insert and update.
      ' This check runs inside the same save.
      If General_Class.SingleInteger("Select Count(*) From " & TABLE & "_Header Where VNO='" & SqlLiteral(TInvoice.Text) & "'", False) = 0 Then

         ' Tag values such as account, contra, doctor, patient and salesman are placed unquoted.
         ' Each must therefore hold a number or the word Null. A new header starts with Status 1.
         TrRan = General_Class.Cmd_Execute("INSERT INTO " & TABLE & "_Header(VNo, Account,Contra,Doctor,Patient,Pricelist,Date,BillTime,Quantity,FreeProductQty,TotalItems,Tax,Discount,Discount1,PointDiscount,PointsCustomer,NetAmount,Salesman,Systemname,Username,Status,CashAccount,CashReceipt,RoundedPaise,InvoiceValue,TowardsVNo,DiscountID,Gross,Netcharges,Company,Remarks1)" _
                & "VALUES ('" & SqlLiteral(TInvoice.Text) & "' ," & TAccount.Tag & " ," & SalesType.Tag & " ," & TDoctor.Tag & " ," & TPatient.Tag & " ,'" & SqlLiteral(TPricelist.Text) & "','" & TDtTmPicker$ & "' ,'" & TNow$ & "' ,'" & SqlLiteral(QuantityLBL.Text) & "','" & SqlLiteral(FreeQuantityLBL.Text) & "','" & SqlLiteral(TotalItemLBL.Text) & "','" & SqlLiteral(TaxLBL.Text) & "','" & Val(DiscountLBL.Text) & "','" & Val(DiscountLBL1.Text) & "'," & Val(PointDiscountLBL.Text) & "," & PID$ & ",'" & SqlLiteral(NetAmountLBL.Text) & "', " & TSalesman.Tag & ", '" & SqlLiteral(MAINFORM.Systemname.Text) & "','" & Val(BTN_Local_UserID.Tag) & "',1," & CASHACCOUNT$ & ",'" & CASHRECEIPT & "','" & RoundedPaise & "','" & InvoiceValue & "','" & TTowardsvno.Text.Replace("'", "''") & "'," & DiscountAccountID$ & ",'" & Val(GrossLBL.Text) & "','" & Val(NetchargeLBL.Text) & "' ,'" & Val(MAINFORM.CompanyName.Tag) & "','" & PRESCRITIONNO$.Replace("'", "''") & "' )")
         If TrRan = False Then
            General_Class.End_Save(False)
            ' End_Save(False) runs before the message, so nothing from this attempt remains.
            MsgBox(TInvoice.Text & " storing failed, please check the error") : Return False
         End If
         Action = "insert"
      Else
         RUpdateclause$ = ""
         ' With EDITCOMPANYUSER off, the stored Username and Company stay as they were.
         If MAINFORM.GENERAL_OPTIONS_1("EDITCOMPANYUSER") = 1 Then RUpdateclause$ = ",Username='" & Val(BTN_Local_UserID.Tag) & "',Company='" & Val(MAINFORM.CompanyName.Tag) & "'"
         ' An updated header gets Status 0. Its Systemname is the part of SERVERNAME before the
         ' first backslash, so "HOST\SQLEXPRESS" gives HOST.
         TrRan = General_Class.Cmd_Execute("UPDATE " & TABLE & "_Header SET Account=" & TAccount.Tag & ",Contra=" & SalesType.Tag & ",Doctor=" & TDoctor.Tag & ",Patient=" & TPatient.Tag & ",Pricelist='" & SqlLiteral(TPricelist.Text) & "',Date='" & TDtTmPicker$ & "',BillTime='" & TNow$ & "',Quantity='" & SqlLiteral(QuantityLBL.Text) & "',FreeProductQty='" & SqlLiteral(FreeQuantityLBL.Text) & "',TotalItems='" & SqlLiteral(TotalItemLBL.Text) & "',Tax='" & SqlLiteral(TaxLBL.Text) & "',Discount='" & Val(DiscountLBL.Text) & "',Discount1='" & Val(DiscountLBL1.Text) & "',PointDiscount='" & Val(PointDiscountLBL.Text) & "',PointsCustomer=" & PID$ & ",NetAmount='" & SqlLiteral(NetAmountLBL.Text) & "',InvoiceValue='" & InvoiceValue & "',RoundedPaise='" & RoundedPaise & "',Salesman=" & TSalesman.Tag & ",Systemname='" & SqlLiteral(MAINFORM.SERVERNAME.Text.Split("\")(0)) & "',Status=0,TowardsVNo='" & TTowardsvno.Text.Replace("'", "''") & "',DiscountID=" & DiscountAccountID$ & ",Gross='" & Val(GrossLBL.Text) & "',Netcharges='" & Val(NetchargeLBL.Text) & "',CashAccount=" & CASHACCOUNT$ & ",Remarks1='" & PRESCRITIONNO$.Replace("'", "''") & "',CashReceipt='" & CASHRECEIPT & "'" & RUpdateclause$ & " Where VNo='" & SqlLiteral(TInvoice.Text) & "'")
         ' The old body rows are removed only after the header update succeeds, because the loop
         ' below rewrites every line from the grid.
         If TrRan Then General_Class.Cmd_Execute("delete from " & TABLE & "_body where vno='" & SqlLiteral(TInvoice.Text) & "'")
         Action = "update"
      End If

      If TrRan Then
         ' The upper bound leaves out the last grid row, which matches the row and item counts in
         ' Summations.
         For I As Integer = 0 To PGrid.RowCount - 2
            ' AssignInfo runs for each row before that row's cells are read into the insert.
            AssignInfo(I)
            Dim SOMRSF$ = " OrderNo,MaterialNo,DeliveryNo,", SOMRSFV$ = " '','','',", VARLIORDNO$ = ""
            If PGrid.Rows(I).Cells("OrderDeliveryVNo").Value IsNot Nothing Then VARLIORDNO$ = PGrid.Rows(I).Cells("OrderDeliveryVNo").Value.ToString.ToLower
            ' Only sales types link a line to an order. The type is the SalesType text before its
            ' first underscore, compared in lower case. The first match among so, mr and dn picks
            ' the column. For example, "so-12" fills OrderNo and leaves MaterialNo and DeliveryNo
            ' blank.
            If SalesType.Text.ToString.ToLower.Split("_")(0) = "sales" Then
               If VARLIORDNO$.Contains("so") Then
                  SOMRSFV$ = " '" & SqlLiteral(VARLIORDNO$) & "','','',"
               ElseIf VARLIORDNO$.Contains("mr") Then
                  SOMRSFV$ = " '','" & SqlLiteral(VARLIORDNO$) & "','',"
               ElseIf VARLIORDNO$.Contains("dn") Then
                  SOMRSFV$ = " '','','" & SqlLiteral(VARLIORDNO$) & "',"
               End If
            End If

            ' DBNull weight, scale and inclusive-rate cells are replaced in the grid itself before
            ' the SQL is built.
            If IsDBNull(PGrid.Rows(I).Cells("Weight").Value) Then PGrid.Rows(I).Cells("Weight").Value = ""
            If IsDBNull(PGrid.Rows(I).Cells("WeightScale").Value) Then PGrid.Rows(I).Cells("WeightScale").Value = ""
            If IsDBNull(PGrid.Rows(I).Cells("inclrate").Value) Then PGrid.Rows(I).Cells("inclrate").Value = 0

            ' SOMRSF$ lists the three order columns and SOMRSFV$ supplies their values in the same
            ' position.
            VariableSTR$ = "INSERT INTO " & TABLE & "_Body (VNo,Product,Package,BatchNo,SalesRate,MRPRate,Purchaserate,Gross,Quantity,Pricelist,UnitQty,Unit,FreeProduct,FreeProductQty,Salesman,DiscountRate,DiscountAmount,Tax,TaxAmount,NetAmount," &
                           SOMRSF$ & " Variance,Weightscale,Weight,Inclrate,Company,Systemname,Username,Remarks1) VALUES ('" &
            SqlLiteral(TInvoice.Text) & "','" & SqlLiteral(PGrid.Rows(I).Cells("Product").Tag) & "','" & SqlLiteral(PGrid.Rows(I).Cells("Package").Value) & "'," & PGrid.Rows(I).Cells("BatchNO").Tag & ",'" & SqlLiteral(PGrid.Rows(I).Cells("Salesrate").Value) & "','" & SqlLiteral(PGrid.Rows(I).Cells("MRPRate").Value) & "' ,'" & SqlLiteral(PGrid.Rows(I).Cells("Purchaserate").Value) & "','" & SqlLiteral(PGrid.Rows(I).Cells("Gross").Value) & "','" & SqlLiteral(PGrid.Rows(I).Cells("Quantity").Value) & "','" & SqlLiteral(PGrid.Rows(I).Cells("Pricelist").Value) & "','" & SqlLiteral(PGrid.Rows(I).Cells("UnitQty").Value) & "','" & SqlLiteral(PGrid.Rows(I).Cells("Unit").Tag) & "'," & PGrid.Rows(I).Cells("FreeProduct").Tag & ",'" & Val(PGrid.Rows(I).Cells("FreeProductQty").Value) & "'," & PGrid.Rows(I).Cells("Salesman").Tag & ",'" & Val(PGrid.Rows(I).Cells("DiscountRate").Value) & "','" & Val(PGrid.Rows(I).Cells("DiscountAmount").Value) & "','" & SqlLiteral(PGrid.Rows(I).Cells("Tax").Tag) & "','" & SqlLiteral(PGrid.Rows(I).Cells("TaxAmount").Value) & "','" & SqlLiteral(PGrid.Rows(I).Cells("NetAmount").Value) & "'," & SOMRSFV$ & " '" & Val(PGrid.Rows(I).Cells("Variance").Value) & "','" & SqlLiteral(PGrid.Rows(I).Cells("WeightScale").Value) & "','" & Val(PGrid.Rows(I).Cells("Weight").Value) & "','" & Val(PGrid.Rows(I).Cells("inclrate").Value) & "','" & Val(MAINFORM.CompanyName.Tag) & "','" & Val(MAINFORM.Systemname.Text) & "','" & Val(BTN_Local_UserID.Tag) & "','" & Val(PGrid.Rows(I).Cells("Remarks1").Value) & "')"

            ' When a line fails, the header row for this invoice is deleted and the save ends with
            ' False. A new bill is therefore not left without its lines.
            If General_Class.Cmd_Execute(VariableSTR$) = False Then TrRan = General_Class.Cmd_Execute("Delete from " & TABLE & "_header where vno='" & SqlLiteral(TInvoice.Text) & "'") : General_Class.End_Save(False) : MsgBox(TInvoice.Text & " failed, please check the error") : Return False

         Next : If General_Class.End_Save(TrRan) = True Then Save_Netcharges(AccountType%) : Return True Else MsgBox(TInvoice.Text & " failed, please check the error") : Return False
      Else
         ' Reached when the header insert or update failed, so no body rows were written.
         General_Class.End_Save(False)
         MsgBox(TInvoice.Text & " failed, please check the error")
         Return False
      End If


   End Function

   ''' <summary>
   ''' Any value becomes text with its single quotes doubled, so it's becomes it''s. Nothing and
   ''' DBNull both give an empty string.
   ''' </summary>
   Private Shared Function SqlLiteral(ByVal value As Object) As String
      Return Convert.ToString(value).Replace("'", "''")
   End Function
End Class

Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits Form

    ''' <summary>
    ''' Returns True only after the header and every stored grid line are written and End_Save
    ''' reports success. Control runs through validation, the cash/bank split, the header insert
    ''' (NEW), update (VIEW) or held-bill route (HOLD), and then the line inserts. Each early Exit
    ''' Function leaves the result False.
    ''' </summary>
    Public Function SaveHeader() As Boolean
        Dim N As Integer
        Dim CashA As String, CashR As Decimal, BankA As String, BankR As Decimal
        Dim BType As Integer, BillDate As String, Billtime As String
        Dim BodyInsertSql As String, RoundedPaise As Decimal
        ' Check_Update runs first so that, in multi-user billing, the global user and the invoice
        ' number match the user shown on the button before anything is checked or stored.
        SaveHeader = False : Call Check_Update()
        If PGrid.RowCount = 0 Then Exit Function
        BodyInsertSql = "" : Action = ""
        Try
            ' The bound RowCount - 2 leaves out the final grid row. The line-insert loop uses the
            ' same bound, so that row is never validated or stored. The first row carrying error
            ' text stops the save and reports its 1-based number. Exceptions in this loop are
            ' ignored.
            For N = 0 To PGrid.RowCount - 2
                If PGrid.Rows(N).ErrorText <> "" Then MsgBox("Read/Correct " & N + 1 & " Rows Error Symbol" & vbCrLf & PGrid.Rows(N).ErrorText) : Exit Function
            Next
        Catch ex As Exception
        End Try
        If Val(TAccount.Tag) = 0 Then Exit Function
        If NO_NEED_SALES_CASHRECEIPT = 0 Then
            If Val(TCashreceipt.Text) = 0 Then
                TCashreceipt.Text = ""
            End If
            ' Here a zero invoice value passes when free quantity is non-zero. The zero-value
            ' check before the payment split still rejects any zero invoice value.
            If Val(LInvoicevalue.Text) = 0 Then
                If Val(LFreeQty.Text) = 0 Then LStatus.Text = "Zero Netamount Not Allowed!.." & LInvoicevalue.Text : Exit Function
            End If
        End If
        Try
            ' When an attender is required and the bill is not being held, a missing salesman
            ' opens the billing dialog. OK copies the customer details, attender and salesman back
            ' into the form fields. Cancel changes nothing, and the save continues either way.
            If Sales_Attendar_Must_Enter = 1 And TABLE <> "HOLD" Then
                If Val(LSalesman.Tag) = 0 And Val(AManID = 0) Then
                    Dim detailsDialog As New Billingdialog
                    If detailsDialog.ShowDialog = DialogResult.OK Then
                        CName = detailsDialog.CName.Text
                        CAddres = detailsDialog.CAddress.Text
                        CPhone = detailsDialog.CPhone.Text
                        CPlace = detailsDialog.CPlace.Text
                        cgstno = detailsDialog.CGSTNO.Text
                        AManID = Val(detailsDialog.AManID.Tag)


                        LSalesman.Tag = Val(detailsDialog.SManID.Tag)
                        LSalesman.Text = detailsDialog.SManID.Text & " " & detailsDialog.SMan.Text
                        ' If the save was started for printing, answering No here sets Print_Str
                        ' to "stop"; the bill is still saved.
                        If Print_Str = "PRINT" Then If MsgBox("Confirm To Print Yes!", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Print_Str = "stop"
                    End If
                    detailsDialog.Dispose()
                End If
            End If
        Catch ex As Exception
        End Try

        ' Holds either the quoted attender id or the bare word Null, which is spliced unquoted
        ' into the Doctor column.
        Dim AManIDStr As String : AManIDStr = ""
        If AManID <> 0 Then
            AManIDStr = "'" & AManID & "'"
        Else
            AManIDStr = "Null"
        End If
        CashA = "" : CashR = 0 : BankA = "" : BankR = 0
        ' Account type 1 is handled as a cash customer; any other type takes the branch that
        ' splits payment by LTERM.
        BType = SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False)
        If Val(TAccount.Tag) = 0 Then Exit Function
        If Val(LInvoicevalue.Text) = 0 Then
            LStatus.Text = "Zero Netamount Not Allowed!.." & LInvoicevalue.Text
            Exit Function
        End If
        ' For a cash customer the receipt must cover the invoice value unless the bill is held.
        ' For example, invoice 250 and receipt 200 stops with a status message and focus on the
        ' receipt box. The cash side is posted to the customer's own account.
        If BType = 1 Then
            If NO_NEED_SALES_CASHRECEIPT = 1 Then
                TCashreceipt.Text = LInvoicevalue.Text
            Else
                If Val(TCashreceipt.Text) = 0 And TABLE <> "HOLD" Then
                    TCashreceipt.Text = "" : TCashreceipt.Focus() : Exit Function
                End If
            End If
            If Val(TCashreceipt.Text) < Val(LInvoicevalue.Text) And TABLE <> "HOLD" Then
                LStatus.Text = "Cashbill Not Allow Less Than " & LInvoicevalue.Text
                TCashreceipt.SelectAll() : TCashreceipt.Focus() : Exit Function
            End If
            If TCashreceipt.Tag = "old" Then TCashreceipt.Focus() : TCashreceipt.Tag = ""
            CashA = TAccount.Tag : CashR = Val(TCashreceipt.Text)
        Else
            ' For other customers, cash goes to the lowest-ID non-group cash account and card
            ' money to the lowest-ID non-group account named CREDITCARD.
            CashA = SingleInteger("Select Min(ID) From Master_Account Where AccountType=1 and isgroup=0", False) : BankA = SingleInteger("Select Min(ID) From Master_Account Where Name='CREDITCARD' and isgroup=0", False)
            If NO_NEED_SALES_CASHRECEIPT = 1 Then
                TCashreceipt.Text = 0
            Else
                If TCashreceipt.Text = "" Then
                    TCashreceipt.Focus() : Exit Function
                End If
            End If


            ' For CASH the whole invoice value is taken as cash. For CREDITCARD with invoice 1000
            ' and receipt 300, CashR is 300 and BankR is 700; a receipt of the full value or more
            ' leaves both at 0. Any other term (credit) records the entered receipt, or 0 when
            ' receipts are not used.
            If LTERM.Text = "CASH" Then
                TCashreceipt.Text = Val(LInvoicevalue.Text)
                CashR = Val(LInvoicevalue.Text)
            ElseIf LTERM.Text = "CREDITCARD" Then
                If Val(TCashreceipt.Text) < Val(LInvoicevalue.Text) Then
                    CashR = Val(TCashreceipt.Text) : BankR = Val(LInvoicevalue.Text) - Val(CashR)
                End If
            Else
                If NO_NEED_SALES_CASHRECEIPT = 1 Then
                    CashR = 0
                Else
                    CashR = Val(TCashreceipt.Text)
                End If
            End If
        End If
        Dim DiscA As String
        ' The discount account is the lowest-ID account of type 16; when none exists it becomes
        ' the SQL literal Null.
        DiscA = SingleInteger("Select Min(ID) From Master_Account Where AccountType=16", False)
        If Val(DiscA) = 0 Then DiscA = "Null"
        ' PCustomer and Salesman become either a numeric id or the literal Null, because both are
        ' spliced into the SQL unquoted.
        Dim PCustomer As String : PCustomer = Val(Pointscustomer.Tag)
        If Val(PCustomer) = 0 Then PCustomer = "Null"
        Dim Salesman As String : Salesman = "NULL"
        Try
            Salesman = Val(LSalesman.Tag) : If Val(Salesman) = 0 Then Salesman = "Null"
        Catch ex As Exception
        End Try
        ' The bill date is written as MM/dd/yyyy text and the time as hh:mm tt.
        Dim Responce_Value As Boolean : Responce_Value = False : BillDate = Format(DateValue, "MM/dd/yyyy") : Billtime = Format(Now(), "hh:mm tt")
        Dim RoundApart As Decimal : RoundApart = Math.Round(CDec(Val(LInvoicevalue.Text)), 0)
        RoundedPaise = (RoundApart + LDiscount_II.Text - LNetAmount.Text) - NetchargeLBL.Text
        Dim PointsDiscount As Integer : PointsDiscount = 0
        ' The points discount is the invoice value divided by the POINTS money setting, multiplied
        ' by the POINTS points setting, and stored as an Integer. Invoice 500 with settings 100
        ' and 1 gives 5. A zero money setting makes the conversion throw, which is caught, leaving
        ' 0.
        If Pointscustomer.Visible = True Then
            If Val(Pointscustomer.Tag) <> 0 Then
                Dim VRowID As Integer : VRowID = 0
                Try
                    Dim VMoney, Vpoints
                    VMoney = Val(MAINFORM.GENERAL_OPTIONS_2.Item("POINTS"))
                    Vpoints = Val(MAINFORM.GENERAL_OPTIONS_3.Item("POINTS"))
                    PointsDiscount = Val(LInvoicevalue.Text) / VMoney * Vpoints
                Catch ex As Exception
                End Try
            End If
        End If
        ' Held bills add a per-user filter to the duplicate check. A held bill is inserted when no
        ' sales_header row has its VNo and updated otherwise; that existence check is made against
        ' sales_header, not TABLE.
        Dim HoldUserFilter As String : HoldUserFilter = ""
        If TABLE = "HOLD" Then
            HoldUserFilter = " AND USERNAME='" & Val(MAINFORM.Username.Tag) & "'"
            If SingleInteger("Select Count(*) from sales_header where vno='" & Replace(TInvoice.Text, "'", "''") & "'", False) = 0 Then
                GoTo StoreHeader
            Else
                GoTo UpdateHeader
            End If
        End If

        Dim i As Integer = 0
        ' A new bill gets a generated number unless the user typed one (marked "Insert"). If the
        ' number already exists, a typed number is refused: a fresh number is generated and the
        ' save stops. A generated number is simply regenerated.
        If Mode = "NEW" Then
            If TInvoice.AccessibleDescription = "" Then
                TInvoice.Text = General_Class.InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
            End If
            If SingleInteger("Select Count(*) From " & TABLE & "_Header Where VNO='" & Replace(TInvoice.Text, "'", "''") & "' " & HoldUserFilter, False) <> 0 Then
                If TInvoice.AccessibleDescription = "Insert" Then
                    MsgBox("Cannot Insert V.No " & TInvoice.Text & ",V.No Already Exist!")
                    TInvoice.Text = General_Class.InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
                    TInvoice.AccessibleDescription = ""
                    Exit Function
                Else
NewInvoiceID:
                    TInvoice.Text = General_Class.InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
                End If
            End If
StoreHeader:
            Dim BankAccount As String : BankAccount = ""
            If Val(BankA) = 0 Then BankAccount = "NULL" Else BankAccount = Val(BankA)

            ' New headers are stored with Status 1. Numeric totals are passed as quoted text taken
            ' from the labels.
            Responce_Value = Cmd_Execute("INSERT INTO " & TABLE & "_Header(VNo, Account,Contra,Doctor,Patient,Pricelist,Date,BillTime,Quantity,FreeProductQty,TotalItems,Tax,Discount,Discount1,PointDiscount,PointsCustomer,NetAmount,Salesman,Systemname,Username,Status,CashAccount,CashReceipt,BankAccount,BankReceipt,RoundedPaise,InvoiceValue,TowardsVNo,DiscountID,Gross,Netcharges,Company,Remarks1,CashRefund,Billingtime,Message,Remarks4,Remarks2,Remarks3,Remarks5,GSTNo,Remarks6,TERM,TaxType)" & _
                                                    "VALUES ('" & Replace(TInvoice.Text, "'", "''") & "' ," & TAccount.Tag & " ," & Salestype.Tag & " ," & AManIDStr & " ,NULL ,'" & Replace(TPricelist.Text, "'", "''") & "','" & BillDate & "' ,'" & Billtime & "' ,'" & Val(LQty.Text) & "','" & Val(LFreeQty.Text) & "','" & Val(PGrid.RowCount) & "','" & Val(LTax.Text) & "','" & Val(LDiscount.Text) & "','" & Val(LDiscount_II.Text) & "'," & Val(PointsDiscount) & "," & PCustomer & ",'" & Val(LNetAmount.Text) & "', " & Salesman & ", '" & Replace(MAINFORM.Systemname.Text, "'", "''") & "','" & Val(MAINFORM.Username.Tag) & "',1," & CashA & ",'" & (CashR) & "'," & BankAccount & ",'" & (BankR) & "','" & RoundedPaise & "','" & RoundApart & "',''," & DiscA & ",'" & Val(LGross.Text) & "','" & Val(NetchargeLBL.Text) & "' ,'" & Val(MAINFORM.CompanyName.Tag) & "','','" & Val(LRefund.Text) & "','" & BillDate & Format(Now(), " hh:mm:ss ttt") & "',N'" & Replace(TMessage.Text, "'", "''") & "' ,N'" & Val(LAdditional.Text) & "','" & Replace(CName, "'", "''") & "','" & Replace(CAddres, "'", "''") & "','" & Replace(CPlace, "'", "''") & "','" & Replace(cgstno, "'", "''") & "','" & Replace(CPhone, "'", "''") & "',N'" & Replace(LTERM.Text, "'", "''") & "',N'" & Replace(LTaxType.Text, "'", "''") & "' )")
            ' A failed insert jumps back to generate a new number, at most twice (i = 0 and 1);
            ' the third failure reports the number and gives up.
            If Responce_Value = True Then TInvoice.AccessibleDescription = ""
            If Responce_Value = False Then
                If i <= 1 Then
                    i = i + 1 : GoTo NewInvoiceID
                End If
                MsgBox(TInvoice.Text & " Is In Problem,Check/Tri-Again...") : Exit Function
            Else
                Action = "insert"
                GoTo SaveBody
            End If
        ElseIf Mode = "VIEW" Then
' Rewrites the existing bill keyed on VNo with Status 0. After a successful update, all of the
' bill's stored lines are deleted so the loop below re-inserts the current grid rows.
UpdateHeader:
            Dim BankAccount As String : BankAccount = ""
            If Val(BankA) = 0 Then BankAccount = "NULL" Else BankAccount = Val(BankA)

            ' The update, its lines' delete and their inserts run as one save, so a failed insert leaves the stored bill.
            Begin_Save()
            Responce_Value = Cmd_Execute("UPDATE " & TABLE & "_Header SET TERM='" & Replace(Me.LTERM.Text, "'", "''") & "',TaxType=N'" & Replace(Me.LTaxType.Text, "'", "''") & "',BankAccount=" & BankAccount & ",BankReceipt=" & Val(BankR) & ",Remarks2='" & Replace(CName, "'", "''") & "',Remarks3='" & Replace(CAddres, "'", "''") & "',GSTNo='" & Replace(cgstno, "'", "''") & "',Remarks5='" & Replace(CPlace, "'", "''") & "',Remarks6='" & Replace(CPhone, "'", "''") & "',Remarks4=N'" & Val(LAdditional.Text) & "',Account=" & (TAccount.Tag) & ",Contra=" & Salestype.Tag & ",Doctor=" & AManIDStr & ",Patient=NULL,Pricelist='" & Replace(TPricelist.Text, "'", "''") & "',Date='" & BillDate & "',BillTime='" & Billtime & "',Quantity='" & Val(LQty.Text) & "',FreeProductQty='" & Val(LFreeQty.Text) & "',TotalItems='" & Val(PGrid.RowCount) & "',Tax='" & Val(LTax.Text) & "',Salesman=" & (Salesman) & ",Discount='" & Val(LDiscount.Text) & "',Discount1='" & Val(LDiscount_II.Text) & "',PointDiscount='" & Val(PointsDiscount) & "',PointsCustomer=" & PCustomer & ",NetAmount='" & Val(LNetAmount.Text) & "',InvoiceValue='" & RoundApart & "',RoundedPaise='" & RoundedPaise & "',Systemname='" & Replace(MAINFORM.SERVERNAME.Text.Split("\")(0), "'", "''") & "',Status=0,TowardsVNo='',DiscountID=" & DiscA & ",Gross='" & Val(LGross.Text) & "',Netcharges='" & Val(NetchargeLBL.Text) & "',CashAccount=" & (CashA) & ",Remarks1='',CashReceipt='" & (CashR) & "',CashRefund='" & Val(LRefund.Text) & "',Message=N'" & Replace(TMessage.Text, "'", "''") & "' Where VNo='" & Replace(TInvoice.Text, "'", "''") & "'")

            If Responce_Value = True Then
                Cmd_Execute("Delete from " & TABLE & "_body where vno='" & Replace(TInvoice.Text, "'", "''") & "'")
            End If
            Action = "update"
            GoTo SaveBody
        Else
            ' Any mode other than NEW or VIEW is switched to NEW and goes through number
            ' generation and the insert path.
            Mode = "NEW"
            If i <= 1 Then
                i = i + 1 : GoTo NewInvoiceID
            End If
        End If
SaveBody:
        If Responce_Value = True Then
            For RowNo As Integer = 0 To PGrid.RowCount - 2
                AssignInfo(RowNo)
                ' DBNull weight and rate cells are replaced before the SQL is built, so
                ' Convert.ToString and Val see "" or 0.
                If IsDBNull(PGrid.Rows(RowNo).Cells("Weight").Value) = True Then PGrid.Rows(RowNo).Cells("Weight").Value = ""
                If IsDBNull(PGrid.Rows(RowNo).Cells("WeightScale").Value) = True Then PGrid.Rows(RowNo).Cells("WeightScale").Value = ""
                If IsDBNull(PGrid.Rows(RowNo).Cells("inclrate").Value) = True Then PGrid.Rows(RowNo).Cells("inclrate").Value = 0

                BodyInsertSql = "INSERT INTO " & TABLE & "_Body (VNo,Product,Package,BatchNo,SalesRate,MRPRate,Purchaserate,Gross,Quantity,Pricelist,UnitQty,Unit,FreeProduct,FreeProductQty,Salesman,DiscountRate,DiscountAmount,Tax,TaxAmount,NetAmount,Variance,Weightscale,Weight,Inclrate,Company,Systemname,Username,Remarks1,deductionrate1,deductionamount1,deductionrate2,deductionamount2,Remarks2,Othercostamount1,Remarks3,Inc_GrossRate, Inc_GrossDiscount,Inc_Rate,PInclRate) VALUES ('" & Replace(TInvoice.Text, "'", "''") & "','" & PGrid.Rows(RowNo).Cells("Product").Tag & "','" & Replace(Convert.ToString(PGrid.Rows(RowNo).Cells("Package").Value), "'", "''") & "'," & PGrid.Rows(RowNo).Cells("BatchNO").Tag & _
                        ",'" & Val(PGrid.Rows(RowNo).Cells("Salesrate").Value) & "','" & Val(PGrid.Rows(RowNo).Cells("MRPRate").Value) & "' ,'" & Val(PGrid.Rows(RowNo).Cells("Purchaserate").Value) & "','" & Val(PGrid.Rows(RowNo).Cells("Gross").Value) & "','" & Val(PGrid.Rows(RowNo).Cells("Quantity").Value) & "','" & Replace(Convert.ToString(PGrid.Rows(RowNo).Cells("Pricelist").Value), "'", "''") & _
                        "','" & Val(PGrid.Rows(RowNo).Cells("UnitQty").Value) & "','" & Val(PGrid.Rows(RowNo).Cells("Unit").Tag) & "'," & PGrid.Rows(RowNo).Cells("FreeProduct").Tag & ",'" & Val(PGrid.Rows(RowNo).Cells("FreeProductQty").Value) & "'," & PGrid.Rows(RowNo).Cells("Salesman").Tag & ",'" & Val(PGrid.Rows(RowNo).Cells("DiscountRate").Value) & "','" & Val(PGrid.Rows(RowNo).Cells("DiscountAmount").Value) & "'," & PGrid.Rows(RowNo).Cells("Tax").Tag & ",'" & Val(PGrid.Rows(RowNo).Cells("TaxAmount").Value) & "','" & Val(PGrid.Rows(RowNo).Cells("NetAmount").Value) & "','" & Val(PGrid.Rows(RowNo).Cells("Variance").Value) & "','" & _
                        Replace(Convert.ToString(PGrid.Rows(RowNo).Cells("WeightScale").Value), "'", "''") & "','" & Val(PGrid.Rows(RowNo).Cells("Weight").Value) & "','" & Val(PGrid.Rows(RowNo).Cells("inclrate").Value) & "','" & Val(MAINFORM.CompanyName.Tag) & "','" & Val(MAINFORM.Systemname.Text) & "','" & Val(MAINFORM.Username.Tag) & "','" & Val(PGrid.Rows(RowNo).Cells("Remarks1").Value) & "','" & Val(PGrid.Rows(RowNo).Cells("deductionrate1").Value) & "','" & Val(PGrid.Rows(RowNo).Cells("deductionamount1").Value) & "','" & Val(PGrid.Rows(RowNo).Cells("deductionrate2").Value) & "','" & Val(PGrid.Rows(RowNo).Cells("deductionamount2").Value) & "','" & Replace(Convert.ToString(PGrid.Rows(RowNo).Cells(Remarks2.Name).Value), "'", "''") & "','" & Val(PGrid.Rows(RowNo).Cells(Othercostamount1.Name).Value) & "','" & Val(PGrid.Rows(RowNo).Cells(WeightPlusQty.Name).Value) & "','" & Val(PGrid.Rows(RowNo).Cells(Inc_GrossVat.Name).Value) & "', '" & Val(PGrid.Rows(RowNo).Cells(Inc_GrossDiscount.Name).Value) & "','" & Val(PGrid.Rows(RowNo).Cells(Inc_Rate.Name).Value) & "','" & Val(PGrid.Rows(RowNo).Cells(PurchaseRate.Name).Tag) & "')"

                ' If one line fails, the bill's lines and header are deleted by VNo, the save is
                ' closed as failed, and the status reports the failing line as a 1-based number.
                If Cmd_Execute(BodyInsertSql) = False Then
                    Responce_Value = Cmd_Execute("Delete from " & TABLE & "_Body where vno='" & Replace(TInvoice.Text, "'", "''") & "'")
                    Responce_Value = Cmd_Execute("Delete from " & TABLE & "_header where vno='" & Replace(TInvoice.Text, "'", "''") & "'")
                    End_Save(False)
                    MsgBox(TInvoice.Text & " failed, please check the error") : LStatus.Text = "Please Check Line No " & RowNo + 1 : Exit Function
                End If
            Next

            ' Follow-up work runs only when End_Save accepts the save. LastBill is what F12
            ' reprints.
            If End_Save(Responce_Value) = True Then
                LastBill = TInvoice.Text : Save_Netcharges(BType) : Sales_Return(TInvoice.Text, Val(LInvoicevalue.Text))
                If Pointscustomer.Visible = True Then
                    Try
                        If Val(Pointscustomer.Tag) <> 0 Then
                            Dim PointsCredit As Integer : PointsCredit = 0
                            Try
                                Dim VMoney, Vpoints
                                VMoney = Val(MAINFORM.GENERAL_OPTIONS_2.Item("POINTS"))
                                Vpoints = Val(MAINFORM.GENERAL_OPTIONS_3.Item("POINTS"))
                                ' Points credit is recomputed from the total invoice value of all
                                ' sales for this customer rather than incremented, so saving the
                                ' same bill again does not count it twice. For example, a total of
                                ' 2500 with settings 100 and 1 gives 25.
                                PointsCredit = SingleDecimal("Select SUM(Invoicevalue) from Sales_Header  where PointsCustomer ='" & Pointscustomer.Tag & "'") / VMoney * Vpoints
                            Catch ex As Exception
                            End Try
                            Cmd_Execute("update master_account set pointscredit=" & Val(PointsCredit) & " Where Id='" & Val(Pointscustomer.Tag) & "'")
                        End If
                    Catch ex As Exception
                    End Try
                End If
                SaveHeader = True
            Else
                MsgBox(TInvoice.Text & " Detailed Information,Can't Store,Check Your System Settings") : SaveHeader = False
            End If
        Else
            ' The header was not stored, so the save is closed as failed before the message is
            ' shown.
            End_Save(False)
            MsgBox(TInvoice.Text & " Header Information,Can't Store,Check Your System Settings") : SaveHeader = False
        End If
    End Function
End Class

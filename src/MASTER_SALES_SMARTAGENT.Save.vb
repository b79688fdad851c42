Imports Microsoft.Office.Interop
Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits Form

    ''' <summary>
    ''' Saves the bill on screen: a header row in TABLE_Header, then one TABLE_Body row per grid
    ''' line, then net charges, the sales-return step and the customer's points. It returns True
    ''' only when the header write, every line insert and End_Save all succeed, and no bill rows are
    ''' written when the grid is empty or the account Tag is zero.
    ''' </summary>
    Public Function SaveHeader() As Boolean
        Check_Update()
        If PGrid.RowCount = 0 Then Return False
        Dim BodyInsertSql As String = ""
        Action = ""
        ' AccountType is read before the zero-account check below; type 1 marks a cash account and
        ' decides CashAccount and CashReceipt.
        Dim AccountType As Integer = General_Class.SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False)
        If Val(TAccount.Tag) = 0 Then Return False
        ' A zero invoice value is accepted only when the free quantity is nonzero, so a bill of
        ' only free items can still be saved.
        If Val(LInvoicevalue.Text) = 0 Then
            If Val(LFreeQty.Text) = 0 Then
                LStatus.Text = "Zero Netamount Not Allowed!.." & LInvoicevalue.Text
                Return False
            End If
        End If
        Dim CashAccount As String = "", CashReceipt As Decimal = 0
        ' A cash customer is its own cash account and the whole invoice value counts as received.
        ' Otherwise the lowest-ID non-group type-1 account is recorded with a receipt of 0.
        If AccountType = 1 Then
            CashAccount = TAccount.Tag
            CashReceipt = Val(LInvoicevalue.Text)
        Else
            CashAccount = General_Class.SingleInteger("Select Min(ID) From Master_Account Where AccountType=1 and isgroup=0", False)
            CashReceipt = 0
        End If
        Dim DiscID As String = General_Class.SingleInteger("Select Min(ID) From Master_Account Where AccountType=16", False)
        ' The text Null is placed unquoted in the SQL, so a missing discount account, points
        ' customer or salesman is stored as NULL rather than 0.
        If Val(DiscID) = 0 Then DiscID = "Null"
        Dim PointsAccount As String = Val(Pointscustomer.Tag)
        If Val(PointsAccount) = 0 Then PointsAccount = "Null"
        Dim Salesman As String = "NULL"
        Try
            Salesman = Val(LSalesman.Tag)
            If Val(Salesman) = 0 Then Salesman = "Null"
        Catch ex As Exception

        End Try

        Dim Saved As Boolean = False
        ' The date goes into the SQL as MM/dd/yyyy text and the bill time as 12-hour hh:mm with AM
        ' or PM.
        Dim TransactionDate As String = Format(DateValue, "MM/dd/yyyy")
        Dim Tym As String = Format(Now, "hh:mm tt")

        ' Math.Round on a Decimal rounds to whole units with halves to even, so 102.40 and 102.50
        ' both become 102. RoundedPaise is the rounding difference: with a second discount of 0, a
        ' net of 100 and charges of 2.40, it is 102 + 0 - 100 - 2.40 = -0.40.
        Dim InvAmt As Decimal = Math.Round(CType(LInvoicevalue.Text, Decimal))
        Dim RoundedPaise As Decimal = (InvAmt + CDec(LDiscount_II.Text)) - CDec(LNetAmount.Text) - CDec(NetchargeLBL.Text)
        Dim PointDisc As Integer = 0
        If Pointscustomer.Visible = True Then
            If Val(Pointscustomer.Tag) <> 0 Then
                Dim a1 As Integer = 0
                Try
                    Dim p1 As Object = Val(MAINFORM.GENERAL_OPTIONS_2("POINTS"))
                    Dim p2 As Object = Val(MAINFORM.GENERAL_OPTIONS_3("POINTS"))
                    ' The point discount is the invoice value divided by the POINTS option in
                    ' GENERAL_OPTIONS_2, times the one in GENERAL_OPTIONS_3: 500 / 100 * 2 = 10.
                    ' Any exception here leaves it at 0.
                    PointDisc = (Val(LInvoicevalue.Text) / p1) * p2
                Catch ex1 As Exception

                End Try
            End If
        End If
        Dim ExtraCondition As String = ""
        ' For the HOLD table, the duplicate check, the header update and the delete of the old
        ' lines match only the current user's rows.
        If Me.TABLE = "HOLD" Then ExtraCondition = " AND USERNAME='" & Val(MAINFORM.Username.Tag) & "'"
        Dim i As Integer = 0
        If Me.Mode = "NEW" Then
            ' An empty AccessibleDescription means no number was chosen by hand, so a fresh number
            ' is drawn first.
            If Me.TInvoice.AccessibleDescription = "" Then
                TInvoice.Text = General_Class.InvoiceID(Me.Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
            End If
            If General_Class.SingleInteger("Select Count(*) From " & TABLE & "_Header Where VNO=@vno " & ExtraCondition, False, "@vno", TInvoice.Text) <> 0 Then
                ' A number marked Insert is one the user chose. If it already exists, the save
                ' stops, a new number is drawn and the mark is cleared.
                If Me.TInvoice.AccessibleDescription = "Insert" Then
                    MsgBox("Cannot Insert V.No " & TInvoice.Text & ",V.No Already Exist!")
                    TInvoice.Text = General_Class.InvoiceID(Me.Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
                    Me.TInvoice.AccessibleDescription = ""
                    Return False
                Else
' Any other clash falls to this label, which draws a new number. Failed inserts and unknown modes
' also jump back here.
ReInsert:
                    TInvoice.Text = General_Class.InvoiceID(Me.Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)
                End If
            End If
            ' VNo goes in as a parameter and the other values as literal text. A new header gets
            ' Status 1, while the update below writes 0.
            Saved = General_Class.Cmd_Execute("INSERT INTO " & TABLE & "_Header(VNo, Account,Contra,Doctor,Patient,Pricelist,Date,BillTime,Quantity,FreeProductQty,TotalItems,Tax,Discount,Discount1,PointDiscount,PointsCustomer,NetAmount,Salesman,Systemname,Username,Status,CashAccount,CashReceipt,RoundedPaise,InvoiceValue,TowardsVNo,DiscountID,Gross,Netcharges,Company,Remarks1,CashRefund,Billingtime,Message,Remarks4)VALUES (@vno ," & TAccount.Tag & " ," & Salestype.Tag & " ,NULL ,NULL ,'" & TPricelist.Text & "','" & TransactionDate & "' ,'" & Tym & "' ,'" & Val(LQty.Text) & "','" & Val(LFreeQty.Text) & "','" & Val(PGrid.RowCount) & "','" & Val(LTax.Text) & "','" & Val(LDiscount.Text) & "','" & Val(LDiscount_II.Text) & "'," & Val(PointDisc) & "," & PointsAccount & ",'" & Val(LNetAmount.Text) & "', " & Salesman & ", '" & MAINFORM.Systemname.Text & "','" & Val(MAINFORM.Username.Tag) & "',1," & CashAccount & ",'" & CashReceipt & "','" & RoundedPaise & "','" & InvAmt & "',''," & DiscID & ",'" & Val(LGross.Text) & "','" & Val(NetchargeLBL.Text) & "' ,'" & Val(MAINFORM.CompanyName.Tag) & "','','0','" & TransactionDate & Format(Now, " hh:mm:ss ttt") & "',N'" & TMessage.Text.Replace("'", "''") & "' ,N'" & Val(LAdditional.Text) & "' )", "@vno", TInvoice.Text)
            If Saved = True Then Me.TInvoice.AccessibleDescription = ""
            If Saved = False Then
                ' i counts retries. Each failure draws a new number and retries while i is 0 or 1,
                ' so at most three inserts are tried before the bill is given up.
                If i <= 1 Then
                    i = i + 1
                    GoTo ReInsert
                Else
                    MsgBox(TInvoice.Text & " Is In Problem,Check/Tri-Again...")
                    Return False
                End If
            Else
                Action = "insert"
            End If
        ElseIf Me.Mode = "VIEW" Then
            ' The update, the old lines' delete and the lines' inserts run as one save, so a failed
            ' insert leaves the stored bill as it was.
            General_Class.Begin_Save()
            Saved = General_Class.Cmd_Execute("UPDATE " & TABLE & "_Header SET Remarks4=N'" & Val(LAdditional.Text) & "',Account=" & TAccount.Tag & ",Contra=" & Salestype.Tag & ",Doctor=NULL,Patient=NULL,Pricelist='" & TPricelist.Text & "',Date='" & TransactionDate & "',BillTime='" & Tym & "',Quantity='" & Val(LQty.Text) & "',FreeProductQty='" & Val(LFreeQty.Text) & "',TotalItems='" & Val(PGrid.RowCount) & "',Tax='" & Val(LTax.Text) & "',Salesman=" & Salesman & ",Discount='" & Val(LDiscount.Text) & "',Discount1='" & Val(LDiscount_II.Text) & "',PointDiscount='" & Val(PointDisc) & "',PointsCustomer=" & PointsAccount & ",NetAmount='" & Val(LNetAmount.Text) & "',InvoiceValue='" & InvAmt & "',RoundedPaise='" & RoundedPaise & "',Systemname='" & MAINFORM.SERVERNAME.Text.Split("\")(0) & "',Status=0,TowardsVNo='',DiscountID=" & DiscID & ",Gross='" & Val(LGross.Text) & "',Netcharges='" & Val(NetchargeLBL.Text) & "',CashAccount=" & CashAccount & ",Remarks1='',CashReceipt='" & CashReceipt & "',CashRefund='0',Message=N'" & TMessage.Text.Replace("'", "''") & "' Where VNo=@vno" & ExtraCondition, "@vno", TInvoice.Text)
            If Saved = True Then
                General_Class.Cmd_Execute("Delete from " & Me.TABLE & "_body where vno=@vno" & ExtraCondition, "@vno", Me.TInvoice.Text)
            End If
            ' Action is set even when the update failed. Saved then stays False, and the failure
            ' branch at the end runs.
            Action = "update"
        Else
            ' Any mode other than NEW or VIEW is saved as a new bill. i is still 0 here, so the
            ' jump to ReInsert is always taken.
            Me.Mode = "NEW"
            If i <= 1 Then
                i = i + 1
                GoTo ReInsert
            End If
        End If

        If Saved = True Then
            ' The loop stops at RowCount - 2, so the last grid row is not stored: with 5 rows,
            ' rows 0 to 3 are inserted.
            For j As Integer = 0 To PGrid.RowCount - 2
                AssignInfo(j)
                ' DBNull cells are replaced before their values are put into the insert below.
                If IsDBNull(PGrid.Rows(j).Cells("Weight").Value) = True Then PGrid.Rows(j).Cells("Weight").Value = ""
                If IsDBNull(PGrid.Rows(j).Cells("WeightScale").Value) = True Then PGrid.Rows(j).Cells("WeightScale").Value = ""
                If IsDBNull(PGrid.Rows(j).Cells("inclrate").Value) = True Then PGrid.Rows(j).Cells("inclrate").Value = 0
                ' VNo and the text cells (package, price list, weight scale and Remarks2) go in as
                ' parameters. Numbers go in as quoted Val text, and the batch, free product,
                ' salesman and tax Tags go in unquoted. WeightPlusQty is stored in Remarks3 and
                ' Inc_GrossVat in Inc_GrossRate.
                BodyInsertSql = "INSERT INTO " & TABLE & "_Body (VNo,Product,Package,BatchNo,SalesRate,MRPRate,Purchaserate,Gross,Quantity,Pricelist,UnitQty,Unit,FreeProduct,FreeProductQty,Salesman,DiscountRate,DiscountAmount,Tax,TaxAmount,NetAmount,Variance,Weightscale,Weight,Inclrate,Company,Systemname,Username,Remarks1,deductionrate1,deductionamount1,deductionrate2,deductionamount2,Remarks2,Othercostamount1,Remarks3,Inc_GrossRate, Inc_GrossDiscount,Inc_Rate) VALUES (@vno,'" & PGrid.Rows(j).Cells("Product").Tag & "',@package," & PGrid.Rows(j).Cells("BatchNO").Tag & ",'" & Val(PGrid.Rows(j).Cells("Salesrate").Value) & "','" & Val(PGrid.Rows(j).Cells("MRPRate").Value) & "' ,'" & Val(PGrid.Rows(j).Cells("Purchaserate").Value) & "','" & Val(PGrid.Rows(j).Cells("Gross").Value) & "','" & Val(PGrid.Rows(j).Cells("Quantity").Value) & "',@pricelist,'" & Val(PGrid.Rows(j).Cells("UnitQty").Value) & "','" & Val(PGrid.Rows(j).Cells("Unit").Tag) & "'," & PGrid.Rows(j).Cells("FreeProduct").Tag & ",'" & Val(PGrid.Rows(j).Cells("FreeProductQty").Value) & "'," & PGrid.Rows(j).Cells("Salesman").Tag & ",'" & Val(PGrid.Rows(j).Cells("DiscountRate").Value) & "','" & Val(PGrid.Rows(j).Cells("DiscountAmount").Value) & "'," & PGrid.Rows(j).Cells("Tax").Tag & ",'" & Val(PGrid.Rows(j).Cells("TaxAmount").Value) & "','" & Val(PGrid.Rows(j).Cells("NetAmount").Value) & "','" & Val(PGrid.Rows(j).Cells("Variance").Value) & "',@weightscale,'" & Val(PGrid.Rows(j).Cells("Weight").Value) & "','" & Val(PGrid.Rows(j).Cells("inclrate").Value) & "','" & Val(MAINFORM.CompanyName.Tag) & "','" & Val(MAINFORM.Systemname.Text) & "','" & Val(MAINFORM.Username.Tag) & "','" & Val(PGrid.Rows(j).Cells("Remarks1").Value) & "','" & Val(PGrid.Rows(j).Cells("deductionrate1").Value) & "','" & Val(PGrid.Rows(j).Cells("deductionamount1").Value) & "','" & Val(PGrid.Rows(j).Cells("deductionrate2").Value) & "','" & Val(PGrid.Rows(j).Cells("deductionamount2").Value) & "',@remarks2,'" & Val(PGrid.Rows(j).Cells(Othercostamount1.Name).Value) & "','" & Val(PGrid.Rows(j).Cells(WeightPlusQty.Name).Value) & "','" & Val(PGrid.Rows(j).Cells(Inc_GrossVat.Name).Value) & "', '" & Val(PGrid.Rows(j).Cells(Inc_GrossDiscount.Name).Value) & "','" & Val(PGrid.Rows(j).Cells(Inc_Rate.Name).Value) & "')"
                If General_Class.Cmd_Execute(BodyInsertSql, "@vno", TInvoice.Text, "@package", Convert.ToString(PGrid.Rows(j).Cells("Package").Value), "@pricelist", Convert.ToString(PGrid.Rows(j).Cells("Pricelist").Value), "@weightscale", Convert.ToString(PGrid.Rows(j).Cells("WeightScale").Value), "@remarks2", Convert.ToString(PGrid.Rows(j).Cells(Remarks2.Name).Value)) = False Then
                    ' A failed line removes every line and the header stored under this VNo, ends
                    ' the save as failed and reports the 1-based line number.
                    Saved = General_Class.Cmd_Execute("Delete from " & Me.TABLE & "_Body where vno=@vno", "@vno", Me.TInvoice.Text)
                    Saved = General_Class.Cmd_Execute("Delete from " & Me.TABLE & "_header where vno=@vno", "@vno", Me.TInvoice.Text)
                    General_Class.End_Save(False)
                    MsgBox(TInvoice.Text & " failed, please check the error")
                    LStatus.Text = "Please Check Line No " & j + 1
                    Return False
                End If
            Next
            ' End_Save receives the result of the line inserts, and its return value decides the
            ' rest.
            Saved = General_Class.End_Save(Saved)

            If Saved = True Then
                ' These follow-up steps run only after the bill itself was saved.
                Save_Netcharges(AccountType)
                Sales_Return(TInvoice.Text, Val(LInvoicevalue.Text))


                If Pointscustomer.Visible = True Then
                    Try
                        If Val(Pointscustomer.Tag) <> 0 Then
                            Dim PointsCredit As Integer = 0
                            Try
                                Dim p1 As Object = Val(MAINFORM.GENERAL_OPTIONS_2("POINTS"))
                                Dim p2 As Object = Val(MAINFORM.GENERAL_OPTIONS_3("POINTS"))
                                ' The credit is rebuilt from the sum of all Sales_Header invoice
                                ' values for this customer rather than added to: a total of 2,500
                                ' with options 100 and 2 gives 50.
                                PointsCredit = (General_Class.SingleDecimal("Select SUM(Invoicevalue) from Sales_Header  where PointsCustomer ='" & Pointscustomer.Tag & "'") / p1) * p2
                            Catch ex1 As Exception

                            End Try
                            ' This update runs even when the calculation threw, and in that case
                            ' it writes 0.
                            General_Class.Cmd_Execute("update master_account set pointscredit=" & Val(PointsCredit) & " Where Id='" & Val(Pointscustomer.Tag) & "'")
                        End If
                    Catch ex As Exception

                    End Try
                End If
                Return True
            Else
                MsgBox(TInvoice.Text & " Detailed Information,Can't Store,Check Your System Settings")
                Return False
            End If
        Else
            ' A failed header write still ends the save, passing False.
            General_Class.End_Save(False)
            MsgBox(TInvoice.Text & " Header Information,Can't Store,Check Your System Settings")
            Return False
        End If

    End Function

End Class

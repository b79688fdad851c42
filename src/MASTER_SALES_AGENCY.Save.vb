Partial Public Class MASTER_SALES_AGENCY
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the header and every stored grid line are written and End_Save
    ''' reports success. It returns False, leaving the bill unstored, when the grid is empty, the
    ''' account tag or invoice value is zero, or any database step fails. Mode NEW draws a fresh
    ''' invoice number first. An existing VNo is updated, and its lines are deleted and rewritten.
    ''' </summary>
    Public Function SaveHeader() As Boolean
        If PGrid.RowCount = 0 Then Return False


        Dim Query As String = ""
        Action = ""
        Dim CashAccount As String = ""
        Dim CashReceipt As Decimal = 0
        Dim AccType As Integer

        ' The account type picks the cash path below. Type 1 counts as a cash account.
        AccType = General_Class.SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False)

        If Val(TAccount.Tag) = 0 Then Return False
        If Val(LInvoicevalue.Text) = 0 Then
            LStatus.Text = "Zero Netamount Not Allowed!.." & LInvoicevalue.Text
            Return False
        End If

        ' A type 1 account takes the whole invoice value as its cash receipt. Any other account
        ' records the lowest-ID non-group type 1 account with a receipt of 0.
        If AccType = 1 Then
            CashAccount = TAccount.Tag
            CashReceipt = Val(LInvoicevalue.Text)
        Else
            CashAccount = General_Class.SingleInteger("Select Min(ID) From Master_Account Where AccountType=1 and isgroup=0", False)
            CashReceipt = 0
        End If


        ' The ID goes into the SQL unquoted, so a missing type 16 account (0) becomes the literal
        ' Null.
        Dim DiscountAccountID As String = General_Class.SingleInteger("Select Min(ID) From Master_Account Where AccountType=16", False)
        If DiscountAccountID = 0 Then DiscountAccountID = "Null"

        ' Loyalty points are not used here. PointsCustomer is stored as NULL, and points and point
        ' discount as 0.
        Dim LoyaltyCustomer As String = "Null"

        Dim Save As Boolean = False
        Dim VoucherDate As String = Format(DateValue, "MM/dd/yyyy")
        Dim TTime As String = Format(Now(), "hh:mm tt")


        ' The number is drawn before the existence check below, so a new bill normally takes the
        ' insert path.
        If Mode = "NEW" Then TInvoice.Text = General_Class.InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TInvoice.Tag)


        ' Summations already rounds the label to a whole number, so this usually changes nothing.
        Dim InvoiceValue As Decimal = Math.Round(CDec(LInvoicevalue.Text), 0)


        ' Net 1234.40 with no net charges gives 1234 − 1234.40 + 0 = −0.40.
        Dim RoundOffPaise As Decimal = InvoiceValue - CDec(LNetAmount.Text) + CDec(NetchargeLBL.Text)

        Dim Pointgenerated As Integer = 0
        Dim Condition As String = ""
        ' HOLD bills are kept per user. The existence check, update and line delete all match on
        ' USERNAME too.
        If TABLE = "HOLD" Then Condition = " AND USERNAME='" & Val(MAINFORM.Username.Tag) & "'"
        ' The header, the delete and the lines run as one save, so a failed line leaves no part of a
        ' new bill and leaves a stored bill as it was.
        General_Class.Begin_Save()
        ' Only VNo is passed as a parameter. The other values are built into the SQL text.
        If General_Class.SingleInteger("Select Count(*) From " & TABLE & "_Header Where VNO=@vno " & Condition, False, "@vno", TInvoice.Text) = 0 Then
            '===================== Inserting the Header and Tin values.....


            Save = General_Class.Cmd_Execute("INSERT INTO " & TABLE & "_Header" & "(VNo, Account,Contra,Doctor,Patient,Pricelist,Date,BillTime,Quantity,FreeProductQty,TotalItems,Tax,Discount,Discount1,PointDiscount,PointsCustomer,NetAmount,Salesman,Systemname,Username,Status,CashAccount,CashReceipt,RoundedPaise,InvoiceValue,TowardsVNo,DiscountID,Gross,Netcharges,Company,Remarks1,CashRefund,Billingtime,Message)" & "VALUES (@vno ," & TAccount.Tag & " ," & Salestype.Tag & " ,NULL ,NULL ,'" & TPricelist.Text.Replace("'", "''") & "','" & VoucherDate & "' ,'" & TTime & "' ,'" & Val(LQty.Text) & "','" & Val(LFreeQty.Text) & "','" & Val(PGrid.RowCount) & "','" & Val(LTax.Text) & "','" & Val(LDiscount.Text) & "','" & Val(LDiscount_II.Text) & "'," & Val(Pointgenerated) & "," & LoyaltyCustomer & ",'" & Val(LNetAmount.Text) & "', " & Val(MAINFORM.Username.Tag) & ", '" & MAINFORM.Systemname.Text & "','" & Val(MAINFORM.Username.Tag) & "',1," & CashAccount & ",'" & CashReceipt & "','" & RoundOffPaise & "','" & InvoiceValue & "',''," & DiscountAccountID & ",'" & Val(LGross.Text) & "','" & Val(NetchargeLBL.Text) & "' ,'" & Val(MAINFORM.CompanyName.Tag) & "','','" & Val(LLastInvoice.Text) & "','" & VoucherDate & Format(Now(), " hh:mm:ss ttt") & "',N'" & TMessage.Text.Replace("'", "''") & "' )", "@vno", TInvoice.Text)
            ' A failed insert ends the save unsaved and returns before Action is set, so Action
            ' stays empty.
            If Not Save Then
                General_Class.End_Save(False)
                MsgBox(TInvoice.Text & " storing failed, please check the error")
                Return False
            End If
            ' Action is cleared at the start and set only once the header step has run.
            Action = "insert"
        Else
            ' Unlike the insert, this writes Status 0 and takes Systemname from the server name up
            ' to its first backslash. Company, Username and Billingtime keep their stored values.
            Save = General_Class.Cmd_Execute(("UPDATE " & TABLE & "_Header SET Account=" & TAccount.Tag & ",Contra=" & Salestype.Tag & ",Doctor=NULL,Patient=NULL,Pricelist='" & TPricelist.Text.Replace("'", "''") & "',Date='" & VoucherDate & "',BillTime='" & TTime & "',Quantity='" & Val(LQty.Text) & "',FreeProductQty='" & Val(LFreeQty.Text) & "',TotalItems='" & Val(PGrid.RowCount) & "',Tax='" & Val(LTax.Text) & "',Discount='" & Val(LDiscount.Text) & "',Discount1='" & Val(LDiscount_II.Text) & "',PointDiscount='" & Val(0) & "',PointsCustomer=" & LoyaltyCustomer & ",NetAmount='" & Val(LNetAmount.Text) & "',InvoiceValue='" & InvoiceValue & "',RoundedPaise='" & RoundOffPaise & "',Salesman=" & Val(MAINFORM.Username.Tag) & ",Systemname='" & MAINFORM.SERVERNAME.Text.Split("\"c)(0) & "',Status=0,TowardsVNo='',DiscountID=" & DiscountAccountID & ",Gross='" & Val(LGross.Text) & "',Netcharges='" & Val(NetchargeLBL.Text) & "',CashAccount=" & CashAccount & ",Remarks1='',CashReceipt='" & CashReceipt & "',CashRefund='" & Val(LLastInvoice.Text) & "',Message=N'" & TMessage.Text.Replace("'", "''") & "' Where VNo=@vno" & Condition), "@vno", TInvoice.Text)
            '========================= Deleting the Existing Body Values.....
            If Save Then
                ' The lines are rewritten from the grid rather than matched, so removed grid rows
                ' vanish from the stored bill.
                General_Class.Cmd_Execute("delete from " & TABLE & "_body where vno=@vno" & Condition, "@vno", TInvoice.Text)
            End If
            ' Action is set even if the update failed. That case then falls to the final Else.
            Action = "update"
        End If

        If Save Then
            ' The last grid row is not stored, just as Summations leaves it out of the totals.
            For cn As Integer = 0 To PGrid.RowCount - 2
                AssignInfo(cn)
                ' DBNull cells are written back into the grid so the parameter and Val reads below
                ' see a value. Val turns an empty string into 0.
                If IsDBNull(PGrid.Rows(cn).Cells("Weight").Value) Then PGrid.Rows(cn).Cells("Weight").Value = ""
                If IsDBNull(PGrid.Rows(cn).Cells("WeightScale").Value) Then PGrid.Rows(cn).Cells("WeightScale").Value = ""
                If IsDBNull(PGrid.Rows(cn).Cells("inclrate").Value) Then PGrid.Rows(cn).Cells("inclrate").Value = 0
                ' Numeric cells pass through Val, so an empty or non-numeric cell stores 0. The
                ' BatchNO, FreeProduct, Salesman and Tax tags go in unquoted. An empty one gives
                ' invalid SQL and fails that line.
                Query = ("INSERT INTO " & TABLE & "_Body " & "(VNo,Product,Package,BatchNo,SalesRate,MRPRate,Purchaserate,Gross,Quantity,Pricelist,UnitQty,Unit,FreeProduct,FreeProductQty,Salesman,DiscountRate,DiscountAmount,Tax,TaxAmount,NetAmount,Variance,Weightscale,Weight,Inclrate,Company,Systemname,Username,Remarks1,deductionrate1,deductionamount1,deductionrate2,deductionamount2) VALUES (@vno,'" & PGrid.Rows(cn).Cells("Product").Tag & "',@package," & PGrid.Rows(cn).Cells("BatchNO").Tag & ",'" & Val(PGrid.Rows(cn).Cells("Salesrate").Value) & "','" & Val(PGrid.Rows(cn).Cells("MRPRate").Value) & "' ,'" & Val(PGrid.Rows(cn).Cells("Purchaserate").Value) & "','" & Val(PGrid.Rows(cn).Cells("Gross").Value) & "','" & Val(PGrid.Rows(cn).Cells("Quantity").Value) & "',@pricelist,'" & Val(PGrid.Rows(cn).Cells("UnitQty").Value) & "','" & Val(PGrid.Rows(cn).Cells("Unit").Tag) & "'," & PGrid.Rows(cn).Cells("FreeProduct").Tag & ",'" & Val(PGrid.Rows(cn).Cells("FreeProductQty").Value) & "'," & PGrid.Rows(cn).Cells("Salesman").Tag & ",'" & Val(PGrid.Rows(cn).Cells("DiscountRate").Value) & "','" & Val(PGrid.Rows(cn).Cells("DiscountAmount").Value) & "'," & PGrid.Rows(cn).Cells("Tax").Tag & ",'" & Val(PGrid.Rows(cn).Cells("TaxAmount").Value) & "','" & Val(PGrid.Rows(cn).Cells("NetAmount").Value) & "','" & Val(PGrid.Rows(cn).Cells("Variance").Value) & "',@weightscale,'" & Val(PGrid.Rows(cn).Cells("Weight").Value) & "','" & Val(PGrid.Rows(cn).Cells("inclrate").Value) & "','" & Val(MAINFORM.CompanyName.Tag) & "','" & Val(MAINFORM.Systemname.Text) & "','" & Val(MAINFORM.Username.Tag) & "','" & Val(PGrid.Rows(cn).Cells("Remarks1").Value) & "','" & Val(PGrid.Rows(cn).Cells("deductionrate1").Value) & "','" & Val(PGrid.Rows(cn).Cells("deductionamount1").Value) & "','" & Val(PGrid.Rows(cn).Cells("deductionrate2").Value) & "','" & Val(PGrid.Rows(cn).Cells("deductionamount2").Value) & "')")
                ' Cmd_Execute takes the SQL followed by name and value pairs for its parameters.
                If Not General_Class.Cmd_Execute(Query, "@vno", TInvoice.Text, "@package", Convert.ToString(PGrid.Rows(cn).Cells("Package").Value), "@pricelist", Convert.ToString(PGrid.Rows(cn).Cells("Pricelist").Value), "@weightscale", Convert.ToString(PGrid.Rows(cn).Cells("WeightScale").Value)) Then
                    ' The header row is deleted before the save ends unsaved.
                    Save = General_Class.Cmd_Execute("Delete from " & TABLE & "_header where vno=@vno", "@vno", TInvoice.Text)
                    General_Class.End_Save(False)
                    MsgBox(TInvoice.Text & " failed, please check the error")
                    LStatus.Text = "Please Check Line No " & (cn + 1)
                    Return False
                End If
            Next
            '==========================================================
            If General_Class.End_Save(Save) Then
                ' The header's CashRefund was read from LLastInvoice before this overwrites it
                ' with the new number.
                LLastInvoice.Text = TInvoice.Text
                LBAmount.Text = LInvoicevalue.Text
                ' This runs only after End_Save has returned success.
                Save_Netcharges(AccType)
                Return True
            Else
                ' Every step ran, but End_Save reported failure, so nothing counts as saved.
                MsgBox(TInvoice.Text & " failed, please check the error")
                Return False
            End If
        Else
            ' Reached when the header update failed, so no line was written.
            General_Class.End_Save(False)
            MsgBox(TInvoice.Text & " failed, please check the error")
            Return False
        End If
    End Function

End Class

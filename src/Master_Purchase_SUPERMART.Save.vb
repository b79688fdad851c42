Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class Master_Purchase_SUPERMART
    Inherits Form

#Region "DataSave"
    ''' <summary>
    ''' Writes the voucher on screen to TABLE_Header and TABLE_Body between Begin_Save and End_Save.
    ''' A count of headers with this VNo chooses the path: no header means an insert, and an
    ''' existing one means an update followed by deleting its old body lines. Each grid row except
    ''' the new-row placeholder then goes through AssignInfo, so empty tags turn into "Null" or the
    ''' zero-rate tax ID, and is inserted. Save_Netcharges and Purchase_Return run only after
    ''' End_Save succeeds, and the function returns True only on that path.
    ''' </summary>
    Function SaveHeader() As Boolean
        Dim insertMSG As String = ""

        ' Cleared at the start so a value from an earlier save cannot carry over. It is set to
        ' "insert" only after a successful header insert, and to "update" after the update is
        ' attempted.
        Action = ""

        Dim AccountType As Integer = SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False)
        ' The lowest ID among AccountType 16 accounts. When there is none the result is 0, which
        ' becomes the text Null; it is concatenated without quotes, so SQL receives NULL.
        Dim DISCOUNTID As String = CStr(SingleInteger("Select Min(ID) From Master_Account Where AccountType=16", False))
        If DISCOUNTID = 0 Then DISCOUNTID = "Null"

        Dim CashAcc As String = ""
        Dim CashRec As Decimal = 0
        Dim Saved As Boolean = False
        Dim VNODate As String = Format(DateValue, "MM/dd/yyyy")
        Dim VNOTime As String = Format(Now, "hh:mm:ss")
        Dim RefAcc As String = ""
        Dim Towards As String = ""
        ' NetAmt is the net rounded to a whole unit, and RndPaise is the rounding difference. For
        ' example 1234.60 gives 1235 and 0.40, and 1234.40 gives 1234 and -0.40. Decimal
        ' Math.Round rounds half to even, so 1234.50 gives 1234.
        Dim NetAmt As Decimal = Math.Round(CDec(NetAmountLBL.Text), 0)
        Dim RndPaise As Decimal
        RndPaise = NetAmt - CDec(NetAmountLBL.Text)
        ' AccountType was read before this fallback, so a DBNull tag still leaves AccountType at
        ' whatever the lookup returned.
        If IsDBNull(TAccount.Tag) Then
            INVOICE_BILL.Account = 1
            TAccount.Tag = 1
        Else
            INVOICE_BILL.Account = AccountType
        End If
        ' Only an AccountType 1 account records a cash account and a cash receipt. For any other
        ' account CashAcc is the unquoted text Null and the receipt is 0.
        If AccountType = 1 Then
            CashAcc = TAccount.Tag
            CashRec = Math.Round(Val(NetAmountLBL.Text))
        Else
            CashAcc = "Null"
            CashRec = 0
        End If
        Dim Credaysatpurchase As Integer = 0
        ' Due days are read only for accounts that are not type 1, and they are stored in
        ' Remarks6. A cash account stores 0.
        If AccountType <> 1 Then
            Credaysatpurchase = SingleInteger("select isnull(Duedays,0)  from Master_Account  Where ID='" & TAccount.Tag & "'", False)
        End If
        ' The header, the old lines' delete and the lines run as one save, so a failed line leaves no
        ' part of a new voucher and leaves a stored voucher as it was.
        Begin_Save()
        If SingleInteger("Select Count(*) From " & TABLE & "_Header Where VNO='" & TInvoice.Text & "'", False) = 0 Then
            ' TotalItems is RowCount - 1, which leaves out the placeholder row. Systemname is the
            ' server name up to its first backslash. Remarks5 holds the CommodityCode label text,
            ' and the insert writes Status 1.
            Saved = Cmd_Execute("INSERT INTO " & TABLE & "_Header(VNo, Account,Contra,Pricelist,Date,BillTime,Quantity,FreeProductQty,TotalItems,Tax,Discount,Discount1,NetAmount,Systemname,Username,Status,CashAccount,CashReceipt,RoundedPaise,InvoiceValue,TowardsVNo,DiscountID,Gross,Netcharges,Company,ESTIMATEVALUE,RefVNo,Salesman,Message,Remarks6,RefDate,Remarks5)VALUES ('" & TInvoice.Text & "' ," & TAccount.Tag & " ," & Salestype.Tag & ",'STANDARD','" & VNODate & "' ,'" & VNOTime & "' ,'" & QuantityLBL.Text & "','" & FreeQuantityLBL.Text & "','" & PGrid.RowCount - 1 & "','" & TaxLBL.Text & "','" & DiscountLBL.Text & "','0','" & NetAmountLBL.Text & "','" & MAINFORM.SERVERNAME.Text.Split("\")(0) & "','" & Val(BTN_Local_UserID.Tag) & "',1," & CashAcc & ",'" & CashRec & "','" & RndPaise & "','" & NetAmt & "',''," & DISCOUNTID & ",'" & Val(GrossLBL.Text) & "','" & Val(NetchargeLBL.Text) & "','" & Val(BTN_Local_CompanyID.Tag) & "','" & Val(EstNetamountLBL.Text) & "','" & RefVNO.Text.Replace("'", "''") & "',Null,N'" & TMessage.Text.Replace("'", "''") & "','" & Val(Credaysatpurchase) & "','" & RefDate.Text.Replace("'", "''") & "',N'" & CommodityCode.Text.Replace("'", "''") & "')")
            ' A failed header insert ends the save with False before any body line is written.
            If Saved = False Then
                End_Save(False)
                MsgBox(TInvoice.Text & " storing failed, please check the error")
                Return False
            End If
            Action = "insert"
        Else
            Dim ForComPanyUser As String = ""
            ' Username and Company are overwritten on update only when EDITCOMPANYUSER is 1.
            ' Otherwise the values stored at insert are kept.
            If MAINFORM.GENERAL_OPTIONS_1("EDITCOMPANYUSER") = 1 Then
                ForComPanyUser = ",Username='" & Val(BTN_Local_UserID.Tag) & "',Company='" & Val(BTN_Local_CompanyID.Tag) & "'"
            End If
            ' The update writes Status 0, while the insert writes 1.
            Saved = Cmd_Execute("UPDATE " & TABLE & "_Header SET Account=" & TAccount.Tag & ",Contra=" & Salestype.Tag & ",Pricelist='STANDARD',Date='" & VNODate & "',BillTime='" & VNOTime & "',Quantity='" & QuantityLBL.Text & "',FreeProductQty='" & FreeQuantityLBL.Text & "',TotalItems='" & PGrid.RowCount - 1 & "',Tax='" & TaxLBL.Text & "',Discount='" & DiscountLBL.Text & "',Discount1='0',NetAmount='" & NetAmountLBL.Text & "',Systemname='" & MAINFORM.SERVERNAME.Text.Split("\")(0) & "',Status=0,TowardsVNo='',DiscountID=" & DISCOUNTID & ",Gross='" & Val(GrossLBL.Text) & "',Netcharges='" & Val(NetchargeLBL.Text) & "',InvoiceValue='" & NetAmt & "',RoundedPaise='" & RndPaise & "',CashAccount=" & CashAcc & ",CashReceipt='" & CashRec & "',ESTIMATEVALUE='" & Val(EstNetamountLBL.Text) & "',Message=N'" & TMessage.Text.Replace("'", "''") & "',RefVNO=N'" & RefVNO.Text.Replace("'", "''") & "',RefDate=N'" & RefDate.Text.Replace("'", "''") & "',Remarks5=N'" & CommodityCode.Text.Replace("'", "''") & "'  Where VNo='" & TInvoice.Text & "'")
            If Saved = True Then
                ' The old body lines are deleted only after the header update succeeds. The
                ' delete's own result is not checked.
                Cmd_Execute("Delete from " & TABLE & "_body where vno='" & TInvoice.Text & "'")
            End If
            Action = "update"
        End If

        If Saved = True Then
            ' The loop stops at RowCount - 2 so the empty new-row placeholder is never inserted.
            For i As Integer = 0 To PGrid.RowCount - 2
                Call AssignInfo(i)
                Dim COL_QUERY1 As String = " OrderNo,MaterialNo,DeliveryNo,"
                Dim VAL_QUERY1 As String = " '','','',"
                Dim PORdvno As String = ""
                If PGrid.Rows(i).Cells("OrderDeliveryVNo").Value IsNot Nothing Then
                    PORdvno = PGrid.Rows(i).Cells("OrderDeliveryVNo").Value.ToString.ToLower
                End If
                ' Only for purchase vouchers, the lowercased OrderDeliveryVNo goes to OrderNo if
                ' it contains "so", to MaterialNo if it contains "mr", or to DeliveryNo if it
                ' contains "dn", checked in that order. For example "dn12" fills DeliveryNo. Any
                ' other case writes three empty strings.
                If Salestype.Text.ToString.ToLower.Split("_")(0) = "purchase" Then
                    If PORdvno.Contains("so") Then
                        VAL_QUERY1 = " '" & PORdvno & "','','',"
                    ElseIf PORdvno.Contains("mr") Then
                        VAL_QUERY1 = " '','" & PORdvno & "','',"
                    ElseIf PORdvno.Contains("dn") Then
                        VAL_QUERY1 = " '','','" & PORdvno & "',"
                    End If
                End If
                If IsDBNull(PGrid.Rows(i).Cells("Weight").Value) Then PGrid.Rows(i).Cells("Weight").Value = ""
                If IsDBNull(PGrid.Rows(i).Cells("WeightScale").Value) Then PGrid.Rows(i).Cells("WeightScale").Value = ""
                Dim packsize As Decimal = 1
                Try
                    If MAINFORM.GENERAL_OPTIONS_1("MEDICAL") = 1 Or MAINFORM.GENERAL_OPTIONS_1("PACKQTY") = 1 Then
                        If Val(PGrid.Rows(i).Cells("Package").Value) = 0 Then
                            packsize = 1
                        End If
                    End If
                Catch ex As Exception

                End Try
                Dim unitpurchaserate As Decimal = Val(PGrid.Rows(i).Cells("PurchaseRate").Value)
                Try
                    unitpurchaserate = unitpurchaserate / packsize
                Catch ex As Exception

                End Try
                Try
                    ' With MEDICAL or PACKQTY set, the free quantity is taken out of UnitQty in
                    ' the grid cell itself before the insert. For example 12 units with 2 free are
                    ' stored as 10.
                    If MAINFORM.GENERAL_OPTIONS_1("MEDICAL") = 1 Or MAINFORM.GENERAL_OPTIONS_1("PACKQTY") = 1 Then
                        PGrid.Rows(i).Cells("UnitQty").Value = Val(PGrid.Rows(i).Cells("UnitQty").Value) - Val(PGrid.Rows(i).Cells("FreeProductQty").Value)
                    End If
                Catch ex As Exception
                End Try
                ' The BatchNO, FreeProduct and Tax tags are concatenated without quotes, so a
                ' "Null" set by AssignInfo reaches SQL as NULL. Remarks2 holds splinclrate and
                ' Remarks3 holds the WeightPlusQty column.
                Dim strInsert As String = "INSERT INTO " & TABLE & "_Body (VNo,Product,Package,BatchNo,SalesRate,MRPRate,Purchaserate,UnitPurchaserate,Gross,Quantity,Pricelist,UnitQty,Unit,FreeProduct,FreeProductQty,DiscountRate,DiscountAmount,Tax,TaxAmount,NetAmount," & COL_QUERY1 & " Variance,Weightscale,Weight,Inclrate,Company,Username,Systemname,Remarks2,othercostrate1,othercostrate2,othercostamount1,othercostamount2,deductionrate1,deductionamount1,Remarks3) VALUES ('" & TInvoice.Text & "','" & PGrid.Rows(i).Cells("Product").Tag & "','" & PGrid.Rows(i).Cells("Package").Value & "'," & PGrid.Rows(i).Cells("BatchNO").Tag & ",'" & PGrid.Rows(i).Cells("Salesrate").Value & "','" & PGrid.Rows(i).Cells("MRPRate").Value & "' ,'" & PGrid.Rows(i).Cells("Purchaserate").Value & "','" & Val(unitpurchaserate) & "','" & PGrid.Rows(i).Cells("Gross").Value & "','" & PGrid.Rows(i).Cells("Quantity").Value & "','" & PGrid.Rows(i).Cells("Pricelist").Value & "','" & PGrid.Rows(i).Cells("UnitQty").Value & "','" & PGrid.Rows(i).Cells("Unit").Tag & "'," & PGrid.Rows(i).Cells("FreeProduct").Tag & ",'" & Val(PGrid.Rows(i).Cells("FreeProductQty").Value) & "','" & Val(PGrid.Rows(i).Cells("DiscountRate").Value) & "','" & Val(PGrid.Rows(i).Cells("DiscountAmount").Value) & "'," & PGrid.Rows(i).Cells("Tax").Tag & ",'" & PGrid.Rows(i).Cells("TaxAmount").Value & "','" & PGrid.Rows(i).Cells("NetAmount").Value & "'," & VAL_QUERY1 & " '" & Val(PGrid.Rows(i).Cells("Variance").Value) & "','" & PGrid.Rows(i).Cells("WeightScale").Value & "','" & Val(PGrid.Rows(i).Cells("Weight").Value) & "','" & Val(PGrid.Rows(i).Cells("inclrate").Value) & "','" & Val(BTN_Local_CompanyID.Tag) & "','" & Val(BTN_Local_UserID.Tag) & "','" & MAINFORM.Systemname.Text & "','" & Val(PGrid.Rows(i).Cells("splinclrate").Value) & "','" & Val(PGrid.Rows(i).Cells("othercostrate1").Value) & "','" & Val(PGrid.Rows(i).Cells("othercostrate2").Value) & "','" & Val(PGrid.Rows(i).Cells("othercostamount1").Value) & "','" & Val(PGrid.Rows(i).Cells("othercostamount2").Value) & "','" & Val(PGrid.Rows(i).Cells("deductionrate1").Value) & "','" & Val(PGrid.Rows(i).Cells("deductionamount1").Value) & "','" & Val(PGrid.Rows(i).Cells(WeightPlusQty.Name).Value) & "')"

                ' If a body line fails, the header for this VNo is deleted and the save is ended
                ' with False.
                If Cmd_Execute(strInsert) = False Then
                    Saved = Cmd_Execute("Delete from " & TABLE & "_header where vno='" & TInvoice.Text & "'")
                    End_Save(False)
                    MsgBox(TInvoice.Text & " failed, please check the error")
                    Return False
                End If
                Try
                    ' Only rows with a batch (row Tag 1) push their special inclusive rate to the
                    ' batch and their inclusive rate to the product. Errors here are swallowed and
                    ' do not change Saved.
                    If Val(PGrid.Rows(i).Tag) = 1 Then
                        Cmd_Execute("Update Master_Batchlist Set SPLInclRate='" & Val(PGrid.Rows(i).Cells("splInclrate").Value) & "' Where ID='" & Val(PGrid.Rows(i).Cells("BatchNO").Tag) & "'")
                        Cmd_Execute("Update Master_PRODUCT Set PInclRate='" & Val(PGrid.Rows(i).Cells(Inclrate.Name).Value) & "' Where ID='" & Val(PGrid.Rows(i).Cells(Product.Name).Tag) & "'")
                    End If
                Catch ex As Exception
                End Try
            Next
            ' Net charges and the return adjustment run only once End_Save reports success.
            ' Purchase_Return reads the account and date from the saved Purchasereturn_Header row.
            If End_Save(Saved) = True Then
                Save_Netcharges(AccountType)
                Purchase_Return(TInvoice.Text, Val(LInvoicevalue.Text))
                Return True
            Else
                MsgBox(TInvoice.Text & " failed, please check the error")
                Return False
            End If
        Else
            ' Reaching here means the header update failed, so the save is ended without body
            ' lines.
            End_Save(False)
            MsgBox(TInvoice.Text & " failed, please check the error")
            Return False
        End If
    End Function
#End Region
End Class

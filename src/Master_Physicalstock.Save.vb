Imports System.Data.SqlClient
Partial Public Class Master_Physicalstock
    Inherits Form


    ''' <summary>
    ''' Writes the voucher numbered by TInvoice.Text into the TABLE_Header and TABLE_Body tables,
    ''' inserting a new header or updating the existing one. It returns True only when the header,
    ''' every line insert and End_Save all succeed, and it sets Action to "insert" or "update" on
    ''' success.
    ''' </summary>
    Public Function SaveHeader() As Boolean
        Action = ""
        ' CntAcc is the chosen account's AccountType; a type of 1 makes the account itself the
        ' cash account below.
        Dim CntAcc As Integer = SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False)

        ' DiscountID is the lowest account id of AccountType 16, held as text; when it is 0 the
        ' text "Null" is spliced unquoted so the UPDATE stores SQL NULL, while the INSERT always
        ' writes Null.
        Dim DiscountID As String = SingleInteger("Select Min(ID) From Master_Account Where AccountType=16", False)
        If DiscountID = 0 Then DiscountID = "Null"

        Dim InvTime As String
        Dim CashAcc As String
        Dim CashReceipt As Decimal
        CashAcc = ""
        CashReceipt = 0
        SaveHeader = False

        ' The date goes into SQL as month/day/year text.
        Dim InvDate As String = Format(DateValue, "MM/dd/yyyy")
        InvTime = Format(Now, "hh:mm:ss")
        Dim RefNo As String = ""
        Dim RefVno As String = ""
        Dim RoundedOffValue As Decimal
        ' Val gives a Double, so the half-way case rounds to even: 102.5 gives 102, 102.6 gives
        ' 103 and 102.4 gives 102.
        RoundedOffValue = Math.Round(Val(InvoiceValueLBL.Text), 0)
        Dim ActualRoundedValue As Decimal
        ' The stored rounding difference is rounded minus actual: an invoice of 102.40 gives
        ' -0.40, and one of 102.60 gives 0.40.
        ActualRoundedValue = RoundedOffValue - Val(InvoiceValueLBL.Text)
        ' A DBNull account Tag falls back to account 1. Otherwise INVOICE_BILL.Account receives
        ' the account type, not the id.
        If IsDBNull(TAccount.Tag) = True Then
            INVOICE_BILL.Account = 1
            TAccount.Tag = 1
        Else
            INVOICE_BILL.Account = CntAcc
        End If
        ' CashReceipt ends up 0 on both branches; only CashAccount differs, holding the account id
        ' or the unquoted text "Null".
        If CntAcc = 1 Then
            CashAcc = TAccount.Tag
            CashReceipt = 0
        Else
            CashAcc = "Null"
            CashReceipt = 0
        End If
        Dim Payauto As Integer = 0
        If Not CntAcc = 1 Then Payauto = SingleInteger("select isnull(Duedays,0)  from Master_Account  Where ID='" & TAccount.Tag & "'", False)
        ' The header's insert or update, the old lines' delete and the lines' inserts run as one save, so a failed insert leaves the stored voucher as it was.
        Begin_Save()
        ' A header row count of zero for this voucher number chooses the INSERT; any other count
        ' chooses the UPDATE.
        If SingleInteger("Select Count(*) From " & TABLE & "_Header Where VNO='" & SqlText(TInvoice.Text) & "'", False) = 0 Then
            ' The new header gets Status 1 and TotalItems of RowCount - 1, which leaves out the
            ' grid's new-entry row. Systemname is the server name up to its first backslash, so
            ' "HOST\INST" stores "HOST".
            SaveHeader = Cmd_Execute("INSERT INTO " & TABLE & "_Header(VNo, Account,Contra,Pricelist,Date,BillTime,Quantity,FreeProductQty,TotalItems,Tax,Discount,Discount1,NetAmount,Systemname,Username,Status,CashAccount,CashReceipt,RoundedPaise,InvoiceValue,TowardsVNo,DiscountID,Gross,Netcharges,Company,RefVNo,Salesman,Message,Remarks6)" & _
                                           "VALUES ('" & SqlText(TInvoice.Text) & "' ," & TAccount.Tag & " ," & Salestype.Tag & ",'STANDARD','" & InvDate & "' ,'" & InvTime & "' ,'" & QuantityLBL.Text & "','" & 0 & "','" & PGrid.RowCount - 1 & "','" & 0 & "','" & 0 & "','0','" & Val(InvoiceValueLBL.Text) & "','" & MAINFORM.SERVERNAME.Text.Split("\")(0) & "','" & Val(BTN_Local_UserID.Tag) & "',1," & CashAcc & ",'" & CashReceipt & "','" & ActualRoundedValue & "','" & RoundedOffValue & "','',Null,'" & Val(0) & "','" & Val(0) & "','" & Val(BTN_Local_CompanyID.Tag) & "','',Null,N'','')")
            ' Action stays empty on this failure path.
            If SaveHeader = False Then
                End_Save(False)
                MsgBox(TInvoice.Text & " storing failed, please check the error")
                Return False
            End If
            Action = "insert"
        Else
            Dim UserEdit As String = ""
            If MAINFORM.GENERAL_OPTIONS_1.Item("EDITCOMPANYUSER") = 1 Then UserEdit = ",Username='" & Val(BTN_Local_UserID.Tag) & "',Company='" & Val(BTN_Local_CompanyID.Tag) & "'"
            ' The UPDATE sets Status to 0 and leaves the Username and Company columns unchanged.
            SaveHeader = Cmd_Execute("UPDATE " & TABLE & "_Header SET Account=" & TAccount.Tag & ",Contra=" & Salestype.Tag & ",Pricelist='STANDARD',Date='" & InvDate & "',BillTime='" & InvTime & "',Quantity='" & QuantityLBL.Text & "',FreeProductQty='0',TotalItems='" & PGrid.RowCount - 1 & "',Tax='0',Discount='0',Discount1='0',NetAmount='" & Val(InvoiceValueLBL.Text) & "',Systemname='" & MAINFORM.SERVERNAME.Text.Split("\")(0) & "',Status=0,TowardsVNo='',DiscountID=" & DiscountID & ",Gross='0',Netcharges='0',InvoiceValue='" & RoundedOffValue & "',RoundedPaise='" & ActualRoundedValue & "',CashAccount=" & CashAcc & ",CashReceipt='" & CashReceipt & "',Message=N'',RefVNO=''  Where VNo='" & SqlText(TInvoice.Text) & "'")
            ' Old body lines are removed only after the header update succeeds. The lines are then
            ' re-inserted from the grid, so the stored body mirrors the grid; the delete's own
            ' result does not affect SaveHeader.
            If SaveHeader = True Then
                Cmd_Execute("Delete from " & TABLE & "_body where vno='" & SqlText(TInvoice.Text) & "'")
            End If
            Action = "update"
        End If
        If SaveHeader = True Then

            ' The last grid row is skipped, matching the TotalItems count. AssignInfo runs before
            ' each row's cells are read.
            For i As Integer = 0 To PGrid.RowCount - 2 Step 1
                AssignInfo(i)
                Dim OrderDelin As String = " OrderNo,MaterialNo,DeliveryNo,"
                Dim OrderDelvalues As String = " '','','',"
                Dim OrderStatusItem As String = ""
                If Not PGrid.Rows(i).Cells("OrderDeliveryVNo").Value Is Nothing Then OrderStatusItem = PGrid.Rows(i).Cells("OrderDeliveryVNo").Value.ToString.ToLower()
                ' Only sales types whose text before the first underscore is "purchase" route the
                ' reference. The checks run in order, so "so-mr12" goes to OrderNo; other types
                ' keep three blank references.
                Select Case Salestype.Text.ToString.ToLower.Split("_")(0)

                    Case "purchase"
                        If OrderStatusItem.Contains("so") Then
                            OrderDelvalues = " '" & SqlText(OrderStatusItem) & "','','',"
                        ElseIf OrderStatusItem.Contains("mr") Then
                            OrderDelvalues = " '','" & SqlText(OrderStatusItem) & "','',"
                        ElseIf OrderStatusItem.Contains("dn") Then
                            OrderDelvalues = " '','','" & SqlText(OrderStatusItem) & "',"
                        End If


                End Select

                ' A DBNull Weight or WeightScale becomes empty text, which SqlText passes through
                ' and Val reads as 0.
                If IsDBNull(PGrid.Rows(i).Cells("Weight").Value) = True Then PGrid.Rows(i).Cells("Weight").Value = ""
                If IsDBNull(PGrid.Rows(i).Cells("WeightScale").Value) = True Then PGrid.Rows(i).Cells("WeightScale").Value = ""
                Dim CNVFACTOR As Decimal = 1
                Try
                    If MAINFORM.GENERAL_OPTIONS_1.Item("MEDICAL") = 1 Or MAINFORM.GENERAL_OPTIONS_1.Item("PACKQTY") = 1 Then
                        If Val(PGrid.Rows(i).Cells("Package").Value) = 0 Then CNVFACTOR = 1
                    End If
                Catch ex As Exception

                End Try
                Dim PRATE As Decimal = Val(PGrid.Rows(i).Cells("PurchaseRate").Value)
                Try
                    PRATE = PRATE / CNVFACTOR
                Catch ex As Exception

                End Try
                ' With MEDICAL or PACKQTY on, the free quantity is taken out of UnitQty in the
                ' grid cell itself. For example, 36 with 6 free stores 30.
                Try
                    If MAINFORM.GENERAL_OPTIONS_1.Item("MEDICAL") = 1 Or MAINFORM.GENERAL_OPTIONS_1.Item("PACKQTY") = 1 Then
                        PGrid.Rows(i).Cells("UnitQty").Value = Val(PGrid.Rows(i).Cells("UnitQty").Value) - Val(PGrid.Rows(i).Cells("FreeProductQty").Value)
                    End If
                Catch ex As Exception
                End Try
                ' BatchNO, FreeProduct and Tax Tags go in unquoted, so each must hold a number or
                ' the text Null. The splinclrate cell is stored in Remarks2.
                Dim ExeQry As String = "INSERT INTO " & TABLE & "_Body (VNo,Product,Package,BatchNo,SalesRate,MRPRate,Purchaserate,Gross" & _
                                       ",Quantity,Pricelist,UnitQty,Unit,FreeProduct,FreeProductQty,DiscountRate,DiscountAmount,Tax,TaxAmount,NetAmount," & OrderDelin & " Variance,Weightscale,Weight,Inclrate,Company,Username,Systemname,Remarks2,othercostrate1,othercostrate2,othercostamount1,othercostamount2,deductionrate1,deductionamount1)" & _
                                       " VALUES ('" & SqlText(TInvoice.Text) & "','" & PGrid.Rows(i).Cells("Product").Tag & "','" & SqlText(PGrid.Rows(i).Cells("Package").Value) & "'," & PGrid.Rows(i).Cells("BatchNO").Tag & ",'" & SqlText(PGrid.Rows(i).Cells("Salesrate").Value) & "','" & SqlText(PGrid.Rows(i).Cells("MRPRate").Value) & "' ,'" & SqlText(PGrid.Rows(i).Cells("Purchaserate").Value) & "','" & SqlText(PGrid.Rows(i).Cells("Gross").Value) & "','" & SqlText(PGrid.Rows(i).Cells("Quantity").Value) & "','" & SqlText(PGrid.Rows(i).Cells("Pricelist").Value) & "','" & SqlText(PGrid.Rows(i).Cells("UnitQty").Value) & "','" & PGrid.Rows(i).Cells("Unit").Tag & "'," & PGrid.Rows(i).Cells("FreeProduct").Tag & ",'" & Val(PGrid.Rows(i).Cells("FreeProductQty").Value) & "','" & Val(PGrid.Rows(i).Cells("DiscountRate").Value) & "','" & Val(PGrid.Rows(i).Cells("DiscountAmount").Value) & "'," & PGrid.Rows(i).Cells("Tax").Tag & ",'" & SqlText(PGrid.Rows(i).Cells("TaxAmount").Value) & "','" & SqlText(PGrid.Rows(i).Cells("NetAmount").Value) & "'," & OrderDelvalues & " '" & Val(PGrid.Rows(i).Cells("Variance").Value) & "','" & SqlText(PGrid.Rows(i).Cells("WeightScale").Value) & "','" & Val(PGrid.Rows(i).Cells("Weight").Value) & "','" & Val(PGrid.Rows(i).Cells("inclrate").Value) & "','" & Val(BTN_Local_CompanyID.Tag) & "','" & Val(BTN_Local_UserID.Tag) & "','" & MAINFORM.Systemname.Text & "','" & Val(PGrid.Rows(i).Cells("splinclrate").Value) & "','" & Val(PGrid.Rows(i).Cells("othercostrate1").Value) & "','" & Val(PGrid.Rows(i).Cells("othercostrate2").Value) & "','" & Val(PGrid.Rows(i).Cells("othercostamount1").Value) & "','" & Val(PGrid.Rows(i).Cells("othercostamount2").Value) & "','" & Val(PGrid.Rows(i).Cells("deductionrate1").Value) & "','" & Val(PGrid.Rows(i).Cells("deductionamount1").Value) & "')"
                ' A failed line insert deletes the header just written, sets SaveHeader to that
                ' delete's result, ends the save as failed and returns False.
                If Cmd_Execute(ExeQry) = False Then
                    SaveHeader = Cmd_Execute("Delete from " & TABLE & "_header where vno='" & SqlText(TInvoice.Text) & "'")
                    End_Save(False)
                    MsgBox(TInvoice.Text & " failed, please check the error") : Return False
                End If
                Try
                    ' Rows whose Tag is 1 also copy their splInclrate into the batch's
                    ' Master_Batchlist entry. Any exception there is ignored and the save carries
                    ' on.
                    If Val(PGrid.Rows(i).Tag) = 1 Then Cmd_Execute("Update Master_Batchlist Set SPLInclRate='" & Val(PGrid.Rows(i).Cells("splInclrate").Value) & "' Where ID='" & Val(PGrid.Rows(i).Cells("BatchNO").Tag) & "'")
                Catch ex As Exception
                End Try

            Next
            ' The final result depends on End_Save, which receives SaveHeader.
            If End_Save(SaveHeader) = True Then Return True Else MsgBox(TInvoice.Text & " failed, please check the error") : Return False
        Else
            ' Reached when the header UPDATE failed.
            End_Save(False)
            MsgBox(TInvoice.Text & " failed, please check the error") : Return False
        End If
    End Function

    ''' <summary>
    ''' Nothing and DBNull become empty text. Everything else is converted to text with apostrophes
    ''' doubled, so "it's" becomes "it''s".
    ''' </summary>
    Private Shared Function SqlText(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        Return CStr(Value).Replace("'", "''")
    End Function


    ''' <summary>
    ''' Empties the grid and the voucher number and shows 0 as the quantity total. InvoiceValueLBL
    ''' is left as it was.
    ''' </summary>
    Public Sub Footerclear()
        PGrid.Rows.Clear()
        QuantityLBL.Text = 0

        TInvoice.Text = ""
    End Sub

    Public Sub HeaderClear()


        TAccount.Text = ""
        ' The text "0" is not DBNull, so SaveHeader's fallback to account 1 does not apply after
        ' this reset.
        TAccount.Tag = "0"

    End Sub

End Class

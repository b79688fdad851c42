Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Resources

Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Data.SqlClient
Partial Public Class Master_Purchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the voucher on the form as one header row plus one body row per grid line. It inserts
    ''' when the VNo is new; when the VNo exists, it updates the header and replaces the body lines.
    ''' It returns True only after End_Save accepts the whole save, and every failure path shows a
    ''' message and returns False. Action is left as "insert" or "update" for the caller, and
    ''' Save_Netcharges runs only after a successful save.
    ''' </summary>
    Public Function SaveHeader() As Boolean
        Dim PostString As String = ""
        Dim CashAcc As String = ""
        Dim CashRec As Decimal = 0
        Dim RateTable As String = ""
        Dim SaveStatus As Boolean = False

        Dim AccountType As Integer
        Action = ""
        AccountType = General_Class.SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False)
        Dim InvoiceValue As Decimal
        ' The stored invoice value is the net amount rounded to a whole number, and the round-off
        ' is the difference: net 1234.60 gives 1235 and 0.40, and net 1234.30 gives 1234 and
        ' -0.30.
        InvoiceValue = Math.Round(CDec(NetAmountLBL.Text), 0)
        Dim RoundOffValue As Decimal = InvoiceValue - CDec(NetAmountLBL.Text)
        If IsDBNull(TAccount.Tag) Then
            INVOICE_BILL.Account = 1
            TAccount.Tag = 1
        Else
            INVOICE_BILL.Account = AccountType
        End If

        Dim DiscountAccountID As String
        ' The discount account is the lowest ID of account type 16. When none exists, the text
        ' Null is used, which goes unquoted into the header SQL as a database null.
        DiscountAccountID = General_Class.SingleInteger("Select Min(ID) From Master_Account Where AccountType=16", False)
        If CDbl(DiscountAccountID) = 0 Then DiscountAccountID = "Null"


        ' With PURCHASECASHDIALOG on, an account of type 1 takes itself as cash account with the
        ' rounded net amount. A voucher whose stored account was type 1 but no longer is gets Null
        ' and 0. Otherwise the cash account and receipt already stored on the header are kept, and
        ' a stored cash account of 0 becomes Null with 0.
        If MAINFORM.GENERAL_OPTIONS_1("PURCHASECASHDIALOG") = 1 Then
            Dim SavedAccountType As Integer
            SavedAccountType = General_Class.SingleInteger("Select Accounttype From Master_Account Where ID=(Select Account From " & TABLE & "_Header Where VNO=@vno)", False, "@vno", TInvoice.Text)

            If AccountType = 1 Then
                CashAcc = TAccount.Tag
                CashRec = Math.Round(Val(NetAmountLBL.Text))
            Else
                If SavedAccountType = 1 Then
                    CashAcc = "Null"
                    CashRec = 0
                Else
                    CashAcc = General_Class.SingleInteger("Select Cashaccount From " & TABLE & "_Header Where VNO=@vno", False, "@vno", TInvoice.Text)
                    CashRec = General_Class.SingleInteger("Select CashReceipt From " & TABLE & "_Header Where VNO=@vno", False, "@vno", TInvoice.Text)

                    If CDbl(CashAcc) = 0 Then
                        CashAcc = "Null"
                        CashRec = 0
                    End If
                End If
            End If
        Else
            ' Without the option, only an account of type 1 records itself as cash account with
            ' the rounded net amount; any other account stores Null and 0.
            If AccountType = 1 Then
                CashAcc = TAccount.Tag
                CashRec = Math.Round(Val(NetAmountLBL.Text))

            Else
                CashAcc = "Null"
                CashRec = 0

            End If
        End If
        ' The date is written as MM/dd/yyyy text and the time as 12-hour hh:mm:ss without an AM/PM
        ' marker.
        Dim InvDate = CStr(Format(TDate.Value, "MM/dd/yyyy"))
        Dim BillTime = CStr(Format(Now, "hh:mm:ss"))
        ' The header, the old lines' delete and the lines run as one save, so a failed line leaves no
        ' part of a new voucher and leaves a stored voucher as it was.
        General_Class.Begin_Save()
        ' The count of headers with this VNo decides between insert and update. The VNo goes in as
        ' the @vno parameter, while every other value is built into the SQL text.
        If General_Class.SingleInteger("Select Count(*) From " & TABLE & "_Header Where VNO=@vno", False, "@vno", TInvoice.Text) = 0 Then
            ' The account, contra, doctor, patient and salesman tags are placed unquoted, so each
            ' must hold a number or Null; HeaderClear resets them to "0". Status is 1 here and 0
            ' on update, and RefVNo is written only here. Systemname keeps the part of the server
            ' name before any backslash.
            PostString = "INSERT INTO " & TABLE & "_Header(VNo, Account,Contra,Doctor,Patient,Pricelist,Date,BillTime,Quantity,FreeProductQty,TotalItems,Tax,Discount,Discount1,NetAmount,Salesman,Systemname,Username,Status,CashAccount,CashReceipt,RoundedPaise,InvoiceValue,TowardsVNo,DiscountID,Gross,Netcharges,Company,ESTIMATEVALUE,RefVNo)" & _
                                "VALUES (@vno ," & TAccount.Tag & " ," & SalesType.Tag & " ," & TDoctor.Tag & " ," & TPatient.Tag & " ,'" & TPricelist.Text & "','" & InvDate & "' ,'" & BillTime & "' ,'" & QuantityLBL.Text & "','" & FreeQuantityLBL.Text & "','" & TotalItemLBL.Text & "','" & TaxLBL.Text & "','" & DiscountLBL.Text & "','" & DiscountLBL1.Text & "','" & NetAmountLBL.Text & "', " & TSalesman.Tag & ", '" & MAINFORM.SERVERNAME.Text.Split("\")(0) & "','" & Val(BTN_Local_UserID.Tag) & "',1," & CashAcc & ",'" & CashRec & "','" & RoundOffValue & "','" & InvoiceValue & "','" & TTowardsvno.Text & "'," & DiscountAccountID & ",'" & Val(GrossLBL.Text) & "','" & Val(NetchargeLBL.Text) & "','" & Val(BTN_Local_CompanyID.Tag) & "','" & Val(EstNetamountLBL.Text) & "','" & BTNGrnvoucher.Text & "')"
            SaveStatus = General_Class.Cmd_Execute(PostString, "@vno", TInvoice.Text)
            ' A failed header insert ends the save as failed and returns at once, so the body loop
            ' is never reached.
            If Not SaveStatus Then
                General_Class.End_Save(False)
                MsgBox(TInvoice.Text & " storing failed, please check the error", MsgBoxStyle.OkOnly) : SaveHeader = False : Exit Function
            End If

            Action = "insert"
        Else
            Dim Userfields As String = ""
            ' With EDITCOMPANYUSER on, an update also overwrites Username and Company; otherwise
            ' the values from the first save stay.
            If MAINFORM.GENERAL_OPTIONS_1("EDITCOMPANYUSER") = 1 Then
                Userfields = ",Username='" & Val(BTN_Local_UserID.Tag) & "',Company='" & Val(BTN_Local_CompanyID.Tag) & "'"
            End If
            PostString = "UPDATE " & TABLE & "_Header SET Account=" & TAccount.Tag & ",Contra=" & SalesType.Tag & ",Doctor=" & TDoctor.Tag & ",Patient=" & TPatient.Tag & ",Pricelist='" & TPricelist.Text & "',Date='" & InvDate & "',BillTime='" & BillTime & "',Quantity='" & QuantityLBL.Text & "',FreeProductQty='" & FreeQuantityLBL.Text & "',TotalItems='" & TotalItemLBL.Text & "',Tax='" & TaxLBL.Text & "',Discount='" & DiscountLBL.Text & "',Discount1='" & DiscountLBL1.Text & "',NetAmount='" & NetAmountLBL.Text & "',Salesman=" & TSalesman.Tag & ",Systemname='" & MAINFORM.SERVERNAME.Text.Split("\")(0) & "'" & Userfields & ",Status=0,TowardsVNo='" & TTowardsvno.Text & "',DiscountID=" & DiscountAccountID & ",Gross='" & Val(GrossLBL.Text) & "',Netcharges='" & Val(NetchargeLBL.Text) & "',InvoiceValue='" & InvoiceValue & "',RoundedPaise='" & RoundOffValue & "',CashAccount=" & CashAcc & ",CashReceipt='" & CashRec & "',ESTIMATEVALUE='" & Val(EstNetamountLBL.Text) & "'  Where VNo=@vno"
            SaveStatus = General_Class.Cmd_Execute(PostString, "@vno", TInvoice.Text)
            ' The old body lines are deleted only after the header update succeeds, and the loop
            ' below writes every line again. The result of the delete itself is not checked.
            If SaveStatus Then
                General_Class.Cmd_Execute("Delete from " & TABLE & "_body where vno=@vno", "@vno", TInvoice.Text)
            End If
            Action = "update"
        End If
        If SaveStatus Then
            Dim i As Integer
            ' The grid's last row is left out, matching Grid_Row_Product_Only, which fills rows up
            ' to Count - 2, above that last row.
            For i = 0 To PGrid.RowCount - 2
                AssignInfo(i)
                Dim fileds As String = " OrderNo,MaterialNo,DeliveryNo,"
                Dim values As String = " '','','',"
                Dim vnoname As String = ""
                If Not PGrid.Rows(i).Cells("OrderDeliveryVNo").Value Is Nothing Then
                    vnoname = PGrid.Rows(i).Cells("OrderDeliveryVNo").Value.ToString.ToLower
                End If
                ' Order references are split by type only when the sales type text before the
                ' first underscore is "purchase", e.g. "Purchase_Return". The lowercased VNo goes
                ' to OrderNo if it contains "so", else to MaterialNo for "mr", else to DeliveryNo
                ' for "dn", tested in that order. Any other value leaves all three empty.
                If SalesType.Text.ToString.ToLower.Split("_")(0) = "purchase" Then
                    If vnoname.Contains("so") = True Then
                        values = " '" & vnoname & "','','',"
                    ElseIf vnoname.Contains("mr") = True Then
                        values = " '','" & vnoname & "','',"
                    ElseIf vnoname.Contains("dn") = True Then
                        values = " '','','" & vnoname & "',"
                    End If
                End If

                ' DBNull weight values are replaced with an empty string before the row's values
                ' are built into the insert.
                If IsDBNull(PGrid.Rows(i).Cells("Weight").Value) Then
                    PGrid.Rows(i).Cells("Weight").Value = ""
                End If
                If IsDBNull(PGrid.Rows(i).Cells("WeightScale").Value) Then
                    PGrid.Rows(i).Cells("WeightScale").Value = ""
                End If
                'Here the Rate Is Calculated As per Unit
                Dim perunit As Decimal = 1
                Try
                    ' Under the MEDICAL or PACKQTY option, the unit rate is the purchase rate
                    ' divided by the package size, with a package of 0 treated as 1. For example,
                    ' rate 120 and package 10 give a UnitPurchaserate of 12; without either option
                    ' the two rates are equal.
                    If MAINFORM.GENERAL_OPTIONS_1("MEDICAL") = 1 Or MAINFORM.GENERAL_OPTIONS_1("PACKQTY") = 1 Then
                        If Val(PGrid.Rows(i).Cells("Package").Value) = 0 Then
                            perunit = 1
                        Else
                            perunit = Val(PGrid.Rows(i).Cells("Package").Value)
                        End If
                    End If
                Catch ex As Exception
                End Try

                Dim rateGr As Decimal = Val(PGrid.Rows(i).Cells("PurchaseRate").Value)
                Try
                    rateGr = rateGr / perunit
                Catch ex As Exception

                End Try
                Try
                    If MAINFORM.GENERAL_OPTIONS_1("MEDICAL") = 1 Or MAINFORM.GENERAL_OPTIONS_1("PACKQTY") = 1 Then
                        ' The grid cell itself is reduced, e.g. 36 with 6 free becomes 30, so
                        ' afterwards it holds the saved figure rather than the entered one.
                        PGrid.Rows(i).Cells("UnitQty").Value = Val(PGrid.Rows(i).Cells("UnitQty").Value) - Val(PGrid.Rows(i).Cells("FreeProductQty").Value) ''Bcoz UnitQty contains FreeQty also so we need to minus the freeqty to save the original actuauly sold qty
                    End If
                Catch ex As Exception

                End Try
                ' The three names in fileds pair with the three quoted entries in values. The
                ' BatchNO and FreeProduct tags go in unquoted, so each must be a number or Null.
                PostString = "INSERT INTO " & TABLE & "_Body (VNo,Product,Package,BatchNo,SalesRate,MRPRate,Purchaserate,UnitPurchaserate,Gross,Quantity,Pricelist,UnitQty,Unit,FreeProduct,FreeProductQty,DiscountRate,DiscountAmount,Tax,TaxAmount,NetAmount," & fileds & " Variance,Weightscale,Weight,Inclrate,Company,Username,Systemname) VALUES (@vno,'" & PGrid.Rows(i).Cells("Product").Tag & "','" & PGrid.Rows(i).Cells("Package").Value & "'," & PGrid.Rows(i).Cells("BatchNO").Tag & ",'" & PGrid.Rows(i).Cells("Salesrate").Value & "','" & PGrid.Rows(i).Cells("MRPRate").Value & "' ,'" & PGrid.Rows(i).Cells("Purchaserate").Value & "','" & Val(rateGr) & "','" & PGrid.Rows(i).Cells("Gross").Value & "','" & PGrid.Rows(i).Cells("Quantity").Value & "','" & PGrid.Rows(i).Cells("Pricelist").Value & "','" & PGrid.Rows(i).Cells("UnitQty").Value & "','" & PGrid.Rows(i).Cells("Unit").Tag & "'," & PGrid.Rows(i).Cells("FreeProduct").Tag & ",'" & Val(PGrid.Rows(i).Cells("FreeProductQty").Value) & "','" & Val(PGrid.Rows(i).Cells("DiscountRate").Value) & "','" & Val(PGrid.Rows(i).Cells("DiscountAmount").Value) & "','" & PGrid.Rows(i).Cells("Tax").Tag & "','" & PGrid.Rows(i).Cells("TaxAmount").Value & "','" & PGrid.Rows(i).Cells("NetAmount").Value & "'," & values & " '" & Val(PGrid.Rows(i).Cells("Variance").Value) & "','" & PGrid.Rows(i).Cells("WeightScale").Value & "','" & Val(PGrid.Rows(i).Cells("Weight").Value) & "','" & Val(PGrid.Rows(i).Cells("inclrate").Value) & "','" & Val(BTN_Local_CompanyID.Tag) & "','" & Val(BTN_Local_UserID.Tag) & "','" & MAINFORM.Systemname.Text & "')"

                ' When any line fails, the header for this VNo is deleted and the save is ended as
                ' failed before returning False, so the remaining lines are not tried.
                If Not General_Class.Cmd_Execute(PostString, "@vno", TInvoice.Text) Then
                    SaveStatus = General_Class.Cmd_Execute("Delete from " & TABLE & "_header where vno=@vno", "@vno", TInvoice.Text)
                    General_Class.End_Save(False)
                    MsgBox(TInvoice.Text & " failed, please check the error", MsgBoxStyle.OkOnly) : SaveHeader = False : Exit Function
                End If
            Next
            ' Save_Netcharges runs only after End_Save has accepted the save, using the account
            ' type read at the start.
            If General_Class.End_Save(SaveStatus) Then
                Save_Netcharges(AccountType)
                SaveHeader = True : Exit Function
            Else
                MsgBox(TInvoice.Text & " failed, please check the error", MsgBoxStyle.OkOnly) : SaveHeader = False : Exit Function
            End If
        Else
            ' Only a failed header update reaches this branch, since a failed insert has already
            ' returned.
            General_Class.End_Save(False)
            MsgBox(TInvoice.Text & " failed, please check the error", MsgBoxStyle.OkOnly) : SaveHeader = False : Exit Function

        End If
    End Function
End Class

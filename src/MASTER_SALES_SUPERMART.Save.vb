#Region "Imports"
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
#End Region


Partial Public Class MASTER_SALES_SUPERMART
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the header and every line were stored and End_Save committed them.
    ''' Every False return leaves the bill on screen, and the checks run before any SQL is written.
    ''' </summary>
    Public Function SaveHeader() As Boolean
        ' An empty grid fails quietly, with no message.
        If PGrid.RowCount = 0 Then Return False
        Dim Accounttype As Integer
        Dim Cash_Account As String, Cashreceipt As Decimal, insert As String = ""
        Action = "" : Dim RoundingPaise As Decimal, InvoiceValue As Decimal, DiscountAccount As String
        Cash_Account = "" : Cashreceipt = 0
        Accounttype = General_Class.SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False)

        ' A bill with no account is refused without a message.
        If Val(TAccount.Tag) = 0 Then Return False

        If Val(LInvoicevalue.Text) = 0 Then
            LStatus.Text = "Zero Netamount Not Allowed!.." & LInvoicevalue.Text
            Return False
        End If

        ' Account type 1 is the cash account type, the same type Accountinfor falls back to. A
        ' cash bill must be fully paid, except on the HOLD table.
        If Accounttype = 1 Then
            If Val(TCashreceipt.Text) < Val(LInvoicevalue.Text) And TABLE <> "HOLD" Then
                LStatus.Text = "Cashbill Not Allow Less Than " & LInvoicevalue.Text
                TCashreceipt.SelectAll() : TCashreceipt.Focus()
                Return False
            End If
            ' A Tag of "old" stops this one save, clears the mark and moves to the cash box, so
            ' the next save goes ahead.
            If TCashreceipt.Tag = "old" Then TCashreceipt.Focus() : TCashreceipt.Tag = "" : Return False
            Cash_Account = TAccount.Tag
            Cashreceipt = Val(TCashreceipt.Text)
        Else
            ' On a credit bill, the save goes ahead only when the cash receipt box has the focus,
            ' judged by its focus colour. From anywhere else, the first attempt just moves there,
            ' and Enter in that box then saves.
            If TCashreceipt.BackColor <> Color.NavajoWhite Then TCashreceipt.Focus() : Return False
            ' Any cash taken on a credit bill is booked to the lowest-ID non-group cash account.
            Cash_Account = General_Class.SingleInteger("Select Min(ID) From Master_Account Where AccountType=1 and isgroup=0", False)
            Cashreceipt = Val(TCashreceipt.Text)
        End If

        DiscountAccount = General_Class.SingleInteger("Select Min(ID) From Master_Account Where AccountType=16", False)
        ' "Null" is written into the SQL unquoted, so a missing discount account is stored as NULL
        ' rather than 0.
        If DiscountAccount = 0 Then DiscountAccount = "Null"

        Dim PointsCustomerID As String
        PointsCustomerID = Val(LPointsCustomer.Tag)
        ' A bill with no points customer stores NULL in the same way.
        If PointsCustomerID = 0 Then PointsCustomerID = "Null"
        Dim Stored As Boolean = False
        ' The bill date comes from DateValue, in month/day/year form for the SQL text, and the
        ' time from the clock at the moment of saving.
        Dim Dateissue As String = Format(DateValue, "MM/dd/yyyy")
        Dim Timeissue As String
        Timeissue = Format(Now, "hh:mm tt")

        ' In EDIT mode, the number loaded by the search is kept.
        If MODE = "NEW" Then TInvoice.Text = General_Class.InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), "")
        ' Worked example: with an invoice value of 1250.40 and an invoice amount of 1249.80,
        ' InvoiceValue is 1250 and RoundingPaise is 0.60. Decimal Math.Round rounds half to even,
        ' so 1250.50 also gives 1250.
        InvoiceValue = Math.Round(CDec(LInvoicevalue.Text), 0)
        RoundingPaise = Math.Round(Val(LInvoicevalue.Text) - Val(LInvoiceamount.Text), 2)

        Dim Points As Integer = 0, SearchStr As String = ""
        ' On the HOLD table, only this user's rows count, so another user's held bill with the
        ' same number is not treated as stored.
        If TABLE = "HOLD" Then SearchStr = " AND USERNAME='" & Val(MAINFORM.Username.Tag) & "'"

        Dim Duedays As Integer = 0
        ' Cash bills keep 0 due days. Only the insert writes this value, into Remarks6.
        If Accounttype <> 1 Then Duedays = General_Class.SingleInteger("select isnull(Duedays,0)  from Master_Account  Where ID='" & TAccount.Tag & "'", False)

        ' The header, the old lines' delete and the lines run as one save, so a failed line leaves no part
        ' of a new bill and leaves a stored bill as it was.
        General_Class.Begin_Save()
        ' The choice between insert and update depends on whether the number is already stored,
        ' not on MODE.
        If General_Class.SingleInteger("Select Count(*) From " & TABLE & "_Header Where VNO='" & SqlText(TInvoice.Text) & "' " & SearchStr, False) = 0 Then
            ' Points is always 0 here, so PointDiscount is stored as 0. Billingtime joins the date
            ' with the time to the second.
            Stored = General_Class.Cmd_Execute("INSERT INTO " & TABLE & "_Header" & _
                        "(VNo, Account,Contra,Doctor,Patient,Pricelist,Date,BillTime,Quantity,FreeProductQty,TotalItems,Tax,Discount,Discount1,PointDiscount,PointsCustomer,NetAmount,Salesman,Systemname,Username,Status,CashAccount,CashReceipt,RoundedPaise,InvoiceValue,TowardsVNo,DiscountID,Gross,Netcharges,Company,Remarks1,CashRefund,Billingtime,Remarks6)" & _
                        "VALUES ('" & SqlText(TInvoice.Text) & "' ," & TAccount.Tag & " ," & Salestype.Tag & " ,NULL ,NULL ,'" & SqlText(TPricelist.Text) & "','" & Dateissue & "' ,'" & Timeissue & "' ,'" & Val(LQty.Text) & "','" & Val(LFreeQty.Text) & "','" & Val(PGrid.RowCount) & "','" & Val(LTax.Text) & "','" & Val(LDiscount.Text) & "','" & Val(LDiscount_II.Text) & "'," & Val(Points) & "," & PointsCustomerID & ",'" & Val(LNetamount.Text) & "', " & Val(MAINFORM.Username.Tag) & ", '" & SqlText(MAINFORM.Systemname.Text) & "','" & Val(MAINFORM.Username.Tag) & "',1," & Cash_Account & ",'" & Cashreceipt & "','" & RoundingPaise & "','" & InvoiceValue & "',''," & DiscountAccount & ",'" & Val(Grossamount) & "','" & 0 & "' ,'" & Val(MAINFORM.CompanyName.Tag) & "','','" & Val(LRefund.Text) & "','" & Dateissue & Format(Now, " hh:mm:ss ttt") & "','" & Val(Duedays) & "' )")


            ' Action is still empty when this returns, since it is set only after a header is
            ' stored.
            If Stored = False Then General_Class.End_Save(False) : MsgBox(TInvoice.Text & " storing failed, please check the error") : Return Stored
            Action = "insert"
        Else
            Stored = General_Class.Cmd_Execute("UPDATE " & TABLE & "_Header SET " & _
                                    "Account=" & TAccount.Tag & ",Contra=" & Salestype.Tag & ",Doctor=NULL,Patient=NULL,Pricelist='" & SqlText(TPricelist.Text) & "'," & _
                                    "Date='" & Dateissue & "',BillTime='" & Timeissue & "',Quantity='" & Val(LQty.Text) & "'," & _
                                    "FreeProductQty='" & Val(LFreeQty.Text) & "',TotalItems='" & Val(PGrid.RowCount) & "'," & _
                                    "Tax='" & Val(LTax.Text) & "',Discount='" & Val(LDiscount.Text) & "',Discount1='" & Val(LDiscount_II.Text) & "'," & _
                                    "PointDiscount='" & Val(0) & "',PointsCustomer=" & PointsCustomerID & ",NetAmount='" & Val(LNetamount.Text) & "'," & _
                                    "InvoiceValue='" & InvoiceValue & "',RoundedPaise='" & RoundingPaise & "',Salesman=NULL,Systemname='" & SqlText(MAINFORM.SERVERNAME.Text.Split("\"c)(0)) & "',Status=0,TowardsVNo='',DiscountID=" & DiscountAccount & "," & _
                                    "Gross='" & Val(Grossamount) & "',Netcharges='" & Val(0) & "',CashAccount=" & Cash_Account & ",Remarks1='',CashReceipt='" & Cashreceipt & "',CashRefund='" & Val(LRefund.Text) & "' Where VNo='" & SqlText(TInvoice.Text) & "'")
            ' The old lines are deleted so that the grid's lines below replace them completely;
            ' the result of the delete is not checked.
            If Stored Then General_Class.Cmd_Execute("delete from " & TABLE & "_body where vno='" & SqlText(TInvoice.Text) & "'")
            Action = "update"
        End If
        If Stored Then
            For p As Integer = 0 To PGrid.RowCount - 1
                ' AssignInfo turns empty TAX, FreeProduct, Salesman and BatchNo tags into the text
                ' Null, which the insert below writes unquoted.
                AssignInfo(p)

                If IsDBNull(PGrid.Rows(p).Cells("Weight").Value) Then PGrid.Rows(p).Cells("Weight").Value = ""
                If IsDBNull(PGrid.Rows(p).Cells("WeightScale").Value) Then PGrid.Rows(p).Cells("WeightScale").Value = ""
                If IsDBNull(PGrid.Rows(p).Cells("inclrate").Value) Then PGrid.Rows(p).Cells("inclrate").Value = 0
                insert = "INSERT INTO " & TABLE & "_Body (VNo,Product,Package,BatchNo,SalesRate,MRPRate,Purchaserate,Gross,Quantity,Pricelist,UnitQty,Unit,FreeProduct,FreeProductQty,Salesman,DiscountRate,DiscountAmount,Tax,TaxAmount,NetAmount,Variance,Weightscale,Weight,Inclrate,Company,Systemname,Username,Remarks1) " & _
                        "VALUES ('" & SqlText(TInvoice.Text) & "','" & SqlText(PGrid.Rows(p).Cells("Product").Tag) & "','" & SqlText(PGrid.Rows(p).Cells("Package").Value) & "'," & PGrid.Rows(p).Cells("BatchNO").Tag & ",'" & SqlText(PGrid.Rows(p).Cells("Salesrate").Value) & "','" & SqlText(PGrid.Rows(p).Cells("MRPRate").Value) & "' ,'" & SqlText(PGrid.Rows(p).Cells("Purchaserate").Value) & "','" & Val(PGrid.Rows(p).Cells("Gross").Value) & "','" & Val(PGrid.Rows(p).Cells("Quantity").Value) & "','" & SqlText(PGrid.Rows(p).Cells("Pricelist").Value) & "','" & SqlText(PGrid.Rows(p).Cells("UnitQty").Value) & "','" & SqlText(PGrid.Rows(p).Cells("Unit").Tag) & "'," & PGrid.Rows(p).Cells("FreeProduct").Tag & ",'" & Val(PGrid.Rows(p).Cells("FreeProductQty").Value) & "'," & PGrid.Rows(p).Cells("Salesman").Tag & ",'" & Val(PGrid.Rows(p).Cells("DiscountRate").Value) & "','" & Val(PGrid.Rows(p).Cells("DiscountAmount").Value) & "'," & PGrid.Rows(p).Cells("Tax").Tag & ",'" & Val(PGrid.Rows(p).Cells("TaxAmount").Value) & "','" & Val(PGrid.Rows(p).Cells("NetAmount").Value) & "','" & Val(PGrid.Rows(p).Cells("Variance").Value) & "','" & SqlText(PGrid.Rows(p).Cells("WeightScale").Value) & "','" & Val(PGrid.Rows(p).Cells("Weight").Value) & "','" & Val(PGrid.Rows(p).Cells("inclrate").Value) & "','" & Val(MAINFORM.CompanyName.Tag) & "','" & Val(MAINFORM.Systemname.Text) & "','" & Val(MAINFORM.Username.Tag) & "','" & Val(PGrid.Rows(p).Cells("Remarks1").Value) & "')"
                If General_Class.Cmd_Execute(insert) = False Then
                    ' The header row is removed and the save ended unfinished. LStatus shows the
                    ' failing line counted from 1.
                    Stored = General_Class.Cmd_Execute("Delete from " & TABLE & "_header where vno='" & SqlText(TInvoice.Text) & "'")
                    General_Class.End_Save(False)
                    MsgBox(TInvoice.Text & " failed, please check the error") : LStatus.Text = "Please Check Line No " & p + 1
                    Return False
                End If
            Next
        End If

        ' End_Save(Stored) ends the save, and only a True result counts as success.
        If General_Class.End_Save(Stored) Then

            Try
                ' The points credit is written after the bill is stored and outside the save, and
                ' any error here is ignored. It replaces the customer's pointscredit with the
                ' balance ADDPOINTS last showed.
                If Val(LPointsCustomer.Tag) <> 0 Then General_Class.Cmd_Execute("update master_account set pointscredit=" & Val(LBalancepoint.Text) & " Where Id='" & Val(LPointsCustomer.Tag) & "'")
            Catch ex As Exception

            End Try


            ' These labels show the last bill's number, time and value on the next, empty screen.
            LLastInvoice.Text = TInvoice.Text
            Label53.Text = Format(Now, "hh:mm tt")
            Label56.Text = LInvoicevalue.Text

            Return True
        Else
            MsgBox(TInvoice.Text & " failed, please check the error") : Return Stored
        End If
    End Function

    Private Shared Function SqlText(ByVal value As Object) As String
        ' Each single quote is doubled so the text fits inside a quoted SQL literal; for example,
        ' it's becomes it''s. Nothing and DBNull both convert to an empty string.
        Return Convert.ToString(value).Replace("'", "''")
    End Function



End Class

' Resets the supermarket sales form and prepares grid rows for saving. Clear gets a new invoice
' number, empties the item grid, zeroes the totals and points labels, hides the delete and reprint
' buttons, and calls Accountinfor to reselect the default account. Accountinfor stores an account
' id in TAccount.Tag and then reads that account's details by the id. AssignInfo turns empty tags
' in one grid row into the text "Null".
Partial Public Class MASTER_SALES_SUPERMART
    Inherits System.Windows.Forms.Form

#Region "COMMON FUNCTION FOR THIS FORM"
#Region "VARIABLE DECLARATION"

#End Region

#Region "ACCOUNT INFOR"
    Sub Accountinfor(Optional ByVal strName As String = "")
        Try
            ' Only the exact text "Creditcard" looks up the account named CREDITCARD. Any other
            ' value, including the default empty string, takes the lowest id among non-group
            ' accounts of type 1.
            If strName = "Creditcard" Then
                Dim ID As Integer = General_Class.SingleInteger("Select min(id)  From Master_Account Where Name=N'CREDITCARD'", False)
                ' Comparing an Integer with Nothing compares it against 0, so a result of 0 falls
                ' back to the type-1 account.
                If ID <> Nothing Then
                    TAccount.Tag = ID
                Else
                    TAccount.Tag = General_Class.SingleInteger("Select min(id) Id From Master_Account Where AccountType=1 and isgroup=0", False)
                End If
            Else
                TAccount.Tag = General_Class.SingleInteger("Select min(id) Id From Master_Account Where AccountType=1 and isgroup=0", False)
            End If
            ' The lookups that follow key on TAccount.Tag, so it must be set first.
            TAccount.Text = General_Class.SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")
            ' The label is built as full name, address and city, each on its own line.
            LAcccountinformation.Text = General_Class.SingleString("Select FullName from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
            LAcccountinformation.Text += General_Class.SingleString("Select Address1 from Master_Account Where ID='" & TAccount.Tag & "'") & vbCrLf
            LAcccountinformation.Text += General_Class.SingleString("Select City from Master_Account Where ID='" & TAccount.Tag & "'")
        Catch Excep As Exception
        End Try
    End Sub
#End Region

#Region "CLEAR"
    Sub Clear()
        ' The account id passed here is the one still held in TAccount.Tag, read before
        ' Accountinfor replaces it.
        TInvoice.Text = General_Class.InvoiceID(Salestype.Text, TABLE + "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), "")
        PGrid.Rows.Clear()
        LDiscount_II.AccessibleName = "%"
        DateValue = Now
        TDate.Text = Format(DateValue, "dddd,  dd , MMMM,  yyyy")
        TCashreceipt.Text = "0.00"
        LPointsCustomer.Tag = 0
        TCashreceipt.Tag = ""
        LStatus.Text = ""
        LDiscount_II.Tag = 0
        TBatchNo.Clear()
        LDiscount_II.Text = "0.00"
        LPointsCustomer.Text = ""
        Accountinfor()
        LPointscustomerdetails.Text = "POINTS CUSTOMER HERE" & vbCrLf & "PRESS->(F1) TO ASSIGN"
        LRefund.Text = "0.00"
        LBalance.Text = "0.00"
        LInvoiceamount.Text = "0.00"
        LCurrentpoints.Text = "0.00"
        LEditpoints.Text = "0.00"
        LIssuedpoints.Text = "0.00"
        LBalancepoint.Text = "0.00"
        LOldpoints.Text = "0.00"
        Grossamount = "0.00"
        LTax.Text = "0.00"
        LUnitQty.Text = "0.00"
        LQty.Text = "0.00"
        LFreeQty.Text = "0.00"
        LMrpValue.Text = "0.00"
        LDiscount.Text = "0.00"
        LNetamount.Text = "0.00"
        LInvoicevalue.Text = "0.00"
        BTNDELETE.Visible = False
        BTNReprint.Visible = False

        ' A form that is working on a hold table returns to ORIGINALTABLE in NEW mode, but only
        ' when that table's name contains "sales".
        If TABLE.ToLower.Contains("hold") Then
            If ORIGINALTABLE.ToLower.Contains("sales") Then
                TABLE = ORIGINALTABLE
                MODE = "NEW"
            End If
        End If
    End Sub

#End Region

#Region "ASSIGNVALUE"
    ''' <summary>
    ''' Writes the text "Null" into the cell tag when the tag is Nothing, DBNull, or gives 0 under
    ''' Val. For example, a tag of "0" or "abc" becomes "Null", while "12" is kept.
    ''' </summary>
    Sub ASSINGNULLVALUE(ByVal I As Integer, ByVal COLNAME As String)
        Dim IsEmpty As Boolean = False
        If PGrid.Rows(I).Cells(COLNAME).Tag Is Nothing Then
            IsEmpty = True
        End If
        If IsEmpty <> True Then
            If IsDBNull(PGrid.Rows(I).Cells(COLNAME).Tag) Then
                IsEmpty = True
            End If
        End If
        If IsEmpty <> True Then
            If Val(PGrid.Rows(I).Cells(COLNAME).Tag) = 0 Then
                IsEmpty = True
            End If
        End If
        If IsEmpty = True Then
            PGrid.Rows(I).Cells(COLNAME).Tag = "Null"
        End If
    End Sub
    Sub AssignInfo(ByVal I As Integer)
        ASSINGNULLVALUE(I, "TAX")
        ASSINGNULLVALUE(I, "FreeProduct")
        ASSINGNULLVALUE(I, "Salesman")
        ASSINGNULLVALUE(I, "BatchNo")
        ' FreeProductQty is checked through Value rather than Tag, and only DBNull is replaced
        ' with 0.
        If IsDBNull(PGrid.Rows(I).Cells("FreeProductQty").Value) Then PGrid.Rows(I).Cells("FreeProductQty").Value = 0
    End Sub
#End Region
#End Region
End Class

' Fills the party account summary on an inventory voucher form, checks each product-grid row for
' bad entries, and keeps numeric grid cells from being left at zero by an edit. Accountinfor works
' from the account id in TAccount.Tag. When no account is set, it uses the first account of type 1
' in name order. It then queries the ledger to build a "balance + bill = new balance" line and
' loads the name, address and phone labels. Check_Error_Grid sets or clears each cell's ErrorText
' and rolls the failures into a summary on the row. Clear_Un_Releted_GridValue runs with "B" when
' a cell edit starts and stores the cell's value in its tooltip; its "E" branch puts that value
' back if the edit leaves zero.
Partial Public Class MASTER_INVENTORY
    Inherits System.Windows.Forms.Form

    Sub Accountinfor()
        Try
            Dim AccountName As String
            Dim PartyType As String
            If TAccount.Tag Is Nothing Then
                TAccount.Tag = General_Class.SingleInteger("Select Top(1) Id From Master_Account Where AccountType=1  Order By Name", False)
            End If
            ' A tag holding the literal text Null is treated like an unset tag, so a cleared
            ' selection also falls back to the first type-1 account.
            If TAccount.Tag.ToString = "Null" Then
                TAccount.Tag = General_Class.SingleInteger("Select Top(1) Id From Master_Account Where AccountType=1  Order By Name", False)
            End If
            ' Sales adds the bill as a debit and other types subtract it as a credit. Example:
            ' debit 500 and credit 200 give 300dr; a net amount of 100 shows "300dr+100dr=400dr"
            ' for sales and "300dr+100cr=200dr" otherwise. A zero sum has sign 0 and so is written
            ' as cr.
            If BTN_Type.Tag.ToString.ToLower = "sales" Then
                LBalance.Text = General_Class.SingleString("Select (Case when sign(isnull(SUM(debit),0)-isnull(SUM(credit),0))=1 then  Convert(NVarchar(20),convert(decimal(18),abs(isnull(SUM(debit),0)-isnull(SUM(credit),0)))) + 'dr' Else  Convert(NVarchar(20),convert(decimal(18),abs(isnull(SUM(debit),0)-isnull(SUM(credit),0)))) + 'cr' end) +'+'+'" & Val(NetAmountLBL.Text) & "dr'+'='+Case When sign(isnull(SUM(debit),0)-isnull(SUM(credit),0)+" & Val(NetAmountLBL.Text) & ")=1 then CONVERT(Nvarchar(20),convert(decimal(18),abs((isnull(SUM(debit),0)-isnull(SUM(credit),0)+" & Val(NetAmountLBL.Text) & "))))+'dr' else CONVERT(Nvarchar(20),convert(decimal(18,2),abs(isnull(SUM(debit),0)-isnull(SUM(credit),0)+" & Math.Round(Val(NetAmountLBL.Text), 0) & ")))+'cr' end  from accountledger where Account ='" & Val(TAccount.Tag.ToString) & "'")
            Else
                LBalance.Text = General_Class.SingleString("Select (Case when sign(isnull(SUM(debit),0)-isnull(SUM(credit),0))=1 then  Convert(NVarchar(20),convert(decimal(18),abs(isnull(SUM(debit),0)-isnull(SUM(credit),0)))) + 'dr' Else  Convert(NVarchar(20),convert(decimal(18),abs(isnull(SUM(debit),0)-isnull(SUM(credit),0)))) + 'cr' end) +'+'+'" & Val(NetAmountLBL.Text) & "cr'+'='+Case When sign(isnull(SUM(debit),0)-isnull(SUM(credit),0)-" & Val(NetAmountLBL.Text) & ")=1 then CONVERT(Nvarchar(20),convert(decimal(18),abs((isnull(SUM(debit),0)-isnull(SUM(credit),0)-" & Val(NetAmountLBL.Text) & "))))+'dr' else CONVERT(Nvarchar(20),convert(decimal(18,2),abs(isnull(SUM(debit),0)-isnull(SUM(credit),0)-" & Math.Round(Val(NetAmountLBL.Text), 0) & ")))+'cr' end  from accountledger where Account ='" & Val(TAccount.Tag.ToString) & "'")
            End If
            ' Signed debit minus credit, so a positive value is a debit balance; it is kept in a
            ' field along with the credit limit below.
            Ac_balance = General_Class.SingleInteger("Select isnull(SUM(debit),0)-isnull(SUM(credit),0)  from accountledger where Account ='" & Val(TAccount.Tag.ToString) & "'", False)
            Ac_creditlimit = General_Class.SingleInteger("select CreditLimit from master_account Where ID ='" & Val(TAccount.Tag.ToString) & "'", False)
            LCredit.Text = General_Class.SingleString("Select Name  from Master_Account Where ID='" & Val(TAccount.Tag.ToString) & "'")
            LFullName.Text = General_Class.SingleString("Select FullName +','+Address1  from Master_Account where ID ='" & Val(TAccount.Tag.ToString) & "'")
            LAddress.Text = General_Class.SingleString("Select Phone1 +','+City  from Master_Account where ID ='" & Val(TAccount.Tag.ToString) & "'")
            ' With the petrol-bunk option on, the doctor panel is shown only for party accounts. A
            ' party account here is one whose name is not CREDIT CARD and whose party type is not
            ' CASH. Both comparisons ignore case.
            If General_Class.C_String(cynetra.MAINFORM.GENERAL_OPTIONS_1("Petrolbunk")) = "1" Then
                PartyType = General_Class.SingleString("Select Partytype from master_account where id='" & TAccount.Tag & "'")
                AccountName = General_Class.SingleString("Select Name from master_account where id='" & TAccount.Tag & "'")
                If AccountName.ToUpper = "CREDIT CARD" Then
                    PDoctor.Visible = False
                    LDoctor.Visible = False
                    PTowardsVno.Visible = True
                ElseIf PartyType.ToUpper = "CASH" Then
                    PDoctor.Visible = False
                    LDoctor.Visible = False
                    PTowardsVno.Visible = True
                Else
                    PDoctor.Visible = True
                    LDoctor.Visible = True
                    PTowardsVno.Visible = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every rule either sets or clears its cell's error, so calling this again after a correction
    ''' removes stale marks. Example: zero quantity with ZEROQTY at 0, plus a missing unit, gives
    ''' the row "Error: Qty;Unit;".
    ''' </summary>
    Sub Check_Error_Grid(ByVal RowIndex As Integer)
        Dim HasError As Boolean = False
        Dim Error_Text As String = ""
        ' The empty new-entry row is never validated.
        If RowIndex = PGrid.NewRowIndex Then Exit Sub

        If Val(PGrid.Rows(RowIndex).Cells("Quantity").Value) = 0 Then
            ' A nonzero ZEROQTY setting allows zero quantities, so no error is raised here.
            If General_Class.SingleInteger("SELECT Value1 FROM General_Settings WHERE Description ='ZEROQTY'", False) = 0 Then
                PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = "Invalid Quantity"
                Error_Text = Error_Text & "Qty" & ";"
                HasError = True
            End If
        Else
            PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
        End If

        ' A product needs both a nonzero id in the cell Tag and non-empty display text; a typed
        ' name without a looked-up id fails.
        If Val(PGrid.Rows(RowIndex).Cells("Product").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Product").Value = "" Then
            PGrid.Rows(RowIndex).Cells("Product").ErrorText = "Invalid Product"
            Error_Text = Error_Text & "Product" & ";"
            HasError = True
        Else
            PGrid.Rows(RowIndex).Cells("Product").ErrorText = ""
        End If
        ' A row Tag of 1 marks a batch-tracked product, which needs a batch name and id. Any other
        ' row has its batch overwritten with BASE.
        If Val(PGrid.Rows(RowIndex).Tag) = 1 Then
            If Convert.ToString(PGrid.Rows(RowIndex).Cells("BatchNO").Value) = "" Or Val(PGrid.Rows(RowIndex).Cells("BatchNO").Tag) = 0 Then
                PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = "Invalid BatchNO"
                Error_Text = Error_Text & "BatchNO" & ";"
                HasError = True
            Else
                PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = ""
            End If
        Else
            PGrid.Rows(RowIndex).Cells("BatchNO").Value = "BASE"
            PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = ""
        End If
        ' Weight is only required, and must be above zero, when the product's Weightscale tag is
        ' 1.
        If Val(PGrid.Rows(RowIndex).Cells("Weightscale").Tag) = 1 Then
            If Val(PGrid.Rows(RowIndex).Cells("weight").Value) <= 0 Then
                PGrid.Rows(RowIndex).Cells("weight").ErrorText = "Invalid Unit"
                Error_Text = Error_Text & "weight" & ";"
                HasError = True
            Else
                PGrid.Rows(RowIndex).Cells("weight").ErrorText = ""
            End If
        Else
            PGrid.Rows(RowIndex).Cells("weight").ErrorText = ""
        End If

        If Val(PGrid.Rows(RowIndex).Cells("Unit").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Unit").Value = "" Then
            PGrid.Rows(RowIndex).Cells("Unit").ErrorText = "Invalid Unit"
            Error_Text = Error_Text & "Unit" & ";"
            HasError = True
        Else
            PGrid.Rows(RowIndex).Cells("Unit").ErrorText = ""
        End If
        If Val(PGrid.Rows(RowIndex).Cells("Tax").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Tax").Value = "" Then
            PGrid.Rows(RowIndex).Cells("Tax").ErrorText = "Invalid Tax"
            Error_Text = Error_Text & "Tax" & ";"
            HasError = True
        Else
            PGrid.Rows(RowIndex).Cells("Tax").ErrorText = ""
        End If

        ' Only a negative rate is rejected, so zero passes. The message uses the column header so
        ' it follows the grid's caption.
        If Val(PGrid.Rows(RowIndex).Cells("Salesrate").Value) < 0 Then
            PGrid.Rows(RowIndex).Cells("Salesrate").ErrorText = "Invalid " & PGrid.Columns("Salesrate").HeaderText
            Error_Text = Error_Text & PGrid.Columns("Salesrate").HeaderText & ";"
            HasError = True
        Else
            PGrid.Rows(RowIndex).Cells("Salesrate").ErrorText = ""
        End If

        ' Fuel lines named petrol, diesel or power, in any case, must name a salesman with a
        ' nonzero id.
        If cynetra.MAINFORM.GENERAL_OPTIONS_1("Petrolbunk") = 1 Then
            Select Case Convert.ToString(PGrid.Rows(RowIndex).Cells("Product").Value).ToLower
                Case "petrol", "diesel", "power"
                    If Val(PGrid.Rows(RowIndex).Cells("Salesman").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Salesman").Value = "" Then
                        PGrid.Rows(RowIndex).Cells("Salesman").ErrorText = "Invalid " & PGrid.Columns("Salesman").HeaderText
                        Error_Text = Error_Text & PGrid.Columns("Salesman").HeaderText & ";"
                        HasError = True
                    Else
                        PGrid.Rows(RowIndex).Cells("Salesman").ErrorText = ""
                    End If
            End Select
        End If

        ' The row-level text shows every failed field, while the cell texts mark where each one
        ' is.
        If HasError = True Then
            PGrid.Rows(RowIndex).ErrorText = "Error: " & Error_Text
        Else
            PGrid.Rows(RowIndex).ErrorText = ""
        End If
        If HasError = True Then
            PGrid.Rows(RowIndex).ErrorText = "Error: " & Error_Text
        Else
            PGrid.Rows(RowIndex).ErrorText = ""
        End If
    End Sub

    ''' <summary>
    ''' Only columns whose DataPropertyName evaluates to 1 through Val take part. Other columns are
    ''' left untouched by both tags.
    ''' </summary>
    Sub Clear_Un_Releted_GridValue(ByVal I As Integer, ByVal J As Integer, ByVal Tag As String)
        If Tag = "B" Then
            If Val(PGrid.Columns(J).DataPropertyName) = 1 Then PGrid.Rows(I).Cells(J).ToolTipText = PGrid.Rows(I).Cells(J).Value
        ElseIf Tag = "E" Then
            If Val(PGrid.Columns(J).DataPropertyName) = 1 Then
                If Val(PGrid.Rows(I).Cells(J).Value) = 0 Then
                    If Val(PGrid.Rows(I).Cells(J).ToolTipText) = 0 Then
                        PGrid.Rows(I).Cells(J).Value = 0
                    Else
                        PGrid.Rows(I).Cells(J).Value = PGrid.Rows(I).Cells(J).ToolTipText
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the value before editing so the "E" branch can restore it after an empty or zero edit.
    ''' </summary>
    Private Sub PGrid_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles PGrid.CellBeginEdit
        Clear_Un_Releted_GridValue(e.RowIndex, e.ColumnIndex, "B")
    End Sub
End Class

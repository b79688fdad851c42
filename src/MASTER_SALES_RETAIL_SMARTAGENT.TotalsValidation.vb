' Validates and totals the lines of the sales grid PGrid. When a cell starts editing,
' Clear_Un_Releted_GridValue saves its value in ToolTipText and Check_Error_Grid marks failing
' cells and the row through ErrorText. RowSummationsCELLEND recomputes the current row's amounts,
' either backwards from an entered net amount or forwards from the rate. Summations adds all rows
' but the last into the total labels and derives the invoice discount and amounts. Many cells and
' rows keep numbers in Tag: percentages, a unit factor, and a row flag of 1 that makes BatchNO
' required and UnitQty the base quantity.
Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These labels show the totals written by Summations; LInvoiceamount and LInvoicevalue are
    ''' derived from LNetAmount, LDiscount_II and NetchargeLBL rather than summed from rows.
    ''' </summary>
    Private WithEvents UnitqtyLBL As System.Windows.Forms.Label
    Private WithEvents LQty As System.Windows.Forms.Label
    Private WithEvents LDiscount As System.Windows.Forms.Label
    Private WithEvents LTax As System.Windows.Forms.Label
    Private WithEvents LFreeQty As System.Windows.Forms.Label
    Private WithEvents LGross As System.Windows.Forms.Label
    Private WithEvents LNetAmount As System.Windows.Forms.Label
    ''' <summary>
    ''' Tag holds the invoice discount as a percentage and Text holds the amount; an AccessibleName
    ''' of "%" selects which of the two Summations treats as the input.
    ''' </summary>
    Private WithEvents LDiscount_II As System.Windows.Forms.Label
    Private WithEvents NetchargeLBL As System.Windows.Forms.Label
    Private WithEvents LInvoiceamount As System.Windows.Forms.Label
    Private WithEvents LInvoicevalue As System.Windows.Forms.Label

    ''' <summary>
    ''' Runs before the editor opens, so the value saved for a later "E" restore is the one the cell
    ''' had before this edit. The row is checked with M = 1, so even the new row gets error marks.
    ''' </summary>
    Private Sub PGrid_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles PGrid.CellBeginEdit
        Clear_Un_Releted_GridValue(e.RowIndex, e.ColumnIndex, "B")
        Check_Error_Grid(e.RowIndex, 1)
    End Sub
    ''' <summary>
    ''' Rebuilds every error mark of one row. Each failing check sets its cell's ErrorText and
    ''' appends a short code to ERROR_DESC, and each passing check clears the cell's mark. The row's
    ''' ErrorText ends as "Error: " followed by the codes, such as "Error: Qty;Unit;", or empty. An
    ''' M other than 0 lets the grid's new row be checked too.
    ''' </summary>
    Sub Check_Error_Grid(ByVal RowIndex As Integer, Optional ByVal M As Integer = 0)
        Dim BOOL_ERROR As Boolean = False
        Dim ERROR_DESC As String = ""

        If RowIndex = PGrid.NewRowIndex Then If M = 0 Then Exit Sub


        ' A zero quantity is accepted only when a free quantity is given, so a purely free line
        ' passes. Val turns empty or non-numeric text into 0, which fails.
        If Val(PGrid.Rows(RowIndex).Cells("Quantity").Value) = 0 Then
            If Val(PGrid.Rows(RowIndex).Cells("FreeProductQty").Value) = 0 Then
                PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = "Invalid Quantity"
                ERROR_DESC = "Qty;"
                BOOL_ERROR = True
            Else
                PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
            End If
        Else
            PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
        End If
        If Val(PGrid.Rows(RowIndex).Cells(Inclrate.Name).Value) = 0 Then
            PGrid.Rows(RowIndex).Cells(Inclrate.Name).ErrorText = "Invalid Salesrate"
            ERROR_DESC &= "Salesrate;"
            BOOL_ERROR = True
        Else
            PGrid.Rows(RowIndex).Cells(Inclrate.Name).ErrorText = ""
        End If
        ' A product needs both a non-zero Tag and non-empty text; either one missing fails.
        If Val(PGrid.Rows(RowIndex).Cells("Product").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Product").Value = "" Then
            PGrid.Rows(RowIndex).Cells("Product").ErrorText = "Invalid Product"
            ERROR_DESC &= "Product;"
            BOOL_ERROR = True
        Else
            PGrid.Rows(RowIndex).Cells("Product").ErrorText = ""
        End If
        ' A row Tag of 1 makes a batch mandatory. Any other row has its BatchNO overwritten with
        ' "BASE" and never fails this check.
        If Val(PGrid.Rows(RowIndex).Tag) = 1 Then
            If Convert.ToString(PGrid.Rows(RowIndex).Cells("BatchNO").Value) = "" Or Val(PGrid.Rows(RowIndex).Cells("BatchNO").Tag) = 0 Then
                PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = "Invalid BatchNO"
                ERROR_DESC &= "BatchNO;"
                BOOL_ERROR = True
            Else
                PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = ""
            End If
        Else
            PGrid.Rows(RowIndex).Cells("BatchNO").Value = "BASE" : PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = ""
        End If

        If Val(PGrid.Rows(RowIndex).Cells("Unit").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Unit").Value = "" Then
            PGrid.Rows(RowIndex).Cells("Unit").ErrorText = "Invalid Unit"
            ERROR_DESC &= "Unit;"
            BOOL_ERROR = True
        Else
            PGrid.Rows(RowIndex).Cells("Unit").ErrorText = ""
        End If


        ' The Tag is tested for DBNull first through OrElse. Any exception here skips the tax
        ' check, leaving its ErrorText as it was and the row unflagged for tax.
        Try
            If IsDBNull(PGrid.Rows(RowIndex).Cells("Tax").Tag) OrElse Val(PGrid.Rows(RowIndex).Cells("Tax").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Tax").Value = "" Then
                PGrid.Rows(RowIndex).Cells("Tax").ErrorText = "Invalid Tax"
                ERROR_DESC &= "Tax;"
                BOOL_ERROR = True
            Else
                PGrid.Rows(RowIndex).Cells("Tax").ErrorText = ""
            End If
        Catch ex As Exception

        End Try
        Try
            If Val(PGrid.Rows(RowIndex).Cells("Salesrate").Value) < 0 Then
                PGrid.Rows(RowIndex).Cells("Salesrate").ErrorText = "Invalid " + PGrid.Columns("Salesrate").HeaderText
                ERROR_DESC &= PGrid.Columns("Salesrate").HeaderText + ";"
                BOOL_ERROR = True
            Else
                ' With the option set to 1, a purchase rate (held in that cell's Tag) above the
                ' inclusive rate flags the row but sets no cell ErrorText. With the option off,
                ' Inclrate's cell error is cleared.
                If Val(MAINFORM.GENERAL_OPTIONS_1.Item("PurchaseRateLessThanSalesrate")) = 1 Then
                    If Val(PGrid.Rows(RowIndex).Cells(PurchaseRate.Name).Tag) > Val(Val(PGrid.Rows(RowIndex).Cells(Inclrate.Name).Value)) Then
                        ERROR_DESC &= PGrid.Columns("Inclrate").HeaderText & " Less Than Purchase"
                        BOOL_ERROR = True
                    End If
                Else
                    PGrid.Rows(RowIndex).Cells("Inclrate").ErrorText = ""
                End If
            End If
        Catch ex As Exception
        End Try


        ' Applies only when negative stock is not allowed: a quantity above BALANCEQTY fails, e.g.
        ' balance 3 and quantity 5. On a pass the cell error is cleared, unless the zero-quantity
        ' check already failed; that check always appends first, so "Qty;" can only appear at the
        ' start.
        If MAINFORM.GENERAL_OPTIONS_1.Item("NEGATIVESTOCK") = "NOT ALLOW" Then
            If Val(PGrid.Rows(RowIndex).Cells("BALANCEQTY").Value) < Val(PGrid.Rows(RowIndex).Cells("Quantity").Value) Then
                ERROR_DESC &= PGrid.Columns("Quantity").HeaderText & ";"
                PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = "Negative Stock"
                BOOL_ERROR = True
            Else
                If Not ERROR_DESC.StartsWith("Qty;") Then PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
            End If
        End If

        If BOOL_ERROR = True Then
            PGrid.Rows(RowIndex).ErrorText = "Error: " & ERROR_DESC
        Else
            PGrid.Rows(RowIndex).ErrorText = ""
        End If

        If BOOL_ERROR = True Then
            PGrid.Rows(RowIndex).ErrorText = "Error: " & ERROR_DESC
        Else
            PGrid.Rows(RowIndex).ErrorText = ""
        End If
    End Sub
    ''' <summary>
    ''' Maps a value to a stepped result by band: 1 to 6 gives 0.5, 6.01 to 12 gives 1, then 1.5, 2,
    ''' 2.5 (24.01 to 28), 3 (28.01 to 36), and whole steps per 12 up to 8 at 96. A value outside
    ''' every band, such as 100, 0.5 or 6.005, returns Xv / 12, so 100 gives about 8.333.
    ''' </summary>
    Function Inch_Feet_CalCulation(ByVal Xv As Decimal) As Decimal
        If Xv <= 6 And Xv >= 1 Then
            Xv = 0.5 : Return Xv
        End If
        If Xv <= 12 And Xv >= 6.01 Then
            Xv = 1.0 : Return Xv
        End If
        If Xv <= 18 And Xv >= 12.01 Then
            Xv = 1.5 : Return Xv
        End If
        If Xv <= 24 And Xv >= 18.01 Then
            Xv = 2 : Return Xv
        End If
        If Xv <= 28 And Xv >= 24.01 Then
            Xv = 2.5 : Return Xv
        End If
        If Xv <= 36 And Xv >= 28.01 Then
            Xv = 3 : Return Xv
        End If
        If Xv <= 48 And Xv >= 36.01 Then
            Xv = 4 : Return Xv
        End If
        If Xv <= 60 And Xv >= 48.01 Then
            Xv = 5 : Return Xv
        End If
        If Xv <= 72 And Xv >= 60.01 Then
            Xv = 6 : Return Xv
        End If
        If Xv <= 84 And Xv >= 72.01 Then
            Xv = 7 : Return Xv
        End If
        If Xv <= 96 And Xv >= 84.01 Then
            Xv = 8 : Return Xv
        End If
        Return Xv / 12
    End Function
    ''' <summary>
    ''' Saves and restores a cell's value around an edit, only for columns whose DataPropertyName
    ''' reads as 1 through Val. Tag "B" copies the value into the cell's ToolTipText. Tag "E" puts
    ''' that saved value back when the edited value reads as 0, or writes 0 if nothing non-zero was
    ''' saved, so 25 erased to empty returns to 25.
    ''' </summary>
    Sub Clear_Un_Releted_GridValue(ByVal I As Integer, ByVal J As Integer, ByVal Tag As String)

        If Tag = "B" Then
            If Val(PGrid.Columns(J).DataPropertyName) = 1 Then
                PGrid.Rows(I).Cells(J).ToolTipText = PGrid.Rows(I).Cells(J).Value
            End If
        ElseIf Tag = "E" Then
            ' A Quantity left at 0 on a row with a free quantity is kept, matching the rule in
            ' Check_Error_Grid that accepts such a line.
            If PGrid.Columns(J).Name = Quantity.Name Then
                If Not Val(PGrid.Rows(I).Cells(FreeProductQty.Name).Value) = 0 Then Exit Sub
            End If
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
    ''' Recalculates the amounts of the current row only, taken from PGrid.CurrentCell. When the
    ''' edited column is NetAmount, the row is worked backwards from the net; otherwise it is worked
    ''' forwards from Purchaserate. Each Try swallows errors, so a failure partway, such as a zero
    ''' base quantity in the division, leaves the cells already written as they are.
    ''' </summary>
    Public Sub RowSummationsCELLEND()
        Dim RowIndex As Integer
        Dim RowDiscount As Decimal = 0D
        Dim RowTaxAmount As Decimal = 0D
        Dim NETAMT As Decimal = 0D
        Dim TaxPercent As Decimal = 0D
        Dim Baseunqty As Decimal = 0D
        Dim BasepurchaseRate As Decimal = 0D
        Dim DiscountPercent As Decimal = 0D
        Dim RowGross As Decimal = 0D
        Try
            RowIndex = PGrid.CurrentCell.RowIndex
            ' A non-zero FreeProductQty Tag acts as a multiplier on Quantity: Tag 0.5 with
            ' Quantity 10 sets the free quantity to 5.
            If Not Val(PGrid.Rows(RowIndex).Cells(FreeProductQty.Name).Tag) = 0 Then PGrid.Rows(RowIndex).Cells(FreeProductQty.Name).Value = Val(PGrid.Rows(RowIndex).Cells(FreeProductQty.Name).Tag) * Val(PGrid.Rows(RowIndex).Cells(Quantity.Name).Value)
        Catch ex As Exception
        End Try
        If PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name.ToUpper = "NETAMOUNT" Then
            Try
                ' Backward pass, with the TaxAmount Tag as the tax percent. A net of 118 at 18%
                ' gives tax 18; with a 10% discount, the 100 before tax adds 100*10/90 = 11.111 of
                ' discount, so gross is 118 + 11.111 - 18 = 111.111. Running the forward branch on
                ' that gross gives back 118.
                NETAMT = Val(PGrid.CurrentRow.Cells("NetAmount").Value) 'netamount from detailsform
                TaxPercent = Val(PGrid.CurrentRow.Cells("TaxAmount").Tag)
                RowTaxAmount = NETAMT * TaxPercent / (100 + TaxPercent)
                DiscountPercent = Val(PGrid.Rows(PGrid.CurrentRow.Index).Cells("DiscountRate").Value)
                RowDiscount = NETAMT - RowTaxAmount
                RowDiscount = RowDiscount * DiscountPercent / (100 - DiscountPercent)
                RowGross = NETAMT + RowDiscount - RowTaxAmount
                PGrid.CurrentRow.Cells("GROSS").Value = RowGross
                PGrid.CurrentRow.Cells("TAXAmount").Value = Decimal.Round(RowTaxAmount, 3)
                PGrid.CurrentRow.Cells("DiscountAmount").Value = RowDiscount
                ' UnitQty is Quantity times the unit factor held in UnitQty's Tag. Rows with Tag 1
                ' then use it as the base quantity that divides the gross into a per-unit rate.
                PGrid.CurrentRow.Cells("UnitQty").Value = PGrid.CurrentRow.Cells("Quantity").Value * PGrid.CurrentRow.Cells("UnitQty").Tag

                If PGrid.CurrentRow.Tag = 1 Then
                    Baseunqty = Val(PGrid.CurrentRow.Cells("UnitQty").Value)
                Else : Baseunqty = Val(PGrid.CurrentRow.Cells("Quantity").Value)
                End If
                BasepurchaseRate = RowGross / Baseunqty
                PGrid.CurrentRow.Cells("Purchaserate").Value = BasepurchaseRate
            Catch ex As Exception
            End Try
        Else
            Try
                Dim unitqty As Decimal = 0D
                ' Forward pass: gross is base quantity times rate, discount is a percent of gross,
                ' tax is a percent of gross minus discount, and net is gross plus tax minus
                ' discount. A rate of 10, quantity 5, 10% discount and 18% tax give gross 50,
                ' discount 5, tax 8.1 and net 53.1.
                BasepurchaseRate = Val(PGrid.CurrentRow.Cells("Purchaserate").Value)
                PGrid.CurrentRow.Cells("UnitQty").Value = PGrid.CurrentRow.Cells("Quantity").Value * PGrid.CurrentRow.Cells("UnitQty").Tag

                unitqty = Val(PGrid.CurrentRow.Cells("UnitQty").Value)

                If PGrid.CurrentRow.Tag = 1 Then
                    Baseunqty = Val(PGrid.CurrentRow.Cells("UnitQty").Value)
                Else : Baseunqty = Val(PGrid.CurrentRow.Cells("Quantity").Value)
                End If
                BasepurchaseRate = Baseunqty * BasepurchaseRate

                DiscountPercent = Val(PGrid.Rows(PGrid.CurrentRow.Index).Cells("DiscountRate").Value)
                RowDiscount = DiscountPercent / 100 * BasepurchaseRate
                PGrid.Rows(PGrid.CurrentRow.Index).Cells("DiscountAmount").Value = RowDiscount

                RowTaxAmount = Val(PGrid.CurrentRow.Cells("TAXAmount").Tag) / 100 * (BasepurchaseRate - RowDiscount)
                PGrid.CurrentRow.Cells("TAXAmount").Value = Val(PGrid.CurrentRow.Cells("TAXAmount").Tag) / 100 * (BasepurchaseRate - RowDiscount)
                PGrid.CurrentRow.Cells("GROSS").Value = BasepurchaseRate
                NETAMT = (BasepurchaseRate + RowTaxAmount) - (RowDiscount)
                PGrid.Rows(PGrid.CurrentRow.Index).Cells("NetAmount").Value = NETAMT
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Totals the rows into the labels, then derives the invoice discount, the invoice amount and
    ''' the rounded invoice value. An actionFrom of "view" keeps the stored discount percentage
    ''' instead of recomputing it from the displayed amount.
    ''' </summary>
    Public Sub Summations(Optional ByVal actionFrom As String = "")
        Dim DiscAmount As Double
        Dim TaxAmount As Decimal
        Dim total As Double
        Dim GrossTotal As Double
        Dim salesamount As Decimal
        Dim BaseQty As Decimal
        Dim QtyValue As Decimal
        Dim Weight As Decimal
        Dim UnitQtyTotal As Decimal
        Dim FreeQtyTotal As Double
        Dim pw3 As Decimal
        Try


            TaxAmount = 0
            GrossTotal = 0
            total = 0
            salesamount = 0
            BaseQty = 0
            DiscAmount = 0
            QtyValue = 0
            Weight = 0

            ' RowCount - 2 stops before the last row, the grid's empty new-entry row. An exception
            ' inside a row skips the rest of that row's sums, but sums already added for that row
            ' stay.
            For i As Integer = 0 To PGrid.RowCount - 2
                Try
                    GrossTotal = GrossTotal + Val(PGrid.Rows(i).Cells("Gross").Value)
                    ' Base quantity follows the same row Tag rule as RowSummationsCELLEND: UnitQty
                    ' for Tag 1, Quantity otherwise.
                    If PGrid.Rows(i).Tag = 1 Then
                        BaseQty = BaseQty + Val(PGrid.Rows(i).Cells("UnitQty").Value)
                    Else : BaseQty = BaseQty + Val(PGrid.Rows(i).Cells("Quantity").Value)
                    End If




                    ' An empty weight is written back into the cell as 0 before summing.
                    If IsDBNull(PGrid.Rows(i).Cells("weight").Value) Then PGrid.Rows(i).Cells("weight").Value = 0
                    If PGrid.Rows(i).Cells("weight").Value Is Nothing Then PGrid.Rows(i).Cells("weight").Value = 0
                    Weight = Weight + Val(PGrid.Rows(i).Cells("weight").Value)


                    UnitQtyTotal = UnitQtyTotal + Val(PGrid.Rows(i).Cells("UnitQty").Value) 'for Pw

                    If IsDBNull(PGrid.Rows(i).Cells("FreeProductQty").Value) Then
                        FreeQtyTotal = FreeQtyTotal + 0
                    Else : FreeQtyTotal = FreeQtyTotal + Val(PGrid.Rows(i).Cells("FreeProductQty").Value)
                    End If

                    pw3 = Val(PGrid.Rows(i).Cells("Quantity").Value) * Val(PGrid.Rows(i).Cells("Mrprate").Value)

                    QtyValue = QtyValue + pw3


                    DiscAmount = DiscAmount + Val(PGrid.Rows(i).Cells("DiscountAmount").Value)
                    TaxAmount = TaxAmount + Val(PGrid.Rows(i).Cells("TaxAmount").Value)
                    total = total + Val(PGrid.Rows(i).Cells("NetAmount").Value)
                    salesamount = salesamount + Val(PGrid.Rows(i).Cells("PurchaseRate").Value) * Val(PGrid.Rows(i).Cells("Quantity").Value)
                Catch ex As Exception
                End Try
            Next
            Dim InvoiceDiscountPercent As New Decimal
            ' The Tag holds the invoice discount percentage; any failure reading it counts as 0.
            Try : InvoiceDiscountPercent = Val(LDiscount_II.Tag) ' in currency displaying invoice disc, but in db the percentage will save, if the txt is saving in currency, then the percentage will lost, hence xtra field using tag for % 
            Catch EX As Exception : InvoiceDiscountPercent = 0D
            End Try

            LTax.Text = TaxAmount
            UnitqtyLBL.Text = UnitQtyTotal
            LQty.Text = BaseQty
            LFreeQty.Text = FreeQtyTotal
            LGross.Text = GrossTotal
            LDiscount.Text = Math.Round(DiscAmount, 2)
            LNetAmount.Text = total
            Try
                ' In "%" mode the amount follows the percent: a total of 200 at 5% shows 10.00.
                ' Otherwise the typed amount sets the percent (10 of 200 stores 5) and is shown
                ' again, rounded, from that percent. In view mode the stored percent drives the
                ' amount, so a changed total rescales it.
                If LDiscount_II.AccessibleName = "%" Then
                    LDiscount_II.Text = Math.Round(total * Decimal.Divide(InvoiceDiscountPercent, 100), 2)
                Else
                    If Not actionFrom.ToLower = "view" Then LDiscount_II.Tag = Val(LDiscount_II.Text) / Val(total) * 100
                    InvoiceDiscountPercent = Val(LDiscount_II.Tag)
                    LDiscount_II.Text = Math.Round(total * Decimal.Divide(InvoiceDiscountPercent, 100), 2)
                End If
            Catch ex As Exception

            End Try


            ' The invoice amount is net minus invoice discount plus NetchargeLBL, at two decimals.
            ' The invoice value rounds that to whole units away from zero, so 195.50 becomes 196.
            LInvoiceamount.Text = Math.Round(Val(LNetAmount.Text) - Val(LDiscount_II.Text) + Val(NetchargeLBL.Text), 2)
            Dim LIV As Double = Val(LInvoiceamount.Text)
            LInvoicevalue.Text = Math.Round(LIV, 0, MidpointRounding.AwayFromZero)
        Catch ex As Exception
        Finally

        End Try

    End Sub
End Class

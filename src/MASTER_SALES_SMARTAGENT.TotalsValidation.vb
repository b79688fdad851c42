' Computes line values for each sales-grid row, rolls them up into invoice totals shown in labels,
' and checks rows for input errors. RowSummationsCELLEND works on the current row only. When
' NetAmount was edited it works backwards to gross, tax, discount and rate; otherwise it works
' forwards from rate and quantity to net. Summations then sums the stored cell values of the rows,
' applies the invoice-level discount held on LDiscount_II and adds the net charge.
' Check_Error_Grid and Clear_Un_Releted_GridValue rely on cell Tag, ToolTipText and ErrorText to
' carry IDs, saved values and error states between events.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Math


Partial Public Class MASTER_SALES_SMARTAGENT
    Inherits System.Windows.Forms.Form

#Region " VARIABLES "
#End Region

#Region " CONTROLS "
    ''' <summary>
    ''' Display targets for Summations, which writes each total into the Text of these labels.
    ''' </summary>
    Private WithEvents UnitqtyLBL As System.Windows.Forms.Label
    Private WithEvents LQty As System.Windows.Forms.Label
    Private WithEvents LDiscount As System.Windows.Forms.Label
    Private WithEvents LTax As System.Windows.Forms.Label
    Private WithEvents LFreeQty As System.Windows.Forms.Label
    Private WithEvents LGross As System.Windows.Forms.Label
    Private WithEvents LNetAmount As System.Windows.Forms.Label
    ''' <summary>
    ''' Text holds the invoice discount amount and Tag holds the same discount as a percent;
    ''' AccessibleName "%" makes the percent the driving value.
    ''' </summary>
    Private WithEvents LDiscount_II As System.Windows.Forms.Label
    ''' <summary>
    ''' Summations reads its Text as an extra charge added after the invoice discount.
    ''' </summary>
    Private WithEvents NetchargeLBL As System.Windows.Forms.Label
    Private WithEvents LInvoiceamount As System.Windows.Forms.Label
    Private WithEvents LInvoicevalue As System.Windows.Forms.Label
#End Region

#Region "Item Summations"
    ''' <summary>
    ''' Recomputes the current row's derived cells after an edit; Summations reads the values it
    ''' stores to build the invoice totals.
    ''' </summary>
    Sub RowSummationsCELLEND()
        Dim DLine As Decimal = 0
        Dim ItemLine As Decimal = 0
        Dim BaseRate As Decimal = 0
        Dim Qty As Decimal = 0
        Dim UnitQty As Decimal = 0
        Dim CurrentTax As Decimal = 0
        Dim NetAmount As Decimal = 0
        Dim DisRate As Decimal = 0
        Dim discount As Decimal = 0
        Try
            Dim i As Integer
            i = PGrid.CurrentCell.RowIndex
            ' The FreeProductQty tag acts as free units per sold unit, so the free quantity scales
            ' with Quantity; the Try covers a missing current cell.
            If Val(PGrid.Rows(i).Cells(FreeProductQty.Name).Tag) <> 0 Then
                PGrid.Rows(i).Cells(FreeProductQty.Name).Value = Val(PGrid.Rows(i).Cells(FreeProductQty.Name).Tag) * Val(PGrid.Rows(i).Cells(Quantity.Name).Value)
            End If
        Catch ex As Exception
        End Try
        ' Editing NetAmount reverses the forward calculation below, so gross, tax, discount and
        ' rate are derived from the typed net.
        If PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name.ToUpper = "NETAMOUNT" Then
            Try
                NetAmount = Val(PGrid.CurrentRow.Cells("NetAmount").Value)
                CurrentTax = Val(PGrid.CurrentRow.Cells("TaxAmount").Tag)
                ' Extracts the tax already inside a tax-inclusive net, e.g. net 118 at 18% gives
                ' 118*18/118 = 18.
                DLine = NetAmount * CurrentTax / (100 + CurrentTax)
                DisRate = Val(PGrid.Rows(PGrid.CurrentRow.Index).Cells("DiscountRate").Value)
                ' Discount is a percent of gross, so it is recovered from the taxable value:
                ' (118-18)*10/90 = 11.111 at 10%, giving gross 118+11.111-18 = 111.111.
                discount = (NetAmount - DLine) * DisRate / (100 - DisRate)
                ItemLine = NetAmount + discount - DLine
                PGrid.CurrentRow.Cells("GROSS").Value = ItemLine
                PGrid.CurrentRow.Cells("TAXAmount").Value = Round(DLine, 3)
                PGrid.CurrentRow.Cells("DiscountAmount").Value = discount
                ' The UnitQty tag is used as a multiplier on Quantity.
                PGrid.CurrentRow.Cells("UnitQty").Value = PGrid.CurrentRow.Cells("Quantity").Value * PGrid.CurrentRow.Cells("UnitQty").Tag
                ' Rows tagged 1 are priced per UnitQty rather than per Quantity.
                If PGrid.CurrentRow.Tag = 1 Then
                    Qty = Val(PGrid.CurrentRow.Cells("UnitQty").Value)
                Else
                    Qty = Val(PGrid.CurrentRow.Cells("Quantity").Value)
                End If
                ' A zero quantity makes this Decimal division throw, which the Catch absorbs, so
                ' Purchaserate keeps its old value while the cells above are already updated.
                BaseRate = ItemLine / Qty
                PGrid.CurrentRow.Cells("Purchaserate").Value = BaseRate
            Catch ex As Exception
            End Try
        Else
            Try
                BaseRate = Val(PGrid.CurrentRow.Cells("Purchaserate").Value)
                PGrid.CurrentRow.Cells("UnitQty").Value = PGrid.CurrentRow.Cells("Quantity").Value * PGrid.CurrentRow.Cells("UnitQty").Tag
                UnitQty = Val(PGrid.CurrentRow.Cells("UnitQty").Value)
                If PGrid.CurrentRow.Tag = 1 Then
                    Qty = Val(PGrid.CurrentRow.Cells("UnitQty").Value)
                Else
                    Qty = Val(PGrid.CurrentRow.Cells("Quantity").Value)
                End If
                ' Forward path example: rate 50, qty 2 gives gross 100; 10% discount is 10; 18%
                ' tax on 90 is 16.2; net = 100+16.2-10 = 106.2.
                ItemLine = Qty * BaseRate
                DisRate = Val(PGrid.Rows(PGrid.CurrentRow.Index).Cells("DiscountRate").Value)
                discount = (DisRate / 100) * ItemLine
                PGrid.Rows(PGrid.CurrentRow.Index).Cells("DiscountAmount").Value = discount
                DLine = Val(PGrid.CurrentRow.Cells("TAXAmount").Tag) / 100 * (ItemLine - discount)
                PGrid.CurrentRow.Cells("TAXAmount").Value = Val(PGrid.CurrentRow.Cells("TAXAmount").Tag) / 100 * (ItemLine - discount)
                PGrid.CurrentRow.Cells("GROSS").Value = ItemLine
                NetAmount = ItemLine + DLine - discount
                PGrid.Rows(PGrid.CurrentRow.Index).Cells("NetAmount").Value = NetAmount
            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region

#Region "Suumation"
    ''' <summary>
    ''' Totals the grid into the labels and derives the invoice amount; pass "view" so a discount
    ''' loaded for display keeps its stored percent.
    ''' </summary>
    Sub Summations(Optional ByVal actionFrom As String = "")
        Dim DiscountTotal As Double = 0
        Dim Gross As Double = 0
        Dim TaxTotal As Decimal = 0
        Dim NetTotal As Double = 0
        Dim QuantityTotal As Decimal = 0
        Dim PurchaseTotal As Decimal = 0
        Dim UnitQtyTotal As Decimal = 0
        Dim FreeQtyTotal As Double = 0
        Dim MRPAmount As Decimal = 0
        Dim WeightTotal As Decimal = 0
        Dim UnitQTYSUM As Decimal = 0
        Dim DiscountRate As Decimal = 0
        Try
            Dim I As Integer
            ' Stops one row short of RowCount, leaving the last grid row out of the totals.
            For I = 0 To PGrid.RowCount - 2
                ' Each row has its own Try, so a failing row adds only the sums reached before the
                ' error and the loop continues.
                Try
                    Gross = Gross + Val(PGrid.Rows(I).Cells("Gross").Value)
                    If PGrid.Rows(I).Tag = 1 Then
                        QuantityTotal = QuantityTotal + Val(PGrid.Rows(I).Cells("UnitQty").Value)
                    Else
                        QuantityTotal = QuantityTotal + Val(PGrid.Rows(I).Cells("Quantity").Value)
                    End If
                    ' Empty weights are written back to the grid as 0, so later reads of the cell
                    ' get a number.
                    If IsDBNull(PGrid.Rows(I).Cells("weight").Value) Then
                        PGrid.Rows(I).Cells("weight").Value = 0
                    End If
                    If PGrid.Rows(I).Cells("weight").Value Is Nothing Then
                        PGrid.Rows(I).Cells("weight").Value = 0
                    End If
                    WeightTotal = WeightTotal + Val(PGrid.Rows(I).Cells("weight").Value)
                    UnitQTYSUM = UnitQTYSUM + Val(PGrid.Rows(I).Cells("UnitQty").Value)
                    If IsDBNull(PGrid.Rows(I).Cells("FreeProductQty").Value) Then
                        FreeQtyTotal += 0
                    Else
                        FreeQtyTotal += Val(PGrid.Rows(I).Cells("FreeProductQty").Value)
                    End If
                    MRPAmount += CDec(Val(PGrid.Rows(I).Cells("Quantity").Value) * Val(PGrid.Rows(I).Cells("Mrprate").Value))
                    DiscountTotal += Val(PGrid.Rows(I).Cells("DiscountAmount").Value)
                    TaxTotal = TaxTotal + Val(PGrid.Rows(I).Cells("TaxAmount").Value)
                    NetTotal += Val(PGrid.Rows(I).Cells("NetAmount").Value)
                    PurchaseTotal += Val(PGrid.Rows(I).Cells("PurchaseRate").Value) * Val(PGrid.Rows(I).Cells("Quantity").Value)
                Catch ex As Exception
                End Try
            Next
            Dim InvoiceDiscountPercent As Decimal = 0
            Try
                ' The invoice discount percent is read from the label Tag before the mode check
                ' below, and may be replaced there.
                InvoiceDiscountPercent = Val(LDiscount_II.Tag)
            Catch ex As Exception
                InvoiceDiscountPercent = 0
            End Try
            Dim grossValue As Object = Gross
            LTax.Text = TaxTotal
            UnitqtyLBL.Text = UnitQTYSUM
            LQty.Text = QuantityTotal
            LFreeQty.Text = FreeQtyTotal
            LGross.Text = grossValue
            LDiscount.Text = Math.Round(DiscountTotal, 2)
            LNetAmount.Text = NetTotal
            Try
                ' In percent mode the amount is recomputed from the percent whenever NetTotal
                ' changes.
                If LDiscount_II.AccessibleName = "%" Then
                    LDiscount_II.Text = Math.Round(NetTotal * (InvoiceDiscountPercent / 100), 2)
                Else
                    ' In amount mode the typed amount becomes a percent of NetTotal, e.g. 10 on
                    ' 200 gives 5; the amount is then rebuilt from that percent, rounded to 2
                    ' places.
                    If actionFrom.ToLower <> "view" Then LDiscount_II.Tag = Val(LDiscount_II.Text) / Val(NetTotal) * 100
                    InvoiceDiscountPercent = Val(LDiscount_II.Tag)
                    LDiscount_II.Text = Math.Round(NetTotal * (InvoiceDiscountPercent / 100), 2)
                End If
            Catch ex As Exception
            End Try
            ' Invoice amount = net total minus invoice discount plus net charge, rounded to 2
            ' decimals.
            LInvoiceamount.Text = Math.Round(Val(LNetAmount.Text) - Val(LDiscount_II.Text) + Val(NetchargeLBL.Text), 2)
            Dim invoiceValue As Double = Val(LInvoiceamount.Text)
            ' The invoice value is rounded to a whole number with midpoints away from zero, so
            ' 106.5 becomes 107.
            LInvoicevalue.Text = Math.Round(invoiceValue, 0, MidpointRounding.AwayFromZero)
            Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
 

#End Region

#Region "Error Find on save pressed time and Empty Row"
    ''' <summary>
    ''' Sets ErrorText on each checked cell and a combined row message such as "Error:
    ''' Qty;Product;"; cells that pass have their ErrorText cleared.
    ''' </summary>
    Sub Check_Error_Grid(ByVal RowIndex As Integer)
        Dim FoundError As Boolean = False
        Dim ErrMsg As String = ""
        ' The grid's new-entry row is not validated.
        If RowIndex = PGrid.NewRowIndex Then
        Else
            ' A zero quantity is accepted only when the row carries free quantity.
            If Val(PGrid.Rows(RowIndex).Cells("Quantity").Value) = 0 Then
                If Val(PGrid.Rows(RowIndex).Cells("FreeProductQty").Value) = 0 Then
                    PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = "Invalid Quantity"
                    ErrMsg = "Qty;"
                    FoundError = True
                Else
                    PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
                End If
            Else
                PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
            End If
            ' Product, Unit and similar lookups need both display text and a nonzero ID in the
            ' cell Tag.
            If Val(PGrid.Rows(RowIndex).Cells("Product").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Product").Value = "" Then
                PGrid.Rows(RowIndex).Cells("Product").ErrorText = "Invalid Product"
                ErrMsg = ErrMsg & "Product;"
                FoundError = True
            Else
                PGrid.Rows(RowIndex).Cells("Product").ErrorText = ""
            End If
            ' Only rows tagged 1 need a real batch; all other rows get batch "BASE".
            If Val(PGrid.Rows(RowIndex).Tag) = 1 Then
                If Convert.ToString(PGrid.Rows(RowIndex).Cells("BatchNO").Value) = "" Or Val(PGrid.Rows(RowIndex).Cells("BatchNO").Tag) = 0 Then
                    PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = "Invalid BatchNO"
                    ErrMsg = ErrMsg & "BatchNO;"
                    FoundError = True
                Else
                    PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = ""
                End If
            Else
                PGrid.Rows(RowIndex).Cells("BatchNO").Value = "BASE"
                PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = ""
            End If
            If Val(PGrid.Rows(RowIndex).Cells("Unit").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Unit").Value = "" Then
                PGrid.Rows(RowIndex).Cells("Unit").ErrorText = "Invalid Unit"
                ErrMsg = ErrMsg & "Unit;"
                FoundError = True
            Else
                PGrid.Rows(RowIndex).Cells("Unit").ErrorText = ""
            End If
            Try
                ' OrElse makes a DBNull tag count as invalid before Val or the text comparison
                ' sees it.
                If IsDBNull(PGrid.Rows(RowIndex).Cells("Tax").Tag) OrElse (Val(PGrid.Rows(RowIndex).Cells("Tax").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Tax").Value = "") Then
                    PGrid.Rows(RowIndex).Cells("Tax").ErrorText = "Invalid Tax"
                    ErrMsg = ErrMsg & "Tax;"
                    FoundError = True
                Else
                    PGrid.Rows(RowIndex).Cells("Tax").ErrorText = ""
                End If
            Catch ex As Exception
            End Try
            If Val(PGrid.Rows(RowIndex).Cells("Salesrate").Value) < 0 Then
                PGrid.Rows(RowIndex).Cells("Salesrate").ErrorText = "Invalid " & PGrid.Columns("Salesrate").HeaderText
                ErrMsg = ErrMsg & PGrid.Columns("Salesrate").HeaderText & ";"
                FoundError = True
            Else
                PGrid.Rows(RowIndex).Cells("Salesrate").ErrorText = ""
            End If
            ' With the Petrolbunk option, fuel and power products must name a salesman.
            If MAINFORM.GENERAL_OPTIONS_1("Petrolbunk") = 1 Then
                Dim P_PROD As String = Convert.ToString(PGrid.Rows(RowIndex).Cells("Product").Value).ToLower
                If P_PROD = "petrol" Or P_PROD = "diesel" Or P_PROD = "power" Then
                    If Val(PGrid.Rows(RowIndex).Cells("Salesman").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Salesman").Value = "" Then
                        PGrid.Rows(RowIndex).Cells("Salesman").ErrorText = "Invalid " & PGrid.Columns("Salesman").HeaderText
                        ErrMsg = ErrMsg & PGrid.Columns("Salesman").HeaderText & ";"
                        FoundError = True
                    Else
                        PGrid.Rows(RowIndex).Cells("Salesman").ErrorText = ""
                    End If
                End If
            End If
            ' When negative stock is disallowed, quantity may not exceed BALANCEQTY.
            If MAINFORM.GENERAL_OPTIONS_1("NEGATIVESTOCK") = "NOT ALLOW" Then
                If Val(PGrid.Rows(RowIndex).Cells("BALANCEQTY").Value) < Val(PGrid.Rows(RowIndex).Cells("Quantity").Value) Then
                    ErrMsg = ErrMsg & PGrid.Columns("Quantity").HeaderText & ";"
                    PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = "Negative Stock"
                    FoundError = True
                ElseIf PGrid.Rows(RowIndex).Cells("Quantity").ErrorText <> "Invalid Quantity" Then
                    PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
                End If
            End If
            If FoundError Then
                PGrid.Rows(RowIndex).ErrorText = "Error: " & ErrMsg
            Else
                PGrid.Rows(RowIndex).ErrorText = ""
            End If
            If FoundError Then
                PGrid.Rows(RowIndex).ErrorText = "Error: " & ErrMsg
            Else
                PGrid.Rows(RowIndex).ErrorText = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' "B" at edit start saves the cell value in ToolTipText; "E" restores that value if the cell
    ''' is left zero. Only columns whose DataPropertyName evaluates to 1 take part.
    ''' </summary>
    Sub Clear_Un_Releted_GridValue(ByVal I As Integer, ByVal J As Integer, ByVal Tag As String)
        If Tag = "B" Then
            If Val(PGrid.Columns(J).DataPropertyName) = 1 Then
                PGrid.Rows(I).Cells(J).ToolTipText = PGrid.Rows(I).Cells(J).Value
            End If
        ElseIf Tag = "E" Then
            ' A zero quantity is left alone when free quantity exists, since Check_Error_Grid
            ' allows that case.
            If PGrid.Columns(J).Name = Quantity.Name Then
                If Val(PGrid.Rows(I).Cells(FreeProductQty.Name).Value) <> 0 Then
                    Exit Sub
                End If
            End If
            If Val(PGrid.Columns(J).DataPropertyName) = 1 Then
                ' Example: a cell held 5 at begin edit and was cleared; Val gives 0, the tooltip
                ' holds 5, so 5 is restored.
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
    ''' Saves the value of opted-in cells as the grid enters edit mode, so the "E" pass can restore
    ''' it.
    ''' </summary>
    Private Sub PGrid_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles PGrid.CellBeginEdit
        Clear_Un_Releted_GridValue(e.RowIndex, e.ColumnIndex, "B")
    End Sub
#End Region

 
 
End Class

' Totals the sales grid into the form's summary labels and validates single grid rows. Summations
' reads every row above the grid's last one and adds up quantity, gross, discount, tax, net and
' free quantity into labels. It then works out the bill discount, which is held in LDiscount_II's
' Tag as a percentage, and from that the invoice amount and its whole-number value.
' Check_Error_Grid sets cell and row error text for one row, using shop options from
' MAINFORM.GENERAL_OPTIONS_1. Clear_Un_Releted_GridValue saves a cell's value into its tooltip
' when an edit begins ("B") and restores it ("E") when the edit leaves zero.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class MASTER_SALES_RETAIL
    Inherits System.Windows.Forms.Form

    Private WithEvents UnitqtyLBL As System.Windows.Forms.Label
    Private WithEvents LQty As System.Windows.Forms.Label
    Private WithEvents LDiscount As System.Windows.Forms.Label
    Private WithEvents LTax As System.Windows.Forms.Label
    Private WithEvents LFreeQty As System.Windows.Forms.Label
    Private WithEvents LGross As System.Windows.Forms.Label
    Private WithEvents LNetAmount As System.Windows.Forms.Label
    ''' <summary>
    ''' Besides its text, LDiscount_II carries the bill discount percentage in Tag and the discount
    ''' mode in AccessibleName ("%" means percent), and Summations reads both.
    ''' </summary>
    Private WithEvents LDiscount_II As System.Windows.Forms.Label
    Private WithEvents NetchargeLBL As System.Windows.Forms.Label
    Private WithEvents LInvoiceamount As System.Windows.Forms.Label
    Private WithEvents LInvoicevalue As System.Windows.Forms.Label

    ''' <summary>
    ''' actionFrom matters only when it equals "view", in any letter case. In that case, amount mode
    ''' keeps the stored percentage instead of rebuilding it from the typed amount.
    ''' </summary>
    Public Sub Summations(Optional ByVal actionFrom As String = "")
        ' The locals hold the grid totals; the total labels below are reached through Me.
        Dim TotalGross As Double = 0
        Dim TotalDiscount As Double = 0
        Dim TotalTax As Decimal = 0
        Dim TotalNet As Double = 0
        Dim TotalFreeQty As Double = 0
        Dim LWeight As Decimal = 0
        Dim LPurchasecost As Decimal = 0
        Dim TotalQty As Decimal
        Dim UnitQtyLoc As Decimal
        Dim Total As Decimal
        Total = 0
        Try
            ' The loop stops one row short of RowCount, so the grid's last row never counts. An
            ' empty grid, or one with a single row, leaves every total at zero.
            For RowIndex As Integer = 0 To PGrid.RowCount - 2
                ' A failing cell ends the work on that row only. Any sums already added from that
                ' row stay in the totals.
                Try
                    TotalGross += Val(PGrid.Rows(RowIndex).Cells("Gross").Value)
                    ' Rows tagged 1 count UnitQty toward the quantity total and all other rows
                    ' count Quantity. Check_Error_Grid uses the same tag to decide whether a batch
                    ' is required.
                    If PGrid.Rows(RowIndex).Tag = 1 Then
                        TotalQty += Val(PGrid.Rows(RowIndex).Cells("UnitQty").Value)
                    Else
                        TotalQty += Val(PGrid.Rows(RowIndex).Cells("Quantity").Value)
                    End If
                    ' Missing weights are written back into the grid as 0, so this routine changes
                    ' the cells as well as reading them.
                    If IsDBNull(PGrid.Rows(RowIndex).Cells("weight").Value) = True Then
                        PGrid.Rows(RowIndex).Cells("weight").Value = 0
                    End If
                    If PGrid.Rows(RowIndex).Cells("weight").Value Is Nothing Then
                        PGrid.Rows(RowIndex).Cells("weight").Value = 0
                    End If
                    LWeight += Val(PGrid.Rows(RowIndex).Cells("weight").Value)
                    UnitQtyLoc += Val(PGrid.Rows(RowIndex).Cells("UnitQty").Value)
                    If IsDBNull(PGrid.Rows(RowIndex).Cells("FreeProductQty").Value) = True Then
                        TotalFreeQty += 0
                    Else
                        TotalFreeQty += Val(PGrid.Rows(RowIndex).Cells("FreeProductQty").Value)
                    End If
                    ' MRP value of the row: for example, 3 units at an Mrprate of 12.5 adds 37.5
                    ' to Total.
                    Dim LGross1 As Decimal = Val(PGrid.Rows(RowIndex).Cells("Quantity").Value) * Val(PGrid.Rows(RowIndex).Cells("Mrprate").Value)
                    Total = Total + LGross1
                    TotalDiscount += Val(PGrid.Rows(RowIndex).Cells("DiscountAmount").Value)
                    TotalTax += Val(PGrid.Rows(RowIndex).Cells("TaxAmount").Value)
                    TotalNet += Val(PGrid.Rows(RowIndex).Cells("NetAmount").Value)
                    LPurchasecost += Val(PGrid.Rows(RowIndex).Cells("PurchaseRate").Value) * Val(PGrid.Rows(RowIndex).Cells("Quantity").Value)
                Catch ex As Exception
                End Try
            Next
            ' Val turns a missing or non-numeric Tag into 0, so the bill discount defaults to
            ' none.
            Dim BillDiscountPercent As Decimal = 0
            Try
                BillDiscountPercent = Val(LDiscount_II.Tag)
            Catch ex As Exception
                BillDiscountPercent = 0
            End Try
            Dim BillAmount1 As Object
            BillAmount1 = TotalGross
            ' The labels receive the unrounded sums. Only the line-discount total is rounded to
            ' two places.
            Me.LTax.Text = TotalTax
            UnitqtyLBL.Text = UnitQtyLoc
            Me.LQty.Text = TotalQty
            Me.LFreeQty.Text = TotalFreeQty
            Me.LGross.Text = BillAmount1
            Me.LDiscount.Text = System.Math.Round(TotalDiscount, 2)
            Me.LNetAmount.Text = TotalNet
            Try
                If Me.LDiscount_II.AccessibleName = "%" Then
                    ' Percent mode: with a net of 1000 and a Tag of 5, the bill discount shown is
                    ' 50.00.
                    Me.LDiscount_II.Text = (System.Math.Round(TotalNet * CDec(BillDiscountPercent / 100), 2))
                Else
                    ' In amount mode the percentage is rebuilt from the typed amount and the
                    ' current net, then the amount is recomputed. A zero net amount makes this
                    ' division meaningless, and any failure here is swallowed. A saved bill's
                    ' percentage (View) is the one VIEWRowAdd read.
                    If actionFrom.ToLower <> "view" Then Me.LDiscount_II.Tag = ((Val(Me.LDiscount_II.Text) / Val(TotalNet)) * 100)
                    BillDiscountPercent = Val(Me.LDiscount_II.Tag)
                    Me.LDiscount_II.Text = (System.Math.Round(TotalNet * CDec(BillDiscountPercent / 100), 2))
                End If
            Catch ex As Exception
            End Try
            ' Invoice amount is net minus bill discount plus the net charge label, so 1000 − 50 +
            ' 25.40 gives 975.4. It relies on the label texts set just above, so those writes must
            ' come first.
            Me.LInvoiceamount.Text = System.Math.Round(Val(Me.LNetAmount.Text) - Val(Me.LDiscount_II.Text) + Val(NetchargeLBL.Text), 2)
            Dim InvoiceAmount As Double = Val(LInvoiceamount.Text)
            ' AwayFromZero rounds 974.5 up to 975, where the default banker's rounding would give
            ' 974.
            LInvoicevalue.Text = System.Math.Round(InvoiceAmount, 0, MidpointRounding.AwayFromZero)
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Each check either sets or clears its own cell's error text, so running this again after an
    ''' edit removes stale errors. Failed field names collect into FailedFields for the row-level
    ''' message.
    ''' </summary>
    Public Sub Check_Error_Grid(ByVal RowIndex As Integer)
        Dim IsError As Boolean = False
        Dim FailedFields As String = ""
        ' The placeholder row for new entries is never validated.
        If RowIndex = PGrid.NewRowIndex Then Exit Sub
        ' A zero quantity is accepted when the row carries a free quantity, for example a row that
        ' is entirely free goods.
        If Val(PGrid.Rows(RowIndex).Cells("Quantity").Value) = 0 Then
            If Val(PGrid.Rows(RowIndex).Cells("FreeProductQty").Value) = 0 Then
                PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = "Invalid Quantity"
                FailedFields = "Qty;"
                IsError = True
            Else
                PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
            End If
        Else
            PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
        End If
        ' Product, Unit and Tax each need both a non-zero Tag and non-empty text to pass.
        If Val(PGrid.Rows(RowIndex).Cells("Product").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Product").Value = "" Then
            PGrid.Rows(RowIndex).Cells("Product").ErrorText = "Invalid Product"
            FailedFields = FailedFields & "Product;"
            IsError = True
        Else
            PGrid.Rows(RowIndex).Cells("Product").ErrorText = ""
        End If
        ' Rows not tagged 1 get their batch forced to "BASE" instead of being checked.
        If Val(PGrid.Rows(RowIndex).Tag) = 1 Then
            If Convert.ToString(PGrid.Rows(RowIndex).Cells("BatchNO").Value) = "" Or Val(PGrid.Rows(RowIndex).Cells("BatchNO").Tag) = 0 Then
                PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = "Invalid BatchNO"
                FailedFields = FailedFields & "BatchNO;"
                IsError = True
            Else
                PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = ""
            End If
        Else
            PGrid.Rows(RowIndex).Cells("BatchNO").Value = "BASE"
            PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = ""
        End If
        If Val(PGrid.Rows(RowIndex).Cells("Unit").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Unit").Value = "" Then
            PGrid.Rows(RowIndex).Cells("Unit").ErrorText = "Invalid Unit"
            FailedFields = FailedFields & "Unit;"
            IsError = True
        Else
            PGrid.Rows(RowIndex).Cells("Unit").ErrorText = ""
        End If
        Try
            ' If the Tax check throws, the cell keeps whatever error text it already had and the
            ' row is not marked as failed.
            If IsDBNull(PGrid.Rows(RowIndex).Cells("Tax").Tag) OrElse (Val(PGrid.Rows(RowIndex).Cells("Tax").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Tax").Value = "") Then
                PGrid.Rows(RowIndex).Cells("Tax").ErrorText = "Invalid Tax"
                FailedFields = FailedFields & "Tax;"
                IsError = True
            Else
                PGrid.Rows(RowIndex).Cells("Tax").ErrorText = ""
            End If
        Catch ex As Exception
        End Try

        ' Only a negative sales rate fails this check; a rate of zero passes.
        If Val(PGrid.Rows(RowIndex).Cells("Salesrate").Value) < 0 Then
            PGrid.Rows(RowIndex).Cells("Salesrate").ErrorText = "Invalid " & PGrid.Columns("Salesrate").HeaderText
            FailedFields &= PGrid.Columns("Salesrate").HeaderText & ";"
            IsError = True
        Else
            PGrid.Rows(RowIndex).Cells("Salesrate").ErrorText = ""
        End If

        ' With the Petrolbunk option on, fuel and power rows must name a salesman.
        If MAINFORM.GENERAL_OPTIONS_1("Petrolbunk") = 1 Then
            Dim Selecteditem As String = Convert.ToString(PGrid.Rows(RowIndex).Cells("Product").Value).ToLower()
            If Selecteditem = "petrol" Or Selecteditem = "diesel" Or Selecteditem = "power" Then
                If Val(PGrid.Rows(RowIndex).Cells("Salesman").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Salesman").Value = "" Then
                    PGrid.Rows(RowIndex).Cells("Salesman").ErrorText = "Invalid " & PGrid.Columns("Salesman").HeaderText
                    FailedFields &= PGrid.Columns("Salesman").HeaderText & ";"
                    IsError = True
                Else
                    PGrid.Rows(RowIndex).Cells("Salesman").ErrorText = ""
                End If
            End If

        End If
        ' This writes the same Quantity cell's error text as the earlier check, but never clears an
        ' "Invalid Quantity" set there. Free quantity is not part of this comparison.
        If MAINFORM.GENERAL_OPTIONS_1("NEGATIVESTOCK") = "NOT ALLOW" Then
            If Val(PGrid.Rows(RowIndex).Cells("BALANCEQTY").Value) < Val(PGrid.Rows(RowIndex).Cells("Quantity").Value) Then
                FailedFields &= PGrid.Columns("Quantity").HeaderText & ";"
                PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = "Negative Stock"
                IsError = True
            ElseIf PGrid.Rows(RowIndex).Cells("Quantity").ErrorText <> "Invalid Quantity" Then
                PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
            End If
        End If
        ' The row message lists every failed field, for example "Error: Qty;Product;Unit;".
        If IsError = True Then
            PGrid.Rows(RowIndex).ErrorText = "Error: " & FailedFields
        Else
            PGrid.Rows(RowIndex).ErrorText = ""
        End If

        If IsError = True Then
            PGrid.Rows(RowIndex).ErrorText = "Error: " & FailedFields
        Else
            PGrid.Rows(RowIndex).ErrorText = ""
        End If
    End Sub

    ''' <summary>
    ''' Only columns whose DataPropertyName evaluates to 1 take part. For example, a cell holding 5
    ''' gets the tooltip "5" at "B"; if the edit leaves it at 0 or blank, "E" puts 5 back. With no
    ''' saved value, the cell is set to 0.
    ''' </summary>
    Public Sub Clear_Un_Releted_GridValue(ByVal I As Integer, ByVal J As Integer, ByVal Tag As String)
        If Tag = "B" Then
            If Val(PGrid.Columns(J).DataPropertyName) = 1 Then
                PGrid.Rows(I).Cells(J).ToolTipText = PGrid.Rows(I).Cells(J).Value
            End If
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
    ''' Saves the cell's current value before editing, so the "E" pass can restore it.
    ''' </summary>
    Private Sub PGrid_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles PGrid.CellBeginEdit
        Clear_Un_Releted_GridValue(e.RowIndex, e.ColumnIndex, "B")
    End Sub
End Class

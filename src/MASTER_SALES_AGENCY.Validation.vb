' Validates and maintains the sales entry form's product grid (PGrid) and its account header.
' Check_Error_Grid checks one row and writes error text on each cell and on the row.
' Check_Relationship later reads those row errors and blocks the save if any remain.
' Clear_Un_Releted_GridValue keeps a numeric cell's value in its tooltip and puts it back if an
' edit leaves zero. Cell and label Tags hold looked-up IDs, where zero or the text "Null" means no
' ID. AssignInfo rewrites missing IDs as "Null" and blank free quantity as 0.
Imports System.Drawing.Printing
Partial Public Class MASTER_SALES_AGENCY
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prefix for the invoice header table name; Clear appends "_Header" to it.
    ''' </summary>
    Public TABLE As String
    ''' <summary>
    ''' Formatted as dd/MM/yy and passed to invoice number generation in Clear.
    ''' </summary>
    Dim DateValue As Date
    ''' <summary>
    ''' Set to True only when FormClosing lets the form close.
    ''' </summary>
    Dim FRMCLOSED As Boolean

    Private WithEvents TInvoice As System.Windows.Forms.Label
    Private WithEvents TAccount As System.Windows.Forms.Label
    Private WithEvents FreeQuantityLBL As System.Windows.Forms.Label
    Private WithEvents LGross As System.Windows.Forms.Label
    Private WithEvents TMessage As System.Windows.Forms.Label
    Public WithEvents Salestype As System.Windows.Forms.Label

#Region "GRID SECTION"
    Friend WithEvents BALANCEQTY As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region

#Region "GRID SECTION"


    ''' <summary>
    ''' Cell Tags hold IDs, so a Tag of 0 means the text was never resolved. Each failed check
    ''' appends its name and ";" to the message, so a row with no quantity and no product ends up
    ''' with the row error "Error: Qty;Product;". The grid's new row is skipped.
    ''' </summary>
    Sub Check_Error_Grid(ByVal RowIndex As Integer)
        Dim RowErrorS, ErrorMSG, ProductName As String
        Dim ERROR_FLAG As Boolean = False
        Dim ERROR_MESSG As String = ""
        If RowIndex = PGrid.NewRowIndex Then Exit Sub

        'Check qty
        If Val(PGrid.Rows(RowIndex).Cells("Quantity").Value) = 0 Then
            ' A zero quantity is allowed when free quantity is given, e.g. Quantity 0 with
            ' FreeProductQty 2 passes.
            If Val(PGrid.Rows(RowIndex).Cells("FreeProductQty").Value) = 0 Then
                PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = "Invalid Quantity"
                ERROR_MESSG = "Qty" & ";"
                ERROR_FLAG = True
            Else
                PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
            End If
        Else
            PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
        End If

        'Check Product
        If (Val(PGrid.Rows(RowIndex).Cells("Product").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Product").Value = "") Then
            PGrid.Rows(RowIndex).Cells("Product").ErrorText = "Invalid Product"
            ERROR_MESSG = ERROR_MESSG & "Product" & ";"
            ERROR_FLAG = True
        Else
            PGrid.Rows(RowIndex).Cells("Product").ErrorText = ""
        End If

        'check batchno
        If Val(PGrid.Rows(RowIndex).Tag) = 1 Then
            ' A row Tag of 1 marks the product as needing a batch, so both the batch text and its
            ' ID are required.
            If Convert.ToString(PGrid.Rows(RowIndex).Cells("BatchNO").Value) = "" Or Val(PGrid.Rows(RowIndex).Cells("BatchNO").Tag) = 0 Then
                PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = "Invalid BatchNO"
                ERROR_MESSG = ERROR_MESSG & "BatchNO" & ";"
                ERROR_FLAG = True
            Else
                PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = ""
            End If
        Else
            ' Products without batch tracking always get the batch "BASE".
            PGrid.Rows(RowIndex).Cells("BatchNO").Value = "BASE"
            PGrid.Rows(RowIndex).Cells("BatchNO").ErrorText = ""
        End If

        'CHECK WEIGHT
        If Val(PGrid.Rows(RowIndex).Cells("Weightscale").Tag) = 1 Then
            ' Weight is required only when the Weightscale cell's Tag is 1, and it must be above
            ' zero.
            If Val(PGrid.Rows(RowIndex).Cells("weight").Value) <= 0 Then
                PGrid.Rows(RowIndex).Cells("weight").ErrorText = "Invalid Unit"
                ERROR_MESSG = ERROR_MESSG & "weight" & ";"
                ERROR_FLAG = True
            Else
                PGrid.Rows(RowIndex).Cells("weight").ErrorText = ""
            End If
        Else
            PGrid.Rows(RowIndex).Cells("weight").ErrorText = ""
        End If

        'check unit
        If Val(PGrid.Rows(RowIndex).Cells("Unit").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Unit").Value = "" Then
            PGrid.Rows(RowIndex).Cells("Unit").ErrorText = "Invalid Unit"
            ERROR_MESSG = ERROR_MESSG & "Unit" & ";"
            ERROR_FLAG = True
        Else
            PGrid.Rows(RowIndex).Cells("Unit").ErrorText = ""
        End If

        'check tax
        Try
            ' OrElse stops at a DBNull tax ID, so the Val and text checks run only on a real
            ' value. Any exception inside this check is caught, and the Tax cell's previous error
            ' text stays.
            If IsDBNull(PGrid.Rows(RowIndex).Cells("Tax").Tag) OrElse (Val(PGrid.Rows(RowIndex).Cells("Tax").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Tax").Value = "") Then
                PGrid.Rows(RowIndex).Cells("Tax").ErrorText = "Invalid Tax"
                ERROR_MESSG = ERROR_MESSG & "Tax" & ";"
                ERROR_FLAG = True
            Else
                PGrid.Rows(RowIndex).Cells("Tax").ErrorText = ""
            End If
        Catch ex As Exception

        End Try


        'check rate
        If Val(PGrid.Rows(RowIndex).Cells("Salesrate").Value) < 0 Then
            ' Only negative rates fail, so a rate of zero is accepted. The message uses the column
            ' header text.
            PGrid.Rows(RowIndex).Cells("Salesrate").ErrorText = "Invalid " & PGrid.Columns("Salesrate").HeaderText
            ERROR_MESSG = ERROR_MESSG & PGrid.Columns("Salesrate").HeaderText & ";"
            ERROR_FLAG = True
        Else
            PGrid.Rows(RowIndex).Cells("Salesrate").ErrorText = ""
        End If


        ' check Salesman
        If MAINFORM.GENERAL_OPTIONS_1("Petrolbunk") = 1 Then
            ' A salesman is required only when the Petrolbunk option is 1 and the product name,
            ' ignoring case, is petrol, diesel or power.
            ProductName = Convert.ToString(PGrid.Rows(RowIndex).Cells("Product").Value).ToLower
            If (ProductName = "petrol" Or ProductName = "diesel" Or ProductName = "power") Then
                If (Val(PGrid.Rows(RowIndex).Cells("Salesman").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Salesman").Value = "") Then
                    PGrid.Rows(RowIndex).Cells("Salesman").ErrorText = "Invalid " & PGrid.Columns("Salesman").HeaderText
                    ERROR_MESSG = ERROR_MESSG & PGrid.Columns("Salesman").HeaderText & ";"
                    ERROR_FLAG = True
                Else
                    PGrid.Rows(RowIndex).Cells("Salesman").ErrorText = ""
                End If
            End If
        End If

        'CHECK NEGATIVE STOCK
        If Not MAINFORM.GENERAL_OPTIONS_1("NEGATIVESTOCK") = "NOT ALLOW" Then
        ElseIf Val(PGrid.Rows(RowIndex).Cells("BALANCEQTY").Value) < Val(PGrid.Rows(RowIndex).Cells("Quantity").Value) Then
            ' Reached only when the NEGATIVESTOCK option is exactly "NOT ALLOW". A balance of 5
            ' against a quantity of 8 gives "Negative Stock".
            ERROR_MESSG = ERROR_MESSG & PGrid.Columns("Quantity").HeaderText & ";"
            PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = "Negative Stock"
            ERROR_FLAG = True
        ElseIf PGrid.Rows(RowIndex).Cells("Quantity").ErrorText <> "Invalid Quantity" Then
            ' Clears the quantity error only if it is not the "Invalid Quantity" error set above,
            ' so a zero quantity stays flagged.
            PGrid.Rows(RowIndex).Cells("Quantity").ErrorText = ""
        End If


        If ERROR_FLAG = True Then

            ' Check_Relationship reads this row-level text to refuse the save.
            PGrid.Rows(RowIndex).ErrorText = "Error: " & ERROR_MESSG
        Else
            PGrid.Rows(RowIndex).ErrorText = ""
        End If

        If ERROR_FLAG = True Then
            PGrid.Rows(RowIndex).ErrorText = "Error: " & ERROR_MESSG
        Else
            PGrid.Rows(RowIndex).ErrorText = ""
        End If
    End Sub

    ''' <summary>
    ''' Works on columns whose DataPropertyName is "1". Tag "B" saves the cell's value in its
    ''' ToolTipText, and Tag "E" restores it when the edit left zero. For example, 12 is saved under
    ''' "B", the user clears the cell, and "E" puts 12 back. With no saved value the cell becomes 0.
    ''' </summary>
    Sub Clear_Un_Releted_GridValue(ByVal I As Integer, ByVal J As Integer, ByVal Tag As String)
        If Tag = "B" Then
            If Val(PGrid.Columns(J).DataPropertyName) = 1 Then PGrid.Rows(I).Cells(J).ToolTipText = PGrid.Rows(I).Cells(J).Value
            Exit Sub
        End If

        If Tag <> "E" Then Exit Sub
        If PGrid.Columns(J).Name = Quantity.Name Then

            If Val(PGrid.Rows(I).Cells(Quantity.Name).Value) = 0 Then
                ' A zero quantity is kept on purpose when the PURCHASEZEROQTY option is 1.
                If MAINFORM.GENERAL_OPTIONS_1("PURCHASEZEROQTY") = 1 Then Exit Sub
            End If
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
    End Sub

    Private Sub CGrid_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles CGrid.RowsAdded
        ' Every add renumbers all header cells from 1, so the numbers stay in sequence.
        For I As Integer = 0 To CGrid.Rows.Count - 1
            CGrid.Rows(I).HeaderCell.Value = (I + 1).ToString
        Next
    End Sub


#End Region

    Private Sub Master_Sales_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The form closes only when the grid has a single row, the one Check_Relationship also
        ' leaves out as not data. Otherwise closing is cancelled and focus returns to the grid.
        If PGrid.RowCount = 1 Then
            FRMCLOSED = True
            Exit Sub
        End If
        e.Cancel = True
        MsgBox("Please data not cleared in " & Me.Text)
        PGrid.Focus()


    End Sub

    Sub Setfont()
        Dim FONT As Font
        Try

            ' The GRIDBODYFONT option must be "name,size,style" with exactly three parts, and the
            ' style is cast from an integer. Any other shape, or a failure while building the
            ' font, leaves the grid fonts unchanged.
            Dim ARR As String() = MAINFORM.GENERAL_OPTIONS_1("GRIDBODYFONT").ToString.Split(",")
            If ARR.Length = 3 Then
                FONT = New System.Drawing.Font(ARR(0), CSng(Val(ARR(1))), CType(CInt(Val(ARR(2))), System.Drawing.FontStyle))
            Else
                FONT = Nothing
            End If
        Catch ex As Exception
            FONT = Nothing
        End Try
        If Not FONT Is Nothing Then
            Me.PGrid.DefaultCellStyle.Font = FONT
            Me.PGrid.RowsDefaultCellStyle.Font = FONT
            ' The lower grid gets the same face one point smaller, in regular style, since no
            ' style is passed.
            FONT = New System.Drawing.Font(FONT.Name, FONT.Size - 1)
            Try
                Me.CGrid.RowsDefaultCellStyle.Font = FONT
            Catch ex As Exception

            End Try
            Me.CGrid.DefaultCellStyle.Font = FONT
        End If
    End Sub
    
    Sub Account_Default_Values()
        ' If the selected account's AccountType is not 1, the selection is reset and the name is
        ' reloaded for the new Tag.
        If Not General_Class.SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False) = 1 Then
            TAccount.Tag = 0
            Call Accountinfor("")
            TAccount.Text = General_Class.SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")
        End If
    End Sub

    Sub SetCurrentCell()
        ' Focuses whichever of Product and BatchNO comes first in display order on the first row.
        If PGrid.Columns("Product").DisplayIndex > PGrid.Columns("BatchNO").DisplayIndex Then
            PGrid.CurrentCell = PGrid.Rows(0).Cells("BatchNO")
        Else
            PGrid.CurrentCell = PGrid.Rows(0).Cells("Product")
        End If
        PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
    End Sub
   
    Sub Clear()
        TINVOICE.Tag = ""
        ' The invoice number depends on sales type, header table, user ID, account ID and date, so
        ' TABLE and DateValue must be set before Clear runs.
        TINVOICE.Text = General_Class.InvoiceID(Salestype.Text, TABLE & "_Header", Val(MAINFORM.Username.Tag), "", Val(TAccount.Tag), Format(DateValue, "dd/MM/yy"), TINVOICE.Tag)
        PricelistS = "STANDARD"
        PGrid.Rows.Clear()
        LGross.Text = 0
        LTax.Text = 0
        LQty.Text = 0
        FreeQuantityLBL.Text = 0
        LDiscount.Text = 0
        LNetAmount.Text = 0
        NetchargeLBL.Text = 0
        TMessage.Text = ""
        BTNDELETE.Visible = False
        BTNReprint.Visible = False
        NetchargeLBL.AccessibleDescription = ""
        ' The default account is the one whose AccountType is 1. Its ID is loaded first and then
        ' its name is looked up by that ID.
        TAccount.Tag = General_Class.SingleInteger("Select Id from Master_Account Where AccountType='1'", False)
        TAccount.Text = General_Class.SingleString("Select Name from Master_Account Where id='" & TAccount.Tag & "'")
        Call Accountinfo()
    End Sub

    ''' <summary>
    ''' Returns False on a missing visible account (after opening the account picker), on the first
    ''' row with error text, or on an empty grid. A hidden account is stored as "Null" instead of
    ''' being required.
    ''' </summary>
    Function Check_Relationship() As Boolean
        Dim I As Integer
        If IsDBNull(TAccount.Tag) Then TAccount.Tag = 0
        PricelistS = "STANDARD"
        If TAccount.Tag Is Nothing Then TAccount.Tag = 0
        ' A "Null" left by an earlier call is turned back to 0 before the numeric comparison
        ' below.
        If TAccount.Tag.ToString = "Null" Then TAccount.Tag = 0
        If TAccount.Tag = 0 Or TAccount.Text.Replace(" ", "") = "" Then
            If Not TAccount.Visible Then
                TAccount.Tag = "Null"
            Else
                Call Creditaccount_Click(Nothing, Nothing)
                Return False
            End If
        End If
        ' Stops at Count - 2 so the trailing new row is not checked.
        For I = 0 To PGrid.Rows.Count - 2
            If Not PGrid.Rows(I).ErrorText = "" Then
                Call MsgBox("Error In " & I + 1 & " Row.")
                Return False
            End If
        Next
        ' A RowCount of 1 means only the new row is present, so no data rows exist.
        If PGrid.RowCount - 1 = 0 Or PGrid.RowCount = 0 Then
            Call MsgBox("No Rows Found")
            Return False
        End If
        Return True
    End Function
   
    ''' <summary>
    ''' A cell Tag that is Nothing, DBNull or numerically zero is replaced by the text "Null"; a
    ''' real ID is left as it is.
    ''' </summary>
    Sub ASSINGNULLVALUE(ByVal I As Integer, ByVal COLNAME As String)
        Dim TagMissing As Boolean = False
        If PGrid.Rows(I).Cells(COLNAME).Tag Is Nothing Then TagMissing = True
        If TagMissing = False Then
            If IsDBNull(PGrid.Rows(I).Cells(COLNAME).Tag) Then TagMissing = True
        End If
        If TagMissing = False Then
            If Val(PGrid.Rows(I).Cells(COLNAME).Tag) = 0 Then TagMissing = True
        End If
        If TagMissing Then PGrid.Rows(I).Cells(COLNAME).Tag = "Null"

    End Sub

    ''' <summary>
    ''' Applies the "Null" rule to the tax, free product, salesman and batch IDs of row I, and turns
    ''' a DBNull free quantity into 0.
    ''' </summary>
    Sub AssignInfo(ByVal I As Integer)
        'Assign Null Value        
        ASSINGNULLVALUE(I, "TAX")
        ASSINGNULLVALUE(I, "FreeProduct")
        ASSINGNULLVALUE(I, "Salesman")
        ASSINGNULLVALUE(I, "BatchNo")
        If IsDBNull(PGrid.Rows(I).Cells("FreeProductQty").Value) Then PGrid.Rows(I).Cells("FreeProductQty").Value = 0
    End Sub

End Class

' Manages the item grid layout and reset routines of a retail sales form. Footerclear and
' HeaderClear blank the totals, invoice number and account fields. SaveTemplate_Click writes each
' PGrid column's width, caption, visibility, position and read-only mark to GridAdjustment, keyed
' by the Salestype text, and Template reads those rows back when the form is set up, so both must
' see the same Salestype text for a layout to round-trip. Template also copies general options
' into form-level settings, each in its own Try, so a missing or unconvertible option leaves that
' setting unchanged while later steps still run.
Partial Public Class MASTER_SALES_RETAIL_SMARTAGENT
    Inherits System.Windows.Forms.Form

    Private WithEvents Label15 As System.Windows.Forms.Label
    Private WithEvents PNL_SUMMARY As Panel


    Sub Footerclear()
        ' Numeric zeros assigned to Text become the string "0".
        PGrid.Rows.Clear()
        LGross.Text = 0
        LTax.Text = 0

        LQty.Text = 0
        FreeQuantityLBL.Text = 0
        LDiscount.Text = 0
        LNetAmount.Text = 0

        TInvoice.Text = ""

        NetchargeLBL.Text = 0
        NetchargeLBL.AccessibleDescription = ""
    End Sub
    Sub HeaderClear()

        TAccount.Text = ""
        TAccount.Tag = "0"
    End Sub
    Private Sub SaveTemplate_Click(sender As Object, e As EventArgs) Handles BTNSaveTemplate.Click
        Dim Inserted As Boolean = True
        ' The read-only marks saved for this sales type are kept, as the rows are rewritten below.
        ' The grid's own ReadOnly is not used: while a saved bill is shown, every column reports it.
        Dim ReadOnlyFields As HashSet(Of String) = General_Class.ReadOnly_Fields(Salestype.Text)
        ' Deleting every row for this sales type first means the count check below normally finds
        ' zero, so each column is inserted fresh. The width-only update runs only when a row for
        ' that field remains, for example if this delete did not succeed. Single quotes are
        ' doubled so names stay inside the SQL literals.
        General_Class.Cmd_Execute("Delete From GridAdjustment Where GridName='" & Replace(Salestype.Text, "'", "''") & "'")
        For i As Integer = 0 To PGrid.ColumnCount - 1
            Dim IsNewField As Boolean = General_Class.SingleInteger("Select Count(*) From GridAdjustment Where Field='" & Replace(PGrid.Columns(i).Name, "'", "''") & "' And GridName='" & Replace(Salestype.Text, "'", "''") & "'", False) = 0
            If IsNewField Then
                ' Visible and the read-only mark are concatenated as "True" or "False", which
                ' Template later accepts when reading Readonlyfield.
                Dim ColumnSaved As Boolean = General_Class.Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at,Readonlyfield)Values('" & Replace(Salestype.Text, "'", "''") & "','" & Replace(PGrid.Columns(i).Name, "'", "''") & "','" & PGrid.Columns(i).Width & "','" & Replace(PGrid.Columns(i).HeaderText, "'", "''") & "','" & PGrid.Columns(i).Visible & "','" & PGrid.Columns(i).DisplayIndex & "','" & ReadOnlyFields.Contains(PGrid.Columns(i).Name) & "')")
                ' Once any column fails, Inserted stays False, but the loop still processes the
                ' remaining columns.
                Inserted = Inserted And ColumnSaved
            Else

                Dim ColumnSaved As Boolean = General_Class.Cmd_Execute("Update GridAdjustment Set Width='" & PGrid.Columns(i).Width & "' Where Field='" & Replace(PGrid.Columns(i).Name, "'", "''") & "' And GridName='" & Replace(Salestype.Text, "'", "''") & "'")
                Inserted = Inserted And ColumnSaved

            End If
        Next
        ' Success is shown only when every column's insert or update succeeded.
        If Inserted = True Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub
    Sub Template()
        Try
            ' These restrictions apply only to non-ADMIN users, and either option disables the
            ' button. The first compares the option to the number 1; the second compares its text
            ' to "1".
            If MAINFORM.Usertype.Text <> "ADMIN" Then

                If MAINFORM.GENERAL_OPTIONS_1("DISABLE_SEARCH_EXCEPT_ADMIN") = 1 Then
                    BTNSearch.Enabled = False
                End If
                If CStr(MAINFORM.GENERAL_OPTIONS_1("SET_DISABLE_SEARCH_ONLY_CASHIER")) = "1" Then
                    BTNSearch.Enabled = False
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            ' Each setting is the absolute value of Val of the option text, so non-numeric text
            ' gives 0 and "-2" gives 2.
            CLASS_INCH_FEET_ADJUSTMENT_CALCULATION = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_1("CLASS_INCH_FEET_ADJUSTMENT_CALCULATION")))
        Catch ex As Exception

        End Try
        Try
            NO_NEED_SALES_CASHRECEIPT = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_1("NO_NEED_SALES_CASHRECEIPT")))
            If NO_NEED_SALES_CASHRECEIPT = 1 Then
                Panel34.Enabled = False
            End If
        Catch ex As Exception

        End Try
        Try
            Sales_Attendar_Must_Enter = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_1("Sales_Attendar_Must_Enter")))
        Catch ex As Exception

        End Try
        Try
            MULTIUSER_BILLING = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_1("MULTIUSER_BILLING")))
        Catch ex As Exception

        End Try
        Try
            SALES_THREAD_SLEEP = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_1("SALES_THREAD_SLEEP")))

        Catch ex As Exception

        End Try
        Try
            ' This reads GENERAL_OPTIONS_2 under the same key that SALES_THREAD_SLEEP reads from
            ' GENERAL_OPTIONS_1.
            SALES_THREAD_SLEEP_TIME = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_2("SALES_THREAD_SLEEP")))

        Catch ex As Exception

        End Try
        Try
            NEWBILL_PRICELIST_CHANGE = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_1("NEWBILL_PRICELIST_CHANGE")))
        Catch ex As Exception

        End Try

        Try
            PRICELIST_COUNT = Math.Abs(Val(MAINFORM.GENERAL_OPTIONS_1("PRICELIST_COUNT")))
        Catch ex As Exception

        End Try

        ' Hiding every column first means any column without a saved row stays hidden.
        For i As Integer = 0 To PGrid.ColumnCount - 1
            PGrid.Columns(i).Visible = False
        Next
        Dim GridLayout As New DataTable
        PGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        CGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        ' Rows come back in Display_At order, and a null Visiblity counts as visible.
        GridLayout = General_Class.Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At,Readonlyfield From GridAdjustment Where GridName='" & Replace(Salestype.Text, "'", "''") & "' Order By Display_At")
        For i As Integer = 0 To GridLayout.Rows.Count - 1
            Try
                ' The saved width also becomes FillWeight, because Fill mode divides the grid
                ' width by FillWeight. For example, saved widths 100 and 300 give a 1:3 share. A
                ' field that names no column throws, and that row is skipped.
                PGrid.Columns(GridLayout.Rows(i)(0)).Width = Val(GridLayout.Rows(i)(1))
                PGrid.Columns(GridLayout.Rows(i)(0)).Visible = GridLayout.Rows(i)(2)
                PGrid.Columns(GridLayout.Rows(i)(0)).HeaderText = GridLayout.Rows(i)(3)
                PGrid.Columns(GridLayout.Rows(i)(0)).DisplayIndex = Val(GridLayout.Rows(i)(4))
                PGrid.Columns(GridLayout.Rows(i)(0)).SortMode = DataGridViewColumnSortMode.NotSortable
                PGrid.Columns(GridLayout.Rows(i)(0)).FillWeight = Val(GridLayout.Rows(i)(1))
            Catch ex As Exception

            End Try
            Try
                ' Read-only is applied in a separate Try and is only ever set to True, accepting
                ' "true" or "1" in any case.
                If GridLayout.Rows(i)("Readonlyfield").ToString.ToLower = "true" Or GridLayout.Rows(i)("Readonlyfield").ToString.ToLower = "1" Then
                    PGrid.Columns(GridLayout.Rows(i)(0)).ReadOnly = True
                End If
            Catch ex As Exception

            End Try

        Next
        Setfont()

        Try
            ' When POINTS is 0, the points controls are hidden and Panel22 and Panel14 shrink to
            ' Panel35's height.
            If MAINFORM.GENERAL_OPTIONS_1("POINTS") = 0 Then
                Pointscustomer.Visible = False
                Panel22.Height = Panel35.Height
                Panel14.Height = Panel35.Height

                Label15.Visible = False
            End If
        Catch ex As Exception

        End Try

        Try
            Dim SALESSUMMARYWIDTH As Integer = Val(MAINFORM.GENERAL_OPTIONS_1("SALESSUMMARYWIDTH"))
            ' Only widths from 301 to 500 are applied. For example, 250 or 600 leaves the designer
            ' width.
            If SALESSUMMARYWIDTH > 300 And SALESSUMMARYWIDTH <= 500 Then
                PNL_SUMMARY.Width = SALESSUMMARYWIDTH
            End If
        Catch ex As Exception

        End Try
    End Sub
    Sub ViewDataInfo()
        ' ViewData is cleared before VIEWRowAdd is called with TABLE and the current invoice
        ' number.
        ViewData = False
        VIEWRowAdd(TABLE, TInvoice.Text, "")
    End Sub
End Class

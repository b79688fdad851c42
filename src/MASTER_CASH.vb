''' <summary>
''' Runs a voucher entry form for cash, bank, note and balance vouchers. A header account and date
''' sit above a body grid (PGrid) whose Account and Contra cells keep the account ID in Tag and the
''' name in Value. A second grid (CGrid) lists matching accounts as the user types. Cell events fill
''' those cells, recompute each row's ledger balances and refresh the voucher total. Save writes
''' Cash_Header, then one Cash_Body row per grid line between Begin_Save and End_Save. Search, the
''' one-voucher-per-day option and date changes reload a stored voucher through VIEWRowAdd and
''' switch the buttons to view mode.
''' </summary>
Public Class MASTER_CASH

#Region " Dialog Header voucher"

#End Region
    ''' <summary>
    ''' Shared scratch table: VIEWRowAdd fills it with the joined header and body rows, and Template
    ''' reuses it for the column layout, so each call replaces whatever the other left there.
    ''' </summary>
    Dim DT As New DataTable

    Dim KeyValue As String
    Dim PartyID As String = ""
    Dim RowIndex As Integer = 0
    Public CurrentGrid As String
    Dim BatchAvail As Boolean = True
    Dim HTAX As Double
    Dim SaveProcess As Boolean = True
    Dim HeaderControls As New Hashtable
    Dim LastField As String = ""
    ''' <summary>
    ''' Holds "account" or "contra", the body column whose typed text last filled CGrid;
    ''' CGrid_KeyDown uses it to decide which cell receives the chosen account.
    ''' </summary>
    Public PGridSearch As String = ""
    Dim LastField_Focus As Boolean = False
    Dim BatchFocus As Boolean = False
    ''' <summary>
    ''' Set to "Body" by every body-grid handler; CGrid_KeyDown copies a choice back only while it
    ''' holds that value.
    ''' </summary>
    Public Grid_Search_By As String = ""
    ''' <summary>
    ''' While False, Enter in the form is turned into Tab; the grid key handlers set it True so that
    ''' Enter inside the grids keeps its own meaning.
    ''' </summary>
    Public TAB_Enter_By As Boolean = True
    Dim HeaderKeyDown As Boolean = False
    Public Grid_Field As String = " Top(100) ID,Name"
    ''' <summary>
    ''' Becomes 1 when a body cell edit ends, so that the Enter which follows is handled once by
    ''' PGrid_KeyDown; both key handlers put it back to 0.
    ''' </summary>
    Dim CellEditEnded As Integer = 0
    ''' <summary>
    ''' ID of the account named in OPENING_NAME, looked up on load; balance vouchers put it on the
    ''' side of the row the user does not fill.
    ''' </summary>
    Dim OPENING_ID As Integer = 0
    Dim OPENING_NAME As String = "OPENINGBALANCE"
    ''' <summary>
    ''' True only while VIEWRowAdd adds its last loaded row, which tells PGrid_RowsAdded to renumber
    ''' every row header once instead of just the new one.
    ''' </summary>
    Dim AddingLastLoadedRow As Boolean = False
    ''' <summary>
    ''' The voucher date as a Date value; TDate only shows it as dd/MM/yyyy, while all SQL uses this
    ''' value formatted as MM/dd/yyyy.
    ''' </summary>
    Dim DateValue As Date
    Dim BeforeDelete As Integer

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, for example
    ''' O'Neil becomes O''Neil; Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Convert.ToString(Value).Replace("'", "''")
    End Function

    'DATA GRID VIEW_SYNC()==========================>
    Private Sub CGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CGrid.KeyDown
        Try
            ' Enter in the candidate list copies the highlighted account into the body cell that
            ' started the search: its ID goes to Tag and its name to Value.
            If e.KeyCode = Keys.Enter Then
                CellEditEnded = 0
                If Grid_Search_By = "Body" Then
                    TAB_Enter_By = True
                    Try
                        If PGridSearch = "account" Then
                            PGrid.CurrentRow.Cells("Account").Tag = CGrid.CurrentRow.Cells("ID").Value
                            PGrid.CurrentRow.Cells("Account").Value = CGrid.CurrentRow.Cells("Name").Value
                            PGrid.Focus()
                        End If

                        If PGridSearch = "contra" Then
                            PGrid.CurrentRow.Cells("contra").Tag = CGrid.CurrentRow.Cells("ID").Value
                            PGrid.CurrentRow.Cells("contra").Value = CGrid.CurrentRow.Cells("Name").Value
                            PGrid.Focus()
                        End If

                    Catch ex As Exception
                        PGrid.Focus()
                    End Try
                    ' The ledger balance is the sum of Debit minus Credit over S_B_AccountLedger
                    ' for the chosen account, with nulls counted as zero; it is stored in the
                    ' balance cell's Tag so RowSummations can rebuild the displayed opening and
                    ' closing figures.
                    If Balanceamt.Visible Then PGrid.CurrentRow.Cells(Balanceamt.Name).Tag = SingleDecimal("select Sum(Convert(Decimal(15,2),ISNULL (Debit,0)-ISNULL (Credit,0))) from S_B_AccountLedger Where Account='" & CGrid.CurrentRow.Cells("ID").Value & "'")
                    RowSummations(PGrid.CurrentRow.Index)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Empties one account cell of a row before a new lookup. Tag goes back to 0 so that
    ''' Check_Error_Grid and the save loop treat the cell as unset.
    ''' </summary>
    Sub Grid_Row_Clear(ByVal RN As Integer, ByVal cname As String)
        If cname = "account" Then
            PGrid.Rows(RN).Cells("account").Value = ""
            PGrid.Rows(RN).Cells("account").Tag = 0
        End If

        If cname = "contra" Then
            PGrid.Rows(RN).Cells("Contra").Value = ""

            PGrid.Rows(RN).Cells("Contra").Tag = 0

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the body grid from the stored voucher numbered in TVNo. It returns False when no
    ''' body rows are found or any step throws, and True after all rows are loaded and totalled.
    ''' </summary>
    Public Function VIEWRowAdd() As Boolean

        Try
            PGrid.Rows.Clear()
            DT = Get_Datatable("Select CB.VNo,cb.Type,cb.Account,cb.contra,cb.accountType,cb.Amount,cb.NetAmount,cb.Bank,cb.ChequeNo,CB.CollectionDate,cb.Comment1,cb.Comment2,cb.Comment3,ch.Date,ch.Type,ch.Account as account2,ch.NetAmount as HNetAmount,ch.Remarks FROM Cash_Header ch Left Join Cash_Body CB On CH.vno=cb.vno Where CB.VNo='" & SqlText(Me.TVNo.Text) & "' Order By cb.ID")
            Dim count As Integer
            ' An empty result leaves the grid cleared and the header fields unchanged.
            If DT.Rows.Count = 0 Then Return (False)
            If DT.Rows.Count <> 0 Then
                ' Header fields come from the first joined row, because every body row carries the
                ' same header columns.
                TDate.Text = Format(CDate(DT.Rows(0)("Date")), "dd/MM/yyyy")
                DateValue = CDate(DT.Rows(0)("Date")).Date
                TAccount.Tag = DT.Rows(0)("Account2")
                TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")

                LNetAmount.Text = DT.Rows(0)("HNETAMOUNT")
            End If
            For count = 0 To DT.Rows.Count - 1

                ' The flag is raised only around the final Add, so the RowsAdded handler renumbers
                ' all headers once at the end of the load.
                If DT.Rows.Count - 1 = count Then AddingLastLoadedRow = True
                PGrid.Rows.Add()
                AddingLastLoadedRow = False

                TVNo.Text = DT.Rows(count)("VNo")
                ' AccountType "+" is shown as DEBIT and anything else as CREDIT; the raw sign
                ' stays in Tag for the next save.
                If DT.Rows(count)("ACCOUNTTYPE") = "+" Then
                    PGrid.Rows(count).Cells("TYPE").Value = "DEBIT"
                Else
                    PGrid.Rows(count).Cells("TYPE").Value = "CREDIT"
                End If

                PGrid.Rows(count).Cells("TYPE").Tag = DT.Rows(count)("ACCOUNTTYPE")
                PGrid.Rows(count).Cells("AMOUNT").Value = DT.Rows(count)("AMOUNT")
                ' The loaded amount is kept in Tag so that later edits can recompute the opening
                ' balance against the stored amount rather than the edited one.
                PGrid.Rows(count).Cells("AMOUNT").Tag = DT.Rows(count)("AMOUNT")
                PGrid.Rows(count).Cells("NETAMOUNT").Value = DT.Rows(count)("NETAMOUNT")
                PGrid.Rows(count).Cells("COMMENT1").Value = DT.Rows(count)("COMMENT1")
                PGrid.Rows(count).Cells("COMMENT2").Value = DT.Rows(count)("COMMENT2")
                PGrid.Rows(count).Cells("COMMENT3").Value = DT.Rows(count)("COMMENT3")
                PGrid.Rows(count).Cells("CHEQUENO").Value = DT.Rows(count)("CHEQUENO")
                PGrid.Rows(count).Cells("BANK").Value = DT.Rows(count)("BANK")
                PGrid.Rows(count).Cells("COLLECTIONDATE").Value = DT.Rows(count)("COLLECTIONDATE")

                ' Account
                PGrid.Rows(count).Cells("ACCOUNT").Tag = DT.Rows(count)("ACCOUNT")
                PGrid.Rows(count).Cells("ACCOUNT").Value = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(count)("ACCOUNT") & "'")

                ' Contra
                PGrid.Rows(count).Cells("contra").Tag = DT.Rows(count)("contra")
                PGrid.Rows(count).Cells("contra").Value = SingleString("Select Name From Master_Account Where ID='" & DT.Rows(count)("contra") & "'")

                If Balanceamt.Visible Then
                    ' Receipt-like types take the balance from the Contra account and payment-like
                    ' types from the Account side, matching the side the user fills in for each
                    ' type.
                    If BTN_Type.Text = "CASHRECEIPT" Or BTN_Type.Text = "BANKRECEIPT" Or BTN_Type.Text = "CREDITBALANCE" Then
                        PGrid.Rows(count).Cells(Balanceamt.Name).Tag = SingleDecimal("select Sum(Convert(Decimal(15,2),ISNULL (Debit,0)-ISNULL (Credit,0))) from S_B_AccountLedger Where Account='" & DT.Rows(count)("contra") & "'")
                    ElseIf BTN_Type.Text = "CASHPAYMENT" Or BTN_Type.Text = "BANKPAYMENT" Or BTN_Type.Text = "DEBITBALANCE" Then
                        PGrid.Rows(count).Cells(Balanceamt.Name).Tag = SingleDecimal("select Sum(Convert(Decimal(15,2),ISNULL (Debit,0)-ISNULL (Credit,0))) from S_B_AccountLedger Where Account='" & DT.Rows(count)("ACCOUNT") & "'")
                    End If
                    ' Op=True tells RowSummations that the ledger balance already holds this
                    ' voucher's amounts, so the opening balance is derived from the amount as
                    ' loaded.
                    RowSummations(count, True)
                End If
            Next

            Summations()
            Return (True)
        Catch ex As Exception
            Return (False)
        Finally
        End Try

    End Function
    ''' <summary>
    ''' Sets the row's NetAmount to its Amount. When the balance column is shown, it also derives
    ''' two figures from the ledger balance in the balance cell's Tag: an opening balance (Tag of
    ''' OPENINGBALANCEAMT) and a balance after this row (ToolTipText of the balance cell).
    ''' Receipt-like types add the amount to reach the opening figure and payment-like types
    ''' subtract it. Any exception is swallowed and leaves the row as it was.
    ''' </summary>
    Sub RowSummations(ByVal RN As Integer, Optional ByVal Op As Boolean = False)
        Dim RowAmount, OpenBalanceAmt, pos_LedgerBalance, pos_RowAmount, neg_LedgerBalance, neg_RowAmount As Decimal
        Try
            RowAmount = Val(PGrid.Rows(RN).Cells("AMOUNT").Value)
            PGrid.Rows(RN).Cells("NetAmount").Value = RowAmount
            If Balanceamt.Visible Then
                If BTN_Type.Text = "CASHRECEIPT" Or BTN_Type.Text = "BANKRECEIPT" Or BTN_Type.Text = "CREDITBALANCE" Then
                    ' Loaded row, receipt: ledger 500 and amount 100 give an opening of 600 and a
                    ' balance of 500.
                    If Op Then
                        pos_LedgerBalance = Val(PGrid.Rows(RN).Cells(Balanceamt.Name).Tag)
                        pos_RowAmount = Val(PGrid.Rows(RN).Cells(AMOUNT.Name).Value)
                        OpenBalanceAmt = pos_LedgerBalance + pos_RowAmount
                        PGrid.Rows(RN).Cells(OPENINGBALANCEAMT.Name).Tag = OpenBalanceAmt
                        PGrid.Rows(RN).Cells(Balanceamt.Name).ToolTipText = OpenBalanceAmt - pos_RowAmount
                    Else
                        PGrid.Rows(RN).Cells(OPENINGBALANCEAMT.Name).Tag = Val(PGrid.Rows(RN).Cells(Balanceamt.Name).Tag) + Val(PGrid.Rows(RN).Cells(AMOUNT.Name).Tag)
                        PGrid.Rows(RN).Cells(Balanceamt.Name).ToolTipText = Val(PGrid.Rows(RN).Cells(OPENINGBALANCEAMT.Name).Tag) - Val(PGrid.Rows(RN).Cells(AMOUNT.Name).Value)
                    End If

                ElseIf BTN_Type.Text = "CASHPAYMENT" Or BTN_Type.Text = "BANKPAYMENT" Or BTN_Type.Text = "DEBITBALANCE" Then
                    ' Loaded row, payment: ledger 500 and amount 100 give an opening of 400 and a
                    ' balance of 500.
                    If Op Then
                        neg_LedgerBalance = Val(PGrid.Rows(RN).Cells(Balanceamt.Name).Tag)
                        neg_RowAmount = Val(PGrid.Rows(RN).Cells(AMOUNT.Name).Value)
                        OpenBalanceAmt = neg_LedgerBalance - neg_RowAmount
                        PGrid.Rows(RN).Cells(OPENINGBALANCEAMT.Name).Tag = OpenBalanceAmt
                        PGrid.Rows(RN).Cells(Balanceamt.Name).ToolTipText = OpenBalanceAmt + neg_RowAmount
                    Else
                        PGrid.Rows(RN).Cells(OPENINGBALANCEAMT.Name).Tag = Val(PGrid.Rows(RN).Cells(Balanceamt.Name).Tag) - Val(PGrid.Rows(RN).Cells(AMOUNT.Name).Tag)
                        PGrid.Rows(RN).Cells(Balanceamt.Name).ToolTipText = Val(PGrid.Rows(RN).Cells(OPENINGBALANCEAMT.Name).Tag) + Val(PGrid.Rows(RN).Cells(AMOUNT.Name).Value)
                    End If
                End If
                Dim OPENINGBALANCEAMTFV, OPENBALANCEAMTStr As Decimal
                OPENINGBALANCEAMTFV = PGrid.Rows(RN).Cells(OPENINGBALANCEAMT.Name).Tag
                OPENBALANCEAMTStr = Val(PGrid.Rows(RN).Cells(Balanceamt.Name).ToolTipText)
                ' Zero or positive figures are shown with ".Dr" and negative ones as their
                ' absolute value with ".Cr"; for example -250 becomes "250.Cr".
                If OPENINGBALANCEAMTFV >= 0 Then
                    PGrid.Rows(RN).Cells(OPENINGBALANCEAMT.Name).Value = PGrid.Rows(RN).Cells(OPENINGBALANCEAMT.Name).Tag & ".Dr"
                Else
                    PGrid.Rows(RN).Cells(OPENINGBALANCEAMT.Name).Value = Math.Abs(OPENINGBALANCEAMTFV) & ".Cr"
                End If
                If OPENBALANCEAMTStr >= 0 Then
                    PGrid.Rows(RN).Cells(Balanceamt.Name).Value = PGrid.Rows(RN).Cells(Balanceamt.Name).ToolTipText & ".Dr"
                Else
                    PGrid.Rows(RN).Cells(Balanceamt.Name).Value = Math.Abs(OPENBALANCEAMTStr) & ".Cr"
                End If


            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Recomputes the voucher total from every row's NetAmount, the empty new row included, where
    ''' Val yields 0. The label text is reset to 0 and then added to numerically on each pass.
    ''' </summary>
    Sub Summations(Optional ByVal actionFrom As String = "")

        Try
            LNetAmount.Text = 0
            For count As Integer = 0 To PGrid.RowCount - 1
                LNetAmount.Text += Val(PGrid.Rows(count).Cells("NETAMOUNT").Value)
            Next
        Catch ex As Exception
        End Try
    End Sub
#Region " Dialog Header Information "
    ''' <summary>
    ''' Validates one body row and fills the side fixed by the voucher type. Receipt types copy the
    ''' header account into Account and require a Contra. Payment types copy it into Contra and
    ''' require an Account. Balance types put the opening-balance account on the fixed side. Any
    ''' failure marks the row with ErrorText "Error", which blocks saving.
    ''' </summary>
    Sub Check_Error_Grid(ByVal RowIndex As Integer)
        Dim Err As Boolean = False

        PGrid.Rows(RowIndex).Cells("Contra").ErrorText = ""
        PGrid.Rows(RowIndex).Cells("Account").ErrorText = ""
        ' The sign kept in Tag follows the shown type: "-" for CREDIT in any letter case and "+"
        ' otherwise, so a blank type counts as a debit.
        PGrid.Rows(RowIndex).Cells("Type").Tag = IIf(UCase(PGrid.Rows(RowIndex).Cells("Type").Value) = "CREDIT", "-", "+")
        ' Zero, negative or non-numeric amounts all fail, because Val returns 0 for text that does
        ' not begin with a number.
        If Val(PGrid.Rows(RowIndex).Cells("AMOUNT").Value) <= 0 Then
            PGrid.Rows(RowIndex).Cells("AMOUNT").ErrorText = "Required amount"
            Err = True
        Else
            PGrid.Rows(RowIndex).Cells("AMOUNT").ErrorText = ""
        End If

        If BTN_Type.Text = "CASHRECEIPT" Or BTN_Type.Text = "BANKRECEIPT" Or BTN_Type.Text = "CREDITNOTE" Then
            PGrid.Rows(RowIndex).Cells("Account").Value = TAccount.Text
            PGrid.Rows(RowIndex).Cells("Account").Tag = TAccount.Tag
            ' A Contra counts as missing if either its ID is 0 or its shown name is empty.
            If Val(PGrid.Rows(RowIndex).Cells("Contra").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Contra").Value = "" Then
                PGrid.Rows(RowIndex).Cells("Contra").ErrorText = "Required data"
                Err = True
            End If
        End If

        If BTN_Type.Text = "CASHPAYMENT" Or BTN_Type.Text = "BANKPAYMENT" Or BTN_Type.Text = "DEBITNOTE" Then
            PGrid.Rows(RowIndex).Cells("Contra").Value = TAccount.Text
            PGrid.Rows(RowIndex).Cells("Contra").Tag = TAccount.Tag
            If Val(PGrid.Rows(RowIndex).Cells("Account").Tag) = 0 Or PGrid.Rows(RowIndex).Cells("Account").Value = "" Then
                PGrid.Rows(RowIndex).Cells("Account").ErrorText = "Required data"
                Err = True
            Else

                PGrid.Rows(RowIndex).Cells("Account").ErrorText = ""
            End If
        End If

        If BTN_Type.Text = "JOURNALENTRY" Then
        End If

        ' These two run after the requirement checks, so the opening account they write is not
        ' itself validated.
        If BTN_Type.Text = "DEBITBALANCE" Then
            PGrid.Rows(RowIndex).Cells("Contra").Value = OPENING_NAME
            PGrid.Rows(RowIndex).Cells("Contra").Tag = OPENING_ID
        End If

        If BTN_Type.Text = "CREDITBALANCE" Then
            PGrid.Rows(RowIndex).Cells("Account").Value = OPENING_NAME
            PGrid.Rows(RowIndex).Cells("Account").Tag = OPENING_ID
        End If


        If Err Then
            PGrid.Rows(RowIndex).ErrorText = "Error"
        Else
            PGrid.Rows(RowIndex).ErrorText = ""
        End If

    End Sub
#End Region
    '=======> Refresh Grid <=======
    Private Sub PGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEndEdit
        ' After an Account or Contra edit, the search is re-run on the typed text and the first
        ' matching account is taken. With no match, the cell stays cleared and the method returns
        ' before any totals or checks are redone.
        Grid_Search_By = "Body"
        Dim FieldName As String = PGrid.Columns(e.ColumnIndex).Name.ToLower
        CellEditEnded = 1
        If FieldName = "account" Or FieldName = "contra" Then
            ' Calling the CellEnter handler refreshes CGrid using the text just typed, so its
            ' first row reflects the finished edit.
            PGrid_CellENTER(sender, e)
            Grid_Row_Clear(PGrid.CurrentRow.Index, FieldName)
            If CGrid.RowCount = 0 Then
                Exit Sub
            End If
            PGrid.CurrentRow.Cells(FieldName).Tag = CGrid.Rows(0).Cells("ID").Value
            PGrid.CurrentRow.Cells(FieldName).Value = CGrid.Rows(0).Cells("Name").Value
            If Balanceamt.Visible Then PGrid.CurrentRow.Cells(Balanceamt.Name).Tag = SingleDecimal("select Sum(Convert(Decimal(15,2),ISNULL (Debit,0)-ISNULL (Credit,0))) from S_B_AccountLedger Where Account='" & CGrid.Rows(0).Cells("ID").Value & "'")
        End If
        RowSummations(PGrid.CurrentRow.Index)
        Summations()
        Check_Error_Grid(PGrid.CurrentCell.RowIndex)

    End Sub
    '===========> Grid Key_down <==============
    Private Sub PGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PGrid.KeyDown
        Grid_Search_By = "Body"

        TAB_Enter_By = True
        ' Delete removes the current row at once; if there is no current row or it is the
        ' uncommitted new row, the removal throws and is ignored.
        If e.KeyCode = Keys.Delete Then
            Try
                PGrid.Rows.RemoveAt(PGrid.CurrentRow.Index)
                Summations()
            Catch ex As Exception

            End Try
        End If


        If e.KeyCode = Keys.Enter Then
            ' Only the Enter that follows a finished cell edit sends a Left arrow keystroke;
            ' resetting the flag keeps further Enters from repeating it.
            If CellEditEnded = 1 Then
                SendKeys.Send("{Left}")
                CellEditEnded = 0
            End If
        End If
    End Sub

    Private Sub MASTER_CASH_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        FRMCLOSED = True

    End Sub
    Private FRMCLOSED As Boolean
    ''' <summary>
    ''' Locks the body grid and drops CGrid's columns, so no stale candidates stay on screen.
    ''' </summary>
    Sub DISABLE()

        PGrid.Enabled = False
        CGrid.Columns.Clear()
    End Sub
    Public Sub ENABLE()
        TAccount.Enabled = True
        PGrid.Enabled = True
    End Sub
    ''' <summary>
    ''' Start-up order matters: columns are laid out by Template before Clear fills the header, and
    ''' OPENING_ID is looked up before any balance voucher row is checked. Onedaycash runs last,
    ''' once the date is set, so that it may replace the empty voucher with the one already stored
    ''' for today.
    ''' </summary>
    Private Sub MASTER_CASH_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not MAINFORM.Usertype.Text = "ADMIN" Then
            ' For non-admin users, the DISABLE_SEARCH_EXCEPT_ADMIN option set to 1 also blocks the
            ' Ctrl+H shortcut, which checks BTNSearch.Enabled.
            If MAINFORM.GENERAL_OPTIONS_1("DISABLE_SEARCH_EXCEPT_ADMIN") = 1 Then BTNSearch.Enabled = False
        End If
        Me.PGrid.AllowUserToAddRows = True
        ENABLE("NEW")
        FRMCLOSED = False
        Template()
        Clear()

        OPENING_ID = SingleInteger("SELECT ID FROM MASTER_ACCOUNT WHERE NAME='" & OPENING_NAME & "'", False)
        LastField = SingleString("SELECT Field FROM HeaderAdjustment Where ID=(Select MAX(ID) From HeaderAdjustment Where HeaderName='SALES' AND VISIBLITY='TRUE' )")
        PGrid.RowTemplate.Height = MAINFORM.GENERAL_OPTIONS_1("GRID_ROW_HEIGHT")
        ' Note, receipt and payment vouchers fix the debit/credit side by their type, so the TYPE
        ' column is hidden for them; Check_Error_Grid then treats the empty type as "+".
        If BTN_Type.Text.ToString.ToLower.Contains("note") Or BTN_Type.Text.ToString.ToLower.Contains("receipt") Or BTN_Type.Text.ToString.ToLower.Contains("payment") Then PGrid.Columns("TYPE").Visible = False
        Setfont()
        Onedaycash()

        If BTN_Type.Text = "CASHRECEIPT" Or BTN_Type.Text = "BANKRECEIPT" Or BTN_Type.Text = "CREDITBALANCE" Then
            PGrid.Columns(AMOUNT.Name).HeaderText = "Receipt"
        ElseIf BTN_Type.Text = "CASHPAYMENT" Or BTN_Type.Text = "BANKPAYMENT" Or BTN_Type.Text = "DEBITBALANCE" Then
            PGrid.Columns(AMOUNT.Name).HeaderText = "Payment"
        End If
    End Sub

    ''' <summary>
    ''' Reads the GRIDHEADERFONT and GRIDBODYFONT options as "name,size,style", for example
    ''' "Arial,10,1" gives Arial 10pt Bold. A value without exactly three parts, or one that fails
    ''' to parse, leaves that font unchanged.
    ''' </summary>
    Public Sub Setfont()
        'GRIDHEADERFONT
        'GRIDBODYFONT
        Dim fnt As System.Drawing.Font
        Dim hfnt As System.Drawing.Font
        Try
            Dim FontString As String = (MAINFORM.GENERAL_OPTIONS_1("GRIDHEADERFONT").ToString)
            Dim FontArr() As String = FontString.Split(",")
            If FontArr.Length = 3 Then
                Dim Fontname As String = FontArr(0)
                Dim Fontsize As Single = Val(FontArr(1))
                Dim FontStyleValue As FontStyle = CInt(Val(FontArr(2)))
                hfnt = New Font(Fontname, Fontsize, FontStyleValue)
            Else
                hfnt = Nothing
            End If
        Catch ex As Exception
            hfnt = Nothing
        End Try

        Try
            Dim FontString As String = (MAINFORM.GENERAL_OPTIONS_1("GRIDBODYFONT").ToString)
            Dim FontArr() As String = FontString.Split(",")
            If FontArr.Length = 3 Then
                Dim Fontname As String = FontArr(0)
                Dim Fontsize As Single = Val(FontArr(1))
                Dim FontStyleValue As FontStyle = CInt(Val(FontArr(2)))
                fnt = New Font(Fontname, Fontsize, FontStyleValue)
            Else
                fnt = Nothing
            End If
        Catch ex As Exception
            fnt = Nothing
        End Try
        '=============================================================>
        If Not hfnt Is Nothing Then
            Me.PGrid.ColumnHeadersDefaultCellStyle.Font = hfnt
            Try
                ' The candidate grid's header font is one point smaller and drops the style; if
                ' that size is not valid, the full header font is kept.
                hfnt = New Font(hfnt.Name, hfnt.Size - 1)
            Catch ex As Exception
            End Try
            Me.CGrid.ColumnHeadersDefaultCellStyle.Font = hfnt

        End If

        '*************************************************************
        '=============================================================>
        If Not fnt Is Nothing Then
            Me.PGrid.DefaultCellStyle.Font = fnt
            Me.PGrid.RowsDefaultCellStyle.Font = fnt
            Try
                ' The candidate grid's body font is three points smaller than the body grid's, so
                ' a body size of 3 or less throws here and the full-size font is used instead.
                fnt = New Font(fnt.Name, fnt.Size - 3)
            Catch ex As Exception
            End Try
            Me.CGrid.RowsDefaultCellStyle.Font = fnt
            Me.CGrid.DefaultCellStyle.Font = fnt
        End If

        '*************************************************************
    End Sub
    ''' <summary>
    ''' Resets the form to a new voucher, then applies the one-voucher-per-day rule, which may load
    ''' today's stored voucher in view mode instead.
    ''' </summary>
    Private Sub NewSales_Click(ByVal sender As Object, ByVal e As System.EventArgs, Optional ByVal ManualVNo As Boolean = False) Handles BTNNew.Click
        ENABLE("NEW")
        ENABLE()
        Clear()
        Mode = "NEW"

        Onedaycash()
    End Sub
    Dim Mode As String = "NEW"
    Dim EditVNO As Boolean = False
    Public MSales As Boolean = False
    Dim Re_Print As Boolean = False
    Dim Saved_VNo As String = ""
    Dim LoadDT As New DataTable
    ''' <summary>
    ''' Starts a blank voucher with a fresh number and today's date. TAccount.AccessibleName holds a
    ''' comma list of account types that is placed straight into an IN clause. The header account
    ''' defaults to the lowest ID of those types; if none exist, the header is emptied.
    ''' </summary>
    Public Sub Clear()
        TVNo.Text = InvoiceID(TSType.Text, "CASH_HEADER", "", "", 0, "", "")
        Dim AccountType As String = TAccount.AccessibleName
        PGrid.Rows.Clear()
        LNetAmount.Text = 0

        TDate.Text = Format(Now().Date, "dd/MM/yyyy")
        DateValue = Now.Date
        If SingleString("Select Count(*) From Master_Account Where  AccountType IN (" & AccountType & ") ") <> 0 Then

            TAccount.Tag = SingleInteger("Select Min(ID) From Master_Account Where  AccountType IN (" & AccountType & ") ", False)
            TAccount.Text = SingleString("Select Name From Master_Account Where  ID= '" & TAccount.Tag & "' ")

            ' When the type list is exactly 407 or 410, the header account is hidden and focus
            ' goes straight to the grid.
            If AccountType = 407 Or AccountType = 410 Then
                TAccount.Visible = False
                PGrid.Focus()
            Else
                TAccount.Focus()
            End If

        Else
            TAccount.Focus()
            TAccount.Text = ""
            TAccount.Tag = 0
        End If

    End Sub

    ''' <summary>
    ''' Same reset as Clear for the number, rows and total, but the date and header account are
    ''' kept; Onedaycash relies on this when the chosen date has no voucher yet.
    ''' </summary>
    Public Sub BGridCLear()
        TVNo.Text = InvoiceID(TSType.Text, "CASH_HEADER", "", "", 0, "", "")
        PGrid.Rows.Clear()
        LNetAmount.Text = 0
    End Sub
    ''' <summary>
    ''' Shows only the buttons that fit the mode and sets the grid's read-only state. VIEW exposes
    ''' Edit and Delete, NEW and EDIT expose Save and Print, and CANCEL exposes only New; any other
    ''' value hides everything except Search.
    ''' </summary>
    Public Sub ENABLE(ByVal OPT As String)

        BTNEdit.Visible = False
        BTNNew.Visible = False
        BTNDELETE.Visible = False
        BTNSave.Visible = False
        BTNPrint.Visible = False
        BTNReprint.Visible = False

        BTNSearch.Visible = True
        lstatus.Text = ""

        If OPT = "NEW" Then
            PGrid.ReadOnly = False
            BTNSave.Visible = True
            BTNPrint.Visible = True
            BTNReprint.Visible = True

        ElseIf OPT = "VIEW" Then
            PGrid.ReadOnly = True

            BTNDELETE.Visible = True
            BTNEdit.Visible = True
            BTNReprint.Visible = True
            lstatus.Text = "READ MODE"


        ElseIf OPT = "EDIT" Then
            PGrid.ReadOnly = False
            BTNSave.Visible = True
            BTNPrint.Visible = True
            BTNReprint.Visible = True
            lstatus.Text = "WRITE MODE"

        ElseIf OPT = "CANCEL" Then
            BTNNew.Visible = True

        End If
    End Sub

    '=======================================>
    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSave.Click

        Dim AccountType As String = ""
        Dim SmsAction As String = ""
        ' View mode makes the grid read-only, which is how Ctrl+S is refused until Edit is
        ' pressed.
        If PGrid.ReadOnly = True Then Exit Sub
        ' With user-added rows enabled, the last row is the empty new row, so a count of 1 means
        ' there are no real lines; the loops below stop at Count-2 for the same reason.
        If CInt(PGrid.RowCount - 1) = 0 Then
            MsgBox("Invalid Invoice...")
            Exit Sub
        End If
        '********************** Error Line No
        For i As Integer = 0 To PGrid.Rows.Count - 2
            If PGrid.Rows(i).ErrorText <> "" Then
                MsgBox("Error In " & i + 1 & " Row.")
                Exit Sub
            End If
            If PGrid.Rows(i).Cells("contra").Value = "" Then
                MsgBox("Remove Row " & i + 1)
                Exit Sub
            End If
            If PGrid.Rows(i).Cells("Account").Value = "" Then
                MsgBox("Remove Row " & i + 1)
                Exit Sub
            End If
        Next
        '********************** End !!!
        If TAccount.Text = "" Or Val(TAccount.Tag) = 0 Then
            MsgBox("Header Info! Missing!!...")
            Exit Sub
        End If

        If Mode = "NEW" Then
            ' A new voucher whose number another save has since taken gets the next free number,
            ' so the insert below does not collide.
            If SingleInteger("Select Count(*) From Cash_Header Where VNo='" & SqlText(TVNo.Text) & "'", False) = 1 Then TVNo.Text = InvoiceID(TSType.Text, "CASH_HEADER", "", "", 0, "", "")
        End If

        Dim DateRPT As String = Format(DateValue, "MM/dd/yyyy")
        ' Under ONEDAY_CASH, a second voucher of the same type on the same date is refused and the
        ' user is told which number to edit instead.
        If MAINFORM.GENERAL_OPTIONS_1("ONEDAY_CASH") = 1 Then
            Dim AutoNo As String = SingleString("Select Max(VNo) From Cash_Header Where VNo<>'" & SqlText(TVNo.Text) & "' and Type='" & BTN_Type.Text & "' and date='" & DateRPT & "'")
            If AutoNo <> "" Then
                MsgBox("Edit VNo :" & AutoNo)
                Exit Sub
            End If
        End If
        Dim Saved As Boolean = False
        If PGrid.RowCount = 0 Then Exit Sub

        Dim CompanyUser As String = ""
        ' With EDITCOMPANYUSER set to 1, an update also rewrites the user and company to the
        ' current login; otherwise an update keeps the values from the first insert.
        If MAINFORM.GENERAL_OPTIONS_1("EDITCOMPANYUSER") = 1 Then CompanyUser = ",Username='" & Val(MAINFORM.Username.Tag) & "',Company='" & Val(MAINFORM.CompanyName.Tag) & "'"

        If SingleInteger("Select Count(*) From Cash_Header Where VNO='" & SqlText(TVNo.Text) & "'", False) <> 0 Then
            If MsgBox("Want You Update Details?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The update, the old lines' delete and the lines' inserts run as one save, so a failed insert leaves the stored voucher.
                Begin_Save()
                ' An existing number is overwritten: the header is updated and all old body lines
                ' are deleted, then the GoTo reuses the insert loop below to write the current
                ' lines.
                Saved = Cmd_Execute("UPDATE Cash_Header " & _
                                " SET Contra='" & BTN_Type.Tag & "',Date='" & DateRPT & _
                                "',Type='" & BTN_Type.Text & _
                                "',AccountType='" & AccountType & _
                                "',VNo='" & SqlText(TVNo.Text) & _
                                "',Account='" & TAccount.Tag & _
                                "',NetAmount='" & LNetAmount.Text & _
                                "',Remarks='" & "' " & CompanyUser & " WHERE VNO='" & SqlText(TVNo.Text) & "'")
                If Saved Then Saved = Cmd_Execute("Delete  From Cash_Body Where VNO='" & SqlText(TVNo.Text) & "'")
                SmsAction = "update"
                If Saved Then GoTo EndSave
            Else
                Exit Sub
            End If
        Else
            Begin_Save()
            Saved = Cmd_Execute("INSERT INTO Cash_Header" & _
                              "(" & _
                              "Date,Type," & _
                              "VNo," & _
                              "Contra," & _
                              "Account," & _
                              "AccountType," & _
                              "NetAmount," & _
                              "Remarks,Username,Company)" & _
                               "VALUES " & _
                              "('" & DateRPT & "','" & _
                              BTN_Type.Text & "','" & _
                              SqlText(TVNo.Text) & "','" & _
                              BTN_Type.Tag & "','" & _
                              TAccount.Tag & "','" & _
                              AccountType & "','" & _
                              Val(LNetAmount.Text) & "','','" & Val(MAINFORM.Username.Tag) & "','" & Val(MAINFORM.CompanyName.Tag) & "')")
            SmsAction = "insert"
        End If
        If Saved Then
EndSave:
            '*************************************
            ' Cash Body
            Dim ContraValue As String
            Dim Debit As String
            ' A zero account ID is written as SQL NULL rather than '0'. Dates go out as
            ' MM/dd/yyyy, and Billingtime joins that date with the current clock time.
            For i As Integer = 0 To PGrid.RowCount - 2
                ContraValue = "NULL"
                Debit = "NULL"
                If Val(PGrid.Rows(i).Cells("contra").Tag) <> 0 Then
                    ContraValue = "'" & Val(PGrid.Rows(i).Cells("contra").Tag) & "'"
                End If
                If Val(PGrid.Rows(i).Cells("account").Tag) <> 0 Then
                    Debit = "'" & Val(PGrid.Rows(i).Cells("account").Tag) & "'"
                End If
                If Not Cmd_Execute("INSERT INTO Cash_Body " & _
                              "(" & _
                              "VNo," & _
                              "Contra," & _
                              "Type," & _
                              "Account," & _
                              "AccountType," & _
                              "Amount," & _
                              "NetAmount," & _
                              "Bank," & _
                              "ChequeNo," & _
                              "CollectionDate," & _
                              "Comment1," & _
                              "Comment2," & _
                              "Comment3," & _
                              "Username,Company,Date," & _
                              "Billingtime" & _
                              ") " & _
                              "VALUES " & _
                              "('" & SqlText(TVNo.Text) & "'," & _
                              ContraValue & ",'" & _
                              BTN_Type.Text & "'," & _
                              Debit & ",'" & _
                              PGrid.Rows(i).Cells("Type").Tag & "','" & _
                              Val(PGrid.Rows(i).Cells("Amount").Value) & "','" & _
                              Val(PGrid.Rows(i).Cells("NetAmount").Value) & "','" & _
                              SqlText(PGrid.Rows(i).Cells("Bank").Value) & "','" & _
                              SqlText(PGrid.Rows(i).Cells("ChequeNo").Value) & "','" & _
                              SqlText(PGrid.Rows(i).Cells("CollectionDate").Value) & "','" & _
                              SqlText(PGrid.Rows(i).Cells("Comment1").Value) & "','" & _
                              SqlText(PGrid.Rows(i).Cells("Comment2").Value) & "','" & _
                              SqlText(PGrid.Rows(i).Cells("Comment3").Value) & "','" & Val(MAINFORM.Username.Tag) & "','" & Val(MAINFORM.CompanyName.Tag) & "','" & DateRPT & "','" & DateRPT & Format(Now, " hh:mm:ss ttt") & "' )") Then
                    ' On a failed line insert, a brand-new voucher also has its header deleted;
                    ' for an update, End_Save(False) is what leaves the stored voucher as it was.
                    If SmsAction = "insert" Then Saved = Cmd_Execute("Delete From Cash_Header Where VNO='" & SqlText(TVNo.Text) & "'")
                    End_Save(False)
                    MsgBox("Invalid Details,Check Data File ")
                    Exit Sub
                End If
            Next
            ' End_Save with True completes the save; only if it reports success is the number
            ' recorded in Saved_VNo for printing.
            If Not End_Save(Saved) Then MsgBox("Invalid Details,Check Data File ") : Exit Sub
            Saved_VNo = TVNo.Text
            MsgBox("Voucher No:" & TVNo.Text & " Stored")
        Else
            End_Save(False)
            MsgBox("Invalid Details,Check Header File")
        End If
        ' After success the form moves to a fresh voucher; Onedaycash may then reload the voucher
        ' just saved when the one-per-day option is set.
        If Saved Then
            Send_sms(TSType.Text, SmsAction, TVNo.Text)
            ENABLE("NEW")
            Mode = "NEW"
            Clear()
            Onedaycash()
        End If
    End Sub

    ''' <summary>
    ''' Hides every column, then shows and sizes only those listed in GridAdjustment for this
    ''' voucher type, in Display_At order. Each width is also used as the fill weight, so the stored
    ''' widths act as proportions under Fill mode. A bad entry, such as an unknown field name, is
    ''' skipped.
    ''' </summary>
    Public Sub Template()
        For i As Integer = 0 To Me.PGrid.Columns.Count - 1
            Try
                PGrid.Columns(i).Visible = False
            Catch ex As Exception
            End Try
        Next
        Me.PGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DT = Get_Datatable("Select Field,Width,ISNull(Visiblity,'True') As Visiblity,LabelName,Display_At From GridAdjustment Where GridName='" & TSType.Text & "' And (Visiblity='True' Or IsNull(Visiblity,'True')='True') Order By Display_At")
        For I As Integer = 0 To DT.Rows.Count - 1
            Try
                PGrid.Columns(DT.Rows(I)(0)).Width = Val(DT.Rows(I)(1))
                PGrid.Columns(DT.Rows(I)(0)).Visible = Val(DT.Rows(I)(2))
                PGrid.Columns(DT.Rows(I)(0)).SortMode = DataGridViewColumnSortMode.NotSortable
                PGrid.Columns(DT.Rows(I)(0)).HeaderText = DT.Rows(I)(3)
                PGrid.Columns(DT.Rows(I)(0)).DisplayIndex = Val(DT.Rows(I)(4))
                PGrid.Columns(DT.Rows(I)(0)).FillWeight = Val(DT.Rows(I)(1))
            Catch ex As Exception
            End Try
        Next
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNEdit.Click

        If BTNEdit.Visible = False Then Exit Sub
        ENABLE("EDIT")
        Try
            ' Edit mode starts in the Account cell of the empty new row so the user can add lines
            ' straight away.
            Me.PGrid.CurrentCell = PGrid.Rows(Me.PGrid.NewRowIndex).Cells("Account")
            Me.PGrid.Focus()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub BTNDELETE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNDELETE.Click

        Dim Deleted As Boolean = False
        ' Deletion needs the password of any ADMIN user; the entered text is upper-cased before
        ' the comparison. Body lines go first and the header is deleted only if that succeeds.
        If PASSWORDFORM.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not SingleInteger("select Count(*) from Master_User Where UserType ='ADMIN' And Password='" & PASSWORDFORM.TextBox1.Text.ToUpper.Replace("'", "''") & "'", False) = 0 Then
                If MsgBox("Confirm To Delete This " & TVNo.Text & " Voucher?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Deleted = Cmd_Execute("Delete From Cash_Body Where VNo='" & SqlText(TVNo.Text) & "'")
                    If Deleted Then Deleted = Cmd_Execute("Delete From Cash_Header Where VNo='" & SqlText(TVNo.Text) & "'")
                    If Deleted Then
                        MsgBox("Deleted Successfully")
                    Else
                        MsgBox("Try Again! Failed")
                    End If
                    NewSales_Click(sender, e)
                End If
            Else
                MsgBox("Wrong Password! Can't Delete It")
                NewSales_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub CancelStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNCancel.Click
        ENABLE("CANCEL")
        NewSales_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Print saves first, unless this is a reprint, and then prints. The number is captured before
    ''' saving because a successful save moves TVNo to a fresh voucher; Saved_VNo, cleared first, is
    ''' set only by a save that succeeds.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNPrint.Click
        SaveProcess = False
        Dim RN As String = TVNo.Text
        Saved_VNo = ""
        Try
            If Not (Re_Print) Then SaveToolStripButton_Click(sender, e)
            If Saved_VNo <> "" Then RN = Saved_VNo
            Set_PrintInfo(TSType.Text, RN, False)
        Catch ex As Exception
        End Try
        SaveProcess = True
    End Sub
    Private Sub RePrintToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNReprint.Click
        Re_Print = True
        PrintToolStripButton_Click(sender, e)
        Re_Print = False
    End Sub

    Private Sub CGrid_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles CGrid.RowsAdded

    End Sub

    ''' <summary>
    ''' Each new row's header shows its 1-based position; during a load, the last added row triggers
    ''' a full renumbering of all rows.
    ''' </summary>
    Private Sub PGrid_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles PGrid.RowsAdded
        Try
            If AddingLastLoadedRow Then
                For count As Integer = 0 To PGrid.Rows.Count - 1
                    PGrid.Rows(count).HeaderCell.Value = (count + 1).ToString()

                Next
            Else
                PGrid.Rows(e.RowIndex).HeaderCell.Value = (e.RowIndex + 1).ToString()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Removing a row refreshes the total and renumbers only the rows from the removed position
    ''' onward, since those above it keep their numbers.
    ''' </summary>
    Private Sub PGrid_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles PGrid.RowsRemoved
        Grid_Search_By = "Body"
        Summations()
        Dim count As Integer
        For count = e.RowIndex To PGrid.Rows.Count - 1
            PGrid.Rows(count).HeaderCell.Value = (count + 1).ToString()
        Next
    End Sub

    Private Sub PGrid_CellENTER(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellEnter
        Grid_Search_By = "Body"
        ' Entering an Account or Contra cell lists non-group accounts whose name contains the
        ' cell's text, excluding the header account, account types 100 to 1000 and the listed
        ' roots. Any other column empties CGrid.
        Select Case PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name.ToLower
            Case "account", "contra"
                PGridSearch = PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name.ToLower
                Me.CGrid.DataSource = Get_Datatable("Select ID,Name,Convert(decimal(15,2),Balance) as Balance from Master_Account Where ISGroup='False'" & _
                                        " And (Name Like '%" & SqlText(PGrid.CurrentRow.Cells(PGrid.Columns(PGrid.CurrentCell.ColumnIndex).Name.ToLower).Value) & "%' ) And ID<>'" & TAccount.Tag & "' AND (accounttype not between 100 and 1000) and root not in ('vehicle','nosil') Order By Name")
                Try
                    CGrid.Columns(1).FillWeight = 75
                    CGrid.Columns(2).FillWeight = 25
                Catch ex As Exception
                End Try
                CGrid.Columns("ID").Visible = False
            Case Else
                CGrid.Columns.Clear()

        End Select

        MAINFORM.Current_Grid_Form = "CASH"

    End Sub

    Dim WEditMode As Boolean = False
    ''' <summary>
    ''' Handles Ctrl shortcuts: S save, P print, R reprint, M header account, N new, E edit, D
    ''' delete, H search, T date. WEditMode is True only during a Ctrl+E edit. TAB_Enter_By goes
    ''' back to False at the end of every key event, so the next Enter outside the grids moves focus
    ''' like Tab.
    ''' </summary>
    Private Sub MASTER_CASH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        WEditMode = False
        If e.KeyCode = Keys.Enter Then

            If TAB_Enter_By = False Then SendKeys.Send("{TAB}")

        End If
        If My.Computer.Keyboard.CtrlKeyDown Then

            If e.KeyCode = Keys.S Then SaveToolStripButton_Click(sender, e)
            If e.KeyCode = Keys.P Then
                SaveProcess = False
                PrintToolStripButton_Click(sender, e)
                SaveProcess = True
            End If
            If e.KeyCode = Keys.R Then
                SaveProcess = False
                RePrintToolStripButton1_Click(sender, e)
                SaveProcess = True
            End If
            If e.KeyCode = Keys.M Then TAccount_Click(sender, e, 0)

            If e.KeyCode = Keys.N Then
                NewSales_Click(sender, e)
                TAccount.Focus()
            End If

            If e.KeyCode = Keys.E Then
                WEditMode = True
                EditToolStripButton_Click(sender, e)
            End If
            If e.KeyCode = Keys.D Then BTNDELETE_Click(sender, e)
            If e.KeyCode = Keys.H And BTNSearch.Enabled Then BTNSearch_Click(sender, e)

            If e.KeyCode = Keys.T Then TDate_Click(sender, e)
        End If

        MAINFORM.Current_Grid_Form = "CASH"
        MAINFORM.CashFNO = Me.Tag
        TAB_Enter_By = False

    End Sub
    ''' <summary>
    ''' Rewrites this voucher type's layout from the grid as it stands: all old rows are deleted
    ''' first, then one row is written per column. A failure on any column is reported, but the rows
    ''' that did save stay.
    ''' </summary>
    Private Sub BTNSaveTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSaveTemplate.Click
        Dim AllSaved As Boolean = True
        Cmd_Execute("Delete From GridAdjustment Where GridName='" & TSType.Text & "'")
        For I As Integer = 0 To PGrid.ColumnCount - 1
            If Not Cmd_Execute("Insert Into GridAdjustment(GridName,Field,Width,LabelName,Visiblity,Display_at)Values('" & TSType.Text & "','" & PGrid.Columns(I).Name & "','" & PGrid.Columns(I).Width & "','" & PGrid.Columns(I).HeaderText & "','" & PGrid.Columns(I).Visible & "','" & PGrid.Columns(I).DisplayIndex & "')") Then AllSaved = False
        Next
        If AllSaved Then
            MsgBox("Template Saved")
        Else
            MsgBox("Try Again! Failed")
        End If
    End Sub

    Private Sub BTNSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSearch.Click
        Using MyDlg As New SEARCHDIALOG
            MyDlg.Tag = "CASH_HEADER"
            MyDlg.AccessibleName = TSType.Text.Split("_")(0)
            If MyDlg.ShowDialog() = DialogResult.OK Then
                ' The number must exist for the type taken from TSType before its first
                ' underscore; otherwise nothing is loaded.
                If SingleInteger("Select Count(*) From Cash_Header Where VNo='" & SqlText(MyDlg.SEARCHTXT.Text) & "' and type='" & SqlText(MyDlg.AccessibleName) & "'", False) = 0 Then
                    MsgBox("Invalid VNo")
                    Exit Sub
                End If
                Mode = "VIEW"
                TVNo.Text = MyDlg.SEARCHTXT.Text
                Dim FILL As Boolean = VIEWRowAdd()
                If Not (FILL) Then
                    MsgBox("Failed to view all information")
                Else
                    ENABLE("VIEW")
                    ENABLE()
                    PGrid.Focus()
                End If

            End If
        End Using
    End Sub

    Private Sub MASTER_CASH_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        PGrid.Focus()

    End Sub
    Private Sub BTN_Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Refresh.Click
        NewSales_Click(sender, e)
    End Sub

#Region "CUSTOMER PANEL EVENTS<<------>>"
    Private Sub TDate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDate.MouseHover, TAccount.MouseHover
        sender.backcolor = Color.Orange
        sender.Cursor = Cursors.Hand

    End Sub

    Private Sub TDate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDate.MouseLeave, TAccount.MouseLeave
        sender.backcolor = Color.Transparent
        sender.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Applies the ONEDAY_CASH option for the current type and date. More than one voucher gets a
    ''' warning and an empty grid. One voucher is loaded in view mode. None gives a fresh grid and a
    ''' new number.
    ''' </summary>
    Public Sub Onedaycash()
        If MAINFORM.GENERAL_OPTIONS_1("ONEDAY_CASH") = 1 Then
            Dim VNO As String
            Dim count As Integer = SingleInteger("Select Count(*) From Cash_Header Where Type='" & BTN_Type.Text & "' and date='" & Format(DateValue, "MM/dd/yyyy") & "'", False)
            If count > 1 Then
                MsgBox(count & " VNo Entered On " & Format(DateValue, "MM/dd/yyyy") & " Please Correct IT")
                PGrid.Rows.Clear()
                LNetAmount.Text = 0
                Exit Sub

            End If
            VNO = SingleString("Select Max(VNo) From Cash_Header Where Type='" & BTN_Type.Text & "' and date='" & Format(DateValue, "MM/dd/yyyy") & "'")
            If VNO = "" Then
                Call BGridCLear()
            Else
                Mode = "VIEW"
                TVNo.Text = VNO
                Dim FILL As Boolean = VIEWRowAdd()
                If Not (FILL) Then
                    MsgBox("Failed to view all information")
                Else
                    ENABLE("VIEW")
                    ENABLE()
                    PGrid.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Picks the header account from the types in TAccount.AccessibleName; note vouchers also match
    ''' accounts with EmployeeID 'OWN'. If exactly one account matches, it is taken without a
    ''' dialog; LD=1 skips that shortcut and always opens the search.
    ''' </summary>
    Private Sub TAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs, Optional ByVal LD As Integer = Nothing) Handles TAccount.Click
        Using MyDlg As New SEARCHDIALOG
            Dim SearchAccountType As String = TAccount.AccessibleName
            Dim Delivery As Object = ""
            If BTN_Type.Text.ToUpper = "CREDITNOTE" Or BTN_Type.Text.ToUpper = "DEBITNOTE" Then Delivery = " OR EmployeeID ='OWN'"
            MyDlg.Tag = "ACCOUNT"
            MyDlg.AccessibleDescription = " And AccountType IN (" & SearchAccountType & ") " & Delivery & " "
            If LD = 1 Then GoTo Loaddefaul
            Dim count As Integer
            count = SingleInteger("Select count(*) from master_account where AccountType IN (" & SearchAccountType & ") " & Delivery, False)
            If count = 1 Then
                Dim id As Integer
                id = SingleInteger("Select id from master_account where AccountType IN (" & SearchAccountType & ") " & Delivery, False)
                TAccount.Text = SingleString("Select name from master_account where id='" & id & "' ")
                TAccount.Tag = id
                MyDlg.Close()
                Exit Sub
            End If
Loaddefaul:
            If MyDlg.ShowDialog() = DialogResult.OK Then

                TAccount.Text = MyDlg.SEARCHTXT.Text
                TAccount.Tag = MyDlg.SEARCHTXT.Tag
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Non-admin users cannot change the date when SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER is 1. A
    ''' new date re-runs Onedaycash, which may load that day's stored voucher.
    ''' </summary>
    Private Sub TDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDate.Click
        Try
            'SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER
            If Not MAINFORM.Usertype.Text.ToUpper = "ADMIN" Then If Val(MAINFORM.GENERAL_OPTIONS_1("SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER")) = 1 Then Exit Sub
        Catch ex As Exception
        End Try
        Using MyDlg As New DATESEARCH
            If MyDlg.ShowDialog() = DialogResult.OK Then
                TDate.Text = Format(MyDlg.MCalender.SelectionStart.Date, "dd/MM/yyyy")
                DateValue = MyDlg.MCalender.SelectionStart.Date
                Onedaycash()
            End If
        End Using
    End Sub
    Private Sub BTNCustomers_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub


#End Region

End Class

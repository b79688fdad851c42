' Sets up a purchase-style entry form: on load it reads user, company and option values from
' MAINFORM, derives TransactionType from the Salestype menu text, builds the template, clears the
' fields and switches to edit mode. Clear resets the totals and requests a fresh invoice number.
' Account_Default_Values and Accountinfor choose and describe the party account held in
' TAccount.Tag. Check_Relationship validates that account and the grid rows. AssignInfo, through
' ASSINGNULLVALUE, turns empty or zero cell tags into the text "Null" or a zero-rate tax account
' ID, so the tags always hold a consistent value.
Partial Public Class Master_Purchase_SUPERMART
    Inherits System.Windows.Forms.Form

    Public WithEvents CGrid As MyDataGridView
    Private WithEvents QuantityLBL As System.Windows.Forms.Label
    Private WithEvents DiscountLBL As System.Windows.Forms.Label
    Private WithEvents TaxLBL As System.Windows.Forms.Label
    Private WithEvents LAcccountinformation As System.Windows.Forms.Label
    Private WithEvents TAccount As System.Windows.Forms.Label
    Private WithEvents GrossLBL As System.Windows.Forms.Label
    Private WithEvents NetAmountLBL As System.Windows.Forms.Label
    Private WithEvents NetchargeLBL As System.Windows.Forms.Label
    Private WithEvents TDate As System.Windows.Forms.Label
    Public WithEvents BTN_Local_UserID As System.Windows.Forms.Label
    Private WithEvents RefVNO As System.Windows.Forms.Label
    Private WithEvents EstNetamountLBL As System.Windows.Forms.Label
    Private WithEvents TMessage As System.Windows.Forms.Label
    Private WithEvents FreeQuantityLBL As System.Windows.Forms.Label
    Private WithEvents RefDate As System.Windows.Forms.Label
    Private WithEvents CommodityCode As System.Windows.Forms.Label
    Public WithEvents Salestype As System.Windows.Forms.ToolStripMenuItem

    Private Sub Master_Purchase_SUPERMART_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Only non-admin users are checked, and any exception while reading the option is
            ' swallowed, which leaves search enabled.
            If MAINFORM.Usertype.Text <> "ADMIN" Then
                If MAINFORM.GENERAL_OPTIONS_1("DISABLE_SEARCH_EXCEPT_ADMIN") = 1 Then
                    BTNSearch.Enabled = False
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            ' The text before the first underscore sets the mode, so "Purchase_Return" gives
            ' "purchase". Text with no underscore is used whole, lowercased.
            TransactionType = Me.Salestype.Text.Split("_")(0).ToLower

            ' Only purchase and purchaseperforma keep these four panels visible. If the split
            ' throws, the panels stay as they are.
            If Not (TransactionType = "purchase" Or TransactionType = "purchaseperforma") Then
                Panel19.Visible = False
                Panel21.Visible = False
                Panel36.Visible = False
                Panel25.Visible = False
            End If
        Catch ex As Exception

        End Try

        ' User and company IDs go into the tags as numbers, while the display names go into the
        ' text.
        BTN_Local_UserID.Tag = Val(MAINFORM.Username.Tag)
        BTN_Local_UserID.Text = MAINFORM.Username.Text
        BTN_Local_CompanyID.Tag = Val(MAINFORM.CompanyName.Tag)
        BTN_Local_CompanyID.Text = MAINFORM.CompanyName.Text
        PGrid.AllowUserToAddRows = True
        FRMCLOSED = False

        Template()

        Clear()
        ' Row height comes from the general options and applies to rows created after this point.
        PGrid.RowTemplate.Height = MAINFORM.GENERAL_OPTIONS_1("GRID_ROW_HEIGHT")
        Goto_Edit(sender, e)

    End Sub
    Public Sub Setfont()

        Dim headerfont As Font
        Try
            ' The option is read as "family,size,style". For example, "Arial,10,1" gives a
            ' 10-point bold Arial, because style is cast to the FontStyle flags. Any other number
            ' of parts, or a failure while building the font, leaves the font Nothing, so that
            ' grid keeps its current font.
            Dim Parts() As String = MAINFORM.GENERAL_OPTIONS_1("GRIDHEADERFONT").ToString.Split(",")
            If Parts.Length = 3 Then
                Dim FontFAMILY As String = Parts(0)
                Dim FontSIZE As Single = Val(Parts(1))
                Dim FontStyleValue As Integer = Val(Parts(2))
                headerfont = New Font(FontFAMILY, FontSIZE, CType(FontStyleValue, FontStyle))
            Else
                headerfont = Nothing
            End If

        Catch ex As Exception
            headerfont = Nothing
        End Try
        Dim BodyFont As Font
        Try
            Dim Parts() As String = MAINFORM.GENERAL_OPTIONS_1("GRIDBODYFONT").ToString.Split(",")
            If Parts.Length = 3 Then
                Dim FontFAMILY As String = Parts(0)
                Dim FontSIZE As Single = Val(Parts(1))
                Dim FontStyleValue As Integer = Val(Parts(2))
                BodyFont = New Font(FontFAMILY, FontSIZE, CType(FontStyleValue, FontStyle))
            Else
                BodyFont = Nothing
            End If


        Catch ex As Exception
            BodyFont = Nothing
        End Try

        If headerfont Is Nothing = False Then

            PGrid.ColumnHeadersDefaultCellStyle.Font = headerfont
            Try
                ' CGrid gets a regular-style font one point smaller than PGrid's header, so size
                ' 10 gives 9. If this fails, the original header font is used instead.
                headerfont = New Font(headerfont.Name, headerfont.Size - 1)

            Catch ex As Exception

            End Try

            CGrid.ColumnHeadersDefaultCellStyle.Font = headerfont
        End If

        If BodyFont Is Nothing = False Then
            PGrid.DefaultCellStyle.Font = BodyFont
            PGrid.RowsDefaultCellStyle.Font = BodyFont
            ' The body font follows the same rule: PGrid keeps the configured font and CGrid gets
            ' the same family one point smaller in regular style.
            BodyFont = New Font(BodyFont.Name, BodyFont.Size - 1)
            Try
                CGrid.RowsDefaultCellStyle.Font = BodyFont

            Catch ex As Exception

            End Try
            CGrid.DefaultCellStyle.Font = BodyFont
        End If
    End Sub

    ''' <summary>
    ''' Starts a new voucher by hiding delete and reprint, setting Mode to NEW, stamping the current
    ''' date, clearing the form and resetting the account.
    ''' </summary>
    Private Sub NewSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal End_Of_Sales As Boolean = True, Optional ByVal ManualVNo As Boolean = False)
        BTNDELETE.Visible = False
        BTNReprint.Visible = False
        Mode = "NEW"
        TDate.Text = Format(Now, "dddd,  dd , MMMM,  yyyy")
        DateValue = Now
        Clear()
        Account_Default_Values()
    End Sub
    Public Sub Account_Default_Values()
        ' The current account is kept only when its AccountType is 1. Otherwise the tag is reset
        ' to 0, Accountinfor picks the first type-1 account by name, and that account's name is
        ' read back into TAccount.
        If SingleInteger("Select AccountType From Master_Account Where ID='" & TAccount.Tag & "'", False) <> 1 Then
            TAccount.Tag = 0
            Accountinfor()
            TAccount.Text = SingleString("Select Name From Master_Account Where ID='" & TAccount.Tag & "'")
        End If
    End Sub
    Public Sub SetCurrentCell()
        Dim ProductIndex As Integer
        Dim BatchIndex As Integer
        ProductIndex = PGrid.Columns("Product").DisplayIndex
        BatchIndex = PGrid.Columns("BatchNO").DisplayIndex
        ' This compares display order, not column order, so a grid the user has reordered still
        ' starts on whichever of Product and BatchNO appears first. Row 0 must exist; the add-row
        ' placeholder enabled at load provides it.
        If ProductIndex <= BatchIndex Then
            PGrid.CurrentCell = PGrid.Rows(0).Cells("Product")
        Else
            PGrid.CurrentCell = PGrid.Rows(0).Cells("BatchNO")
        End If
        PGrid.CurrentCell.Style.SelectionBackColor = Color.Goldenrod
    End Sub
    Public Sub Accountinfor()
        Try
            Try
                ' A missing or zero tag falls back to the first type-1 account in name order.
                If TAccount.Tag Is Nothing Then TAccount.Tag = SingleInteger("Select Top(1) Id From Master_Account Where AccountType=1  Order By Name", False)
                If Val(TAccount.Tag) = 0 Then TAccount.Tag = SingleInteger("Select Top(1) Id From Master_Account Where AccountType=1  Order By Name", False)
            Catch ex As Exception

            End Try

            ' Builds three lines: the name, then full name and first address line, then phone and
            ' city. A failure leaves only the lines built so far.
            LAcccountinformation.Text = ""
            LAcccountinformation.Text &= SingleString("Select Name  from Master_Account Where ID='" & Val(TAccount.Tag.ToString) & "'") & vbCrLf
            LAcccountinformation.Text &= SingleString("Select FullName +','+Address1  from Master_Account where ID ='" & Val(TAccount.Tag.ToString) & "'") & vbCrLf
            LAcccountinformation.Text &= SingleString("Select Phone1 +','+City  from Master_Account where ID ='" & Val(TAccount.Tag.ToString) & "'") & vbCrLf
        Catch ex As Exception

        End Try
    End Sub

    Public Sub Clear()
        ' A new invoice number is requested for the Salestype and the header table named from
        ' TABLE, with TInvoice.Tag passed along.
        TInvoice.Text = InvoiceID(Salestype.Text, TABLE & "_Header", "", "", 0, "", TInvoice.Tag)
        PricelistS = "STANDARD"
        PGrid.Rows.Clear()

        EstNetamountLBL.Text = 0
        GrossLBL.Text = 0
        TaxLBL.Text = 0
        TMessage.Text = ""
        RefVNO.Text = ""
        CommodityCode.Text = "0.00"
        RefDate.Text = ""
        QuantityLBL.Text = 0
        FreeQuantityLBL.Text = 0
        DiscountLBL.Text = 0
        NetAmountLBL.Text = 0
        NetchargeLBL.Text = 0
        ' The accessible description is cleared with the text, so it is reset for each voucher
        ' too.
        NetchargeLBL.AccessibleDescription = ""

    End Sub

    Public Function Check_Relationship() As Boolean
        Dim I As Integer
        ' DBNull, Nothing and the text "Null" are all turned into 0 first, so the comparison below
        ' works on a number.
        If IsDBNull(TAccount.Tag) Then TAccount.Tag = 0

        PricelistS = "STANDARD"
        If TAccount.Tag Is Nothing Then TAccount.Tag = 0
        If TAccount.Tag.ToString = "Null" Then TAccount.Tag = 0
        ' A zero tag or blank name blocks the save unless the account label is hidden. In that
        ' case the tag becomes "Null" and checking moves on to the rows. When the label is visible
        ' and the ID found by the typed name (quotes doubled) equals the tag, TAccount_Click is
        ' raised. Either way, False is returned.
        If TAccount.Tag = 0 Or TAccount.Text.Replace(" ", "") = "" Then
            If TAccount.Visible = False Then
                TAccount.Tag = "Null"
            Else
                If SingleInteger("Select ID From Master_Account Where Name='" & TAccount.Text.Replace("'", "''") & "'", False) = Val(TAccount.Tag) Then
                    TAccount_Click(Nothing, Nothing)
                End If
                Return False

            End If

        End If

        ' The loop stops at RowCount - 2 to skip the trailing new-row placeholder. The first row
        ' with error text ends validation and is reported 1-based, so index 0 is row 1.
        For I = 0 To PGrid.Rows.Count - 2
            If PGrid.Rows(I).ErrorText <> "" Then
                MsgBox("Error In " & I + 1 & " Row.")
                Return False
            End If

        Next
        ' A RowCount of 1 means only the placeholder row is present, so counts of 0 or 1 both mean
        ' no data.
        If PGrid.RowCount - 1 = 0 Or PGrid.RowCount = 0 Then
            MsgBox("No Rows Found")
            Return False
        End If
        Return True
    End Function
    Public Sub ASSINGNULLVALUE(ByVal I As Integer, ByVal COLNAME As String)
        Dim TagMissing As Boolean = False
        ' A tag counts as missing when it is Nothing, DBNull or numerically zero. Because
        ' Val("Null") is 0, a tag already set to "Null" counts as missing again.
        If PGrid.Rows(I).Cells(COLNAME).Tag Is Nothing Then TagMissing = True
        If TagMissing = False Then
            If IsDBNull(PGrid.Rows(I).Cells(COLNAME).Tag) Then TagMissing = True
        End If
        If TagMissing = False Then
            If Val(PGrid.Rows(I).Cells(COLNAME).Tag) = 0 Then TagMissing = True
        End If

        If TagMissing Then
            PGrid.Rows(I).Cells(COLNAME).Tag = "Null"
            If COLNAME = "TAX" Then
                ' For TAX only, a missing tag is replaced by the ID of a zero-rate tax account
                ' (type 50). If that lookup gives 0, the tag stays "Null". The query runs a second
                ' time to get the stored value.
                Dim DefaultTaxID As Integer = SingleInteger("SELECT ID FROM MASTER_account WHERE accounttype=50 AND TAXRATE=0", False)
                If DefaultTaxID = 0 Then
                    PGrid.Rows(I).Cells(COLNAME).Tag = "Null"
                Else
                    PGrid.Rows(I).Cells(COLNAME).Tag = SingleInteger("SELECT ID FROM MASTER_account WHERE accounttype=50 AND TAXRATE=0", False)
                End If
            End If


        End If
    End Sub
    Public Sub AssignInfo(ByVal I As Integer)
        ' Normalises the TAX, FreeProduct and BatchNo tags of row I, then sets a DBNull free
        ' quantity to 0.
        ASSINGNULLVALUE(I, "TAX")
        ASSINGNULLVALUE(I, "FreeProduct")
        ASSINGNULLVALUE(I, "BatchNo")
        If IsDBNull(PGrid.Rows(I).Cells("FreeProductQty").Value) Then PGrid.Rows(I).Cells("FreeProductQty").Value = 0
    End Sub


End Class

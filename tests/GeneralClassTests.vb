Imports cynetra

''' <summary>The data functions the screens rest on, through the stand-in on the shipped schema.</summary>
Public Class GeneralClassTests

    <Fact>
    Public Sub InvoiceID_gives_the_next_number_of_the_series_and_honours_a_prefix()
        Assert.True(Cmd_Execute("Insert Into Voucher_Series (Type, Prefix) Values ('TESTSERIES', 'TS')"))
        Assert.Equal("TS-1", InvoiceID("TESTSERIES", "CASH_HEADER", "", "", 0, "", ""))
        Assert.True(Cmd_Execute("Insert Into Cash_Header (VNo, Type) Values ('TS-9', 'TESTSERIES')"))
        Assert.True(Cmd_Execute("Insert Into Cash_Header (VNo, Type) Values ('ts-10', 'TESTSERIES')"))
        Assert.True(Cmd_Execute("Insert Into Cash_Header (VNo, Type) Values ('TS-X', 'TESTSERIES')"))
        Assert.Equal("TS-11", InvoiceID("TESTSERIES", "CASH_HEADER"))
        ' A prefix passed by the screen wins over the series; a type without a series is its own prefix.
        Assert.Equal("U7-1", InvoiceID("TESTSERIES", "CASH_HEADER", 7, "", 0, "01/01/24", "U7"))
        Assert.Equal("NOSERIES-1", InvoiceID("NOSERIES", "CASH_HEADER", "", "", 0, "", ""))
    End Sub

    <Fact>
    Public Sub Cmd_Execute_is_False_for_a_failing_statement()
        Assert.False(Cmd_Execute("Insert Into No_Such_Table (VNo) Values ('1')"))
        Assert.True(Cmd_Execute("Update Master_Unit Set Name = Name Where ID = 0"))
    End Sub

    <Fact>
    Public Sub The_single_value_functions_give_their_empty_value_for_a_missing_row()
        Assert.Equal("", SingleString("Select Name From Master_Account Where ID = -1"))
        Assert.Equal(0, SingleInteger("Select ID From Master_Account Where Name = 'NO SUCH'", False))
        Assert.Equal(0D, SingleDecimal("Select Balance From Master_Account Where ID = -1"))
        Assert.Equal(0.0, SingleDouble("Select TaxRate From Master_Account Where ID = -1"))
        Assert.Equal(0, Get_Datatable("Select * From Master_Account Where ID = -1").Rows.Count)
        ' A failing lookup reads as no row, as the screens expect of an empty ID.
        Assert.Equal("", SingleString("Select Name From Master_Account Where ID = ''"))
        ' Text compares without regard to case, and whole numbers lose their fraction.
        Assert.Equal("CASH", SingleString("Select Name From Master_Account Where Name = 'cash'"))
        Assert.Equal(2, SingleInteger("Select 2.75"))
    End Sub

    <Fact>
    Public Sub Get_Expression_evaluates_a_weight_scale_text()
        Assert.Equal(3.25D, Get_Expression("2*1.5+0.25"))
        Assert.Equal(0D, Get_Expression(""))
        Assert.Equal(0D, Get_Expression("2 kg"))
        Assert.Equal(0.5D, SingleWeightscale("1/2"))
    End Sub

End Class

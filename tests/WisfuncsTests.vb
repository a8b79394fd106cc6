''' <summary>
''' The conversions between the module's hex registers and the text the windows show.
''' </summary>
Public Class WisfuncsTests

    ''' <summary>
    ''' One shared instance serves every test.
    ''' </summary>
    Private ReadOnly wfunc As New functions.wisfuncs()

    <Fact>
    Public Sub Identity_fields_read_as_text_up_to_their_padding()
        Assert.Equal("RAO200", wfunc.zaldedorAsciiTostr("52414F323030000000000000"))
        ' All-padding fields read as empty text.
        Assert.Equal("", wfunc.zaldedorAsciiTostr("0000000000000000"))
    End Sub

    <Fact>
    Public Sub A_float_register_reads_in_reversed_byte_order()
        ' Length 8 reverses the byte pairs, turning register order 0000C842 into 42C80000, which
        ' reads as 100.
        Assert.Equal("42C80000", wfunc.strAlignment("0000C842", 8))
        Assert.Equal("100", wfunc.hexStrtoFloatStr("42C80000"))
        Assert.Equal("-12.5", wfunc.hexStrtoFloatStr(wfunc.strAlignment("000048C1", 8)))
    End Sub

    <Fact>
    Public Sub A_written_float_reads_back_the_same()
        ' Output is in register order, so the round trips below realign before reading.
        Assert.Equal("0000C842", wfunc.FloatToHexStr("100"))
        For Each text As String In {"0", "12.5", "-3.75", "0.001"}
            Dim hex As String = wfunc.FloatToHexStr(text)
            ' hex.Length makes the realignment span the whole written string.
            Assert.Equal(text, wfunc.hexStrtoFloatStr(wfunc.strAlignment(hex, hex.Length)))
        Next
    End Sub

    <Fact>
    Public Sub Fixed_point_text_rounds_to_the_given_digits()
        Assert.Equal("100.0000", wfunc.fixpointFloatStr("100", 4))
        Assert.Equal("12.346", wfunc.fixpointFloatStr("12.34567", 3))
        ' Decimal comparison checks only the value, not the padded digits.
        Assert.Equal(50.0D, Convert.ToDecimal(wfunc.fixpointFloatStr("50", 3)))
    End Sub

End Class

Namespace Global.functions

    ''' <summary>
    ''' Text and number conversions for the hex strings the module sends and receives.
    ''' </summary>
    Public Class wisfuncs

        ''' <summary>
        ''' Hex pairs of ASCII bytes, padded with 00, to text; e.g. "524130" + "0000" gives "RA0".
        ''' </summary>
        Public Function zaldedorAsciiTostr(ByVal hex As String) As String
            Dim text As String = ""
            For i As Integer = 0 To hex.Length - 2 Step 2
                Dim code As Integer = Convert.ToInt32(hex.Substring(i, 2), 16)
                If code = 0 Then Exit For
                text &= Chr(code)
            Next
            Return text
        End Function

        ''' <summary>
        ''' Reverses the order of the bytes (hex pairs) in the first length characters:
        ''' "0000C842" gives "42C80000".
        ''' </summary>
        Public Function strAlignment(ByVal hex As String, ByVal length As Integer) As String
            Dim aligned As String = ""
            For i As Integer = 0 To length - 2 Step 2
                aligned = hex.Substring(i, 2) & aligned
            Next
            Return aligned
        End Function

        ''' <summary>
        ''' Big-endian hex of an IEEE-754 single to its text: "42C80000" gives "100".
        ''' </summary>
        Public Function hexStrtoFloatStr(ByVal hex As String) As String
            Dim bits As Integer = Convert.ToInt32(hex, 16)
            Return BitConverter.ToSingle(BitConverter.GetBytes(bits), 0).ToString()
        End Function

        ''' <summary>
        ''' A number's text to the hex of its single's bytes in register (little-endian) order:
        ''' "100" gives "0000C842".
        ''' </summary>
        Public Function FloatToHexStr(ByVal text As String) As String
            Dim bytes As Byte() = BitConverter.GetBytes(Convert.ToSingle(text))
            Return BitConverter.ToString(bytes).Replace("-", "")
        End Function

        ''' <summary>
        ''' The number with the given digits after the point: "100", 4 gives "100.0000".
        ''' </summary>
        Public Function fixpointFloatStr(ByVal text As String, ByVal digits As Integer) As String
            Return Convert.ToDouble(text).ToString("F" & digits)
        End Function

    End Class

End Namespace

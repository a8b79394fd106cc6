''' <summary>
''' keytype.checkText, which rewrites a text box for each key pressed; its type argument is 1 for
''' numbers, 2 for floats and 3 for hex.
''' </summary>
Public Class KeytypeTests

    ''' <summary>
    ''' Type codes passed as checkText's second argument. A key the type refuses empties the box
    ''' instead of leaving it unchanged: "12" followed by a period gives "".
    ''' </summary>
    Private Const NUMBER_TYPE As Integer = 1
    Private Const FLOAT_TYPE As Integer = 2
    Private Const HEX_TYPE As Integer = 3

    ''' <summary>
    ''' Presses the keys one after another on a box holding text, with the caret at its end.
    ''' </summary>
    Private Shared Function Typed(ByVal type As Integer, ByVal text As String, ByVal ParamArray keys As Keys()) As String
        Dim box As New TextBox()
        box.Text = text
        ' The caret goes to the end so that each accepted key is appended, because checkText edits
        ' at SelectionStart.
        box.SelectionStart = text.Length
        Dim checker As New RAO200.keytype()
        For Each key As Keys In keys
            checker.checkText(box, type, New KeyEventArgs(key))
        Next
        Return box.Text
    End Function

    <Fact>
    Public Sub Number_keys_take_digits_and_a_leading_minus()
        Assert.Equal("-17", Typed(NUMBER_TYPE, "", Keys.OemMinus, Keys.D1, Keys.NumPad7))
        ' A minus typed after a digit is dropped without clearing the box, so "5" stays "5".
        Assert.Equal("5", Typed(NUMBER_TYPE, "5", Keys.Subtract))
        Assert.Equal("", Typed(NUMBER_TYPE, "12", Keys.OemPeriod))
    End Sub

    <Fact>
    Public Sub Float_keys_take_one_point()
        ' The second point is dropped and typing goes on, so -, 1, ., 2, ., 5 gives "-1.25".
        Assert.Equal("-1.25", Typed(FLOAT_TYPE, "", Keys.Subtract, Keys.D1, Keys.Decimal, Keys.D2, Keys.Decimal, Keys.NumPad5))
        ' The main keyboard's period is a point too.
        Assert.Equal("2.5", Typed(FLOAT_TYPE, "", Keys.D2, Keys.OemPeriod, Keys.OemPeriod, Keys.D5))
        Assert.Equal("", Typed(FLOAT_TYPE, "1.5", Keys.A))
    End Sub

    <Fact>
    Public Sub Hex_keys_take_digits_and_A_to_F()
        Assert.Equal("9AF", Typed(HEX_TYPE, "", Keys.NumPad9, Keys.A, Keys.F))
        Assert.Equal("", Typed(HEX_TYPE, "9A", Keys.G))
    End Sub

    <Fact>
    Public Sub Nothing_is_added_at_MaxLength()
        Dim box As New TextBox()
        box.MaxLength = 3
        box.Text = "123"
        ' The box already holds MaxLength characters, so the digit is dropped and the text is
        ' kept.
        Call New RAO200.keytype().checkText(box, NUMBER_TYPE, New KeyEventArgs(Keys.D4))
        Assert.Equal("123", box.Text)
    End Sub

    <Fact>
    Public Sub Backspace_deletes_left_of_the_caret()
        Dim box As New TextBox()
        box.Text = "123"
        box.SelectionStart = 2
        Call New RAO200.keytype().checkText(box, FLOAT_TYPE, New KeyEventArgs(Keys.Back))
        Assert.Equal("13", box.Text)
        ' With the caret at 2 in "123", backspace removes the "2" and moves the caret back to 1.
        Assert.Equal(1, box.SelectionStart)
    End Sub

    <Fact>
    Public Sub A_selection_is_removed_before_the_key()
        Dim box As New TextBox()
        box.Text = "12345"
        box.Select(1, 2)
        Call New RAO200.keytype().checkText(box, NUMBER_TYPE, New KeyEventArgs(Keys.D9))
        ' Select(1, 2) covers "23". It is removed and the 9 lands at the end, not where the
        ' selection was: "12345" becomes "1459".
        Assert.Equal("1459", box.Text)
        ' Backspace only removes the selection.
        box.Select(1, 2)
        Call New RAO200.keytype().checkText(box, NUMBER_TYPE, New KeyEventArgs(Keys.Back))
        ' In "1459" the selection is "45", and backspace removes only those two characters.
        Assert.Equal("19", box.Text)
        box.SelectAll()
        Call New RAO200.keytype().checkText(box, FLOAT_TYPE, New KeyEventArgs(Keys.D7))
        Assert.Equal("7", box.Text)
    End Sub

End Class

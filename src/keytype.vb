''' <summary>
''' Filters typing into a TextBox by rebuilding its Text from a KeyDown event, according to an
''' integer input kind (0 text, 1 integer, 2 decimal, 3 hexadecimal). With no selection, Backspace
''' deletes the character before the caret and other keys are appended at the end. With a selection,
''' the selected span is cut first and the key is then applied to the shortened text. Keys the kind
''' does not allow empty the whole box. The method never touches e.Handled or e.SuppressKeyPress, so
''' the caller decides whether the control's own key handling also runs.
''' </summary>
Public Class keytype

    ''' <summary>
    ''' The numeric values are what callers pass as the type argument of checkText.
    ''' </summary>
    Private Enum TEXTINPUTTYPE
        STRING_TYPE = 0
        NUMBER_TYPE = 1
        FLOAT_TYPE = 2
        HEX_TYPE = 3

    End Enum

    Public Sub checkText(ByRef txtbox As TextBox, ByVal type As Integer, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' chkFloat records whether a decimal point is already present, so only one can be added.
        ' chkMinus is reset on every call, so the leading-minus rule really comes from the
        ' empty-text check.
        Dim chkFloat As Boolean = False
        Dim chkMinus As Boolean = False

        If txtbox.Text.Contains(".") Then
            chkFloat = True
        End If

        ' Splits into the no-selection path (Backspace or append) and the selection path (cut the
        ' selection, then apply the key).
        If txtbox.SelectionLength = 0 Then

            If e.KeyCode = Keys.Back Then

                If txtbox.SelectionLength = 0 Then
                    'ไม่ได้เลือกข้อความ
                    If txtbox.Text.Length > 0 Then
                        ' Backspace with the caret at 0 does nothing. Otherwise the character
                        ' before the caret goes and the caret moves back one, e.g. "123" with the
                        ' caret at 2 becomes "13" with the caret at 1.
                        If txtbox.SelectionStart > 0 Then
                            Dim pos As Integer = txtbox.SelectionStart
                            txtbox.Text = txtbox.Text.Remove(pos - 1, 1)
                            txtbox.SelectionStart = pos - 1
                        End If

                    End If
                Else
                    'ได้เลือกข้อความ
                    Dim pos As Integer = txtbox.SelectionStart
                    txtbox.Text = txtbox.Text.Remove(pos, txtbox.SelectionLength)
                    txtbox.SelectionStart = pos
                End If

                If txtbox.Text.Contains(".") Then
                    chkFloat = True
                Else
                    chkFloat = False
                End If

            Else

                ' STRING_TYPE has an empty case, so no text is changed here for free text.
                Select Case type

                    Case TEXTINPUTTYPE.STRING_TYPE


                    Case TEXTINPUTTYPE.NUMBER_TYPE

                        ' Nothing is appended once the length reaches MaxLength. At that limit,
                        ' disallowed keys also leave the text alone instead of clearing it.
                        If txtbox.Text.Length < txtbox.MaxLength Then
                            ' Numpad key codes run 96–105; subtracting 48 gives the character
                            ' codes of '0'–'9', e.g. NumPad7 is 103, and 103 - 48 = 55 gives '7'.
                            If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
                                ' Digits always go at the end, whatever the caret position, and
                                ' the caret is moved to the end after them.
                                txtbox.Text &= (Convert.ToChar(e.KeyValue - 48)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            ElseIf e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
                                ' The top-row digit keys D0–D9 already have key values equal to
                                ' the codes of '0'–'9'.
                                txtbox.Text &= (Convert.ToChar(e.KeyValue)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            Else
                                If e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                                    ' A minus is accepted only into an empty box, making it a
                                    ' leading sign: "" becomes "-", while "12" ignores it.
                                    If txtbox.Text = "" Then
                                        If chkMinus = False Then
                                            chkMinus = True
                                            txtbox.Text &= "-"
                                            txtbox.SelectionStart = txtbox.Text.Length
                                        End If
                                    End If
                                Else
                                    ' Any other key, including modifiers such as Shift, erases
                                    ' everything, e.g. typing "x" into "12" leaves "".
                                    txtbox.Text = ""

                                End If

                            End If
                        End If

                    ' Same rules as the integer case, plus one decimal point, so inputs such as
                    ' "-.5" can be built.
                    Case TEXTINPUTTYPE.FLOAT_TYPE

                        If txtbox.Text.Length < txtbox.MaxLength Then
                            If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
                                txtbox.Text &= (Convert.ToChar(e.KeyValue - 48)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            ElseIf e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
                                txtbox.Text &= (Convert.ToChar(e.KeyValue)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            ElseIf e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.OemPeriod Then
                                ' A second point is ignored, e.g. "3.1" stays "3.1" when "." is
                                ' pressed.
                                If chkFloat = False Then
                                    chkFloat = True
                                    txtbox.Text &= "."
                                    txtbox.SelectionStart = txtbox.Text.Length
                                End If
                            Else
                                If e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                                    If txtbox.Text = "" Then
                                        If chkMinus = False Then
                                            chkMinus = True
                                            txtbox.Text &= "-"
                                            txtbox.SelectionStart = txtbox.Text.Length
                                        End If
                                    End If

                                Else
                                    ' Here too, any key not handled above erases the whole text.
                                    txtbox.Text = ""
                                End If

                            End If
                        End If


                    ' The keys A–F have key values 65–70, the codes of uppercase 'A'–'F', so hex
                    ' letters are always added in uppercase whatever the Shift state. Minus or a
                    ' point clears the box.
                    Case TEXTINPUTTYPE.HEX_TYPE

                        If txtbox.Text.Length < txtbox.MaxLength Then
                            If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
                                txtbox.Text &= (Convert.ToChar(e.KeyValue - 48)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            ElseIf e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
                                txtbox.Text &= (Convert.ToChar(e.KeyValue)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            ElseIf e.KeyCode >= Keys.A And e.KeyCode <= Keys.F Then
                                txtbox.Text &= (Convert.ToChar(e.KeyValue)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            Else
                                txtbox.Text = ""
                            End If
                        End If

                End Select
            End If
        Else

            ' A selection that covers all the text simply empties it. Otherwise the span is cut
            ' and the caret placed at its start, e.g. "12345" with 2 characters selected from 1
            ' becomes "145" with the caret at 1.
            If txtbox.SelectionLength = txtbox.Text.Length Then
                txtbox.Text = ""
            Else
                Dim pos As Integer = txtbox.SelectionStart
                Dim Len As Integer = txtbox.SelectionLength

                txtbox.Text = txtbox.Text.Remove(pos, Len)
                txtbox.SelectionStart = pos
            End If
            ' Recomputed after the cut, so a decimal point that was inside the selection can be
            ' typed again.
            chkFloat = txtbox.Text.Contains(".")

            ' The key is applied only while the shortened text is under MaxLength; Backspace only
            ' removes the selection.
            If txtbox.Text.Length < txtbox.MaxLength AndAlso e.KeyCode <> Keys.Back Then

                ' The same per-kind rules as the no-selection path, applied to the shortened text.
                ' New characters still go at the end, not where the selection was.
                Select Case type

                    Case TEXTINPUTTYPE.STRING_TYPE

                    Case TEXTINPUTTYPE.NUMBER_TYPE

                        If txtbox.Text.Length < txtbox.MaxLength Then
                            If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
                                txtbox.Text &= (Convert.ToChar(e.KeyValue - 48)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            ElseIf e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
                                txtbox.Text &= (Convert.ToChar(e.KeyValue)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            Else
                                If e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                                    ' After a full-text selection is cut the box is empty, so
                                    ' pressing minus over a selected "42" leaves "-".
                                    If txtbox.Text = "" Then
                                        If chkMinus = False Then
                                            chkMinus = True
                                            txtbox.Text &= "-"
                                            txtbox.SelectionStart = txtbox.Text.Length
                                        End If
                                    End If
                                Else
                                    ' A disallowed key therefore removes the selection and then
                                    ' the rest of the text.
                                    txtbox.Text = ""
                                End If

                            End If
                        End If

                    Case TEXTINPUTTYPE.FLOAT_TYPE

                        If txtbox.Text.Length < txtbox.MaxLength Then
                            If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
                                txtbox.Text &= (Convert.ToChar(e.KeyValue - 48)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            ElseIf e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
                                txtbox.Text &= (Convert.ToChar(e.KeyValue)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            ElseIf e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.OemPeriod Then
                                ' chkFloat was refreshed after the cut, so this allows a point
                                ' only if none survived the cut.
                                If chkFloat = False Then
                                    chkFloat = True
                                    txtbox.Text &= "."
                                    txtbox.SelectionStart = txtbox.Text.Length
                                End If
                            Else
                                If e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                                    If txtbox.Text = "" Then
                                        If chkMinus = False Then
                                            chkMinus = True
                                            txtbox.Text &= "-"
                                            txtbox.SelectionStart = txtbox.Text.Length
                                        End If
                                    End If
                                Else
                                    ' As in the integer case, any other key leaves the box empty.
                                    txtbox.Text = ""
                                End If

                            End If
                        End If

                    ' Hex rules as above: digits from either key row and uppercase A–F.
                    Case TEXTINPUTTYPE.HEX_TYPE
                        If txtbox.Text.Length < txtbox.MaxLength Then
                            If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
                                txtbox.Text &= (Convert.ToChar(e.KeyValue - 48)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            ElseIf e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
                                txtbox.Text &= (Convert.ToChar(e.KeyValue)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            ElseIf e.KeyCode >= Keys.A And e.KeyCode <= Keys.F Then
                                txtbox.Text &= (Convert.ToChar(e.KeyValue)).ToString()
                                txtbox.SelectionStart = txtbox.Text.Length
                            Else
                                ' Any other key empties the box after the selection has already
                                ' been cut.
                                txtbox.Text = ""
                            End If
                        End If
                End Select


            End If
        End If
    End Sub
End Class

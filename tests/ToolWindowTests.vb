''' <summary>
''' The Tool menu's windows, opened from a connected main window as a user opens them.
''' </summary>
Public Class ToolWindowTests

    ''' <summary>
    ''' Clicks a Tool menu item and returns the window it opened.
    ''' </summary>
    Private Shared Function Opened(Of T As Form)(ByVal item As ToolStripMenuItem) As T
        ' Clicking an item only starts opening the window; the window is looked up after the
        ' messages are pumped.
        item.PerformClick()
        Application.DoEvents()
        ' Single fails if the click opened no window or a second one.
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    ''' <summary>
    ''' Selects all of a box and types the keys into it.
    ''' </summary>
    Private Shared Sub TypeInto(ByVal box As TextBox, ByVal ParamArray keys As Keys())
        ' Selecting everything first means the typed keys replace what the box held, instead of
        ' adding to it.
        box.SelectAll()
        For Each key As Keys In keys
            Ui.Press(box, key)
        Next
    End Sub

    ''' <summary>
    ''' Type, min in, max in, min out and max out as a scaling window shows them.
    ''' </summary>
    Private Shared Function Scaling(ByVal window As Form) As String
        ' Controls are found by name, searching nested containers, so the same helper reads both
        ' frmAOScale and frmAOTest. Single fails if a name is missing or repeated.
        Return String.Join(" ", {"txtAOType", "txtMinScaleIn", "txtMaxScaleIn", "txtMinScaleOut", "txtMaxScaleOut"}.Select(Function(name) window.Controls.Find(name, True).Single().Text))
    End Function

    Private Shared Function Outputs(ByVal monitor As RAO200.frmAIOMonitor) As String
        Return String.Join(" ", monitor.txtOutput1.Text, monitor.txtOutput2.Text, monitor.txtOutput3.Text, monitor.txtOutput4.Text)
    End Function

    <Fact>
    Public Sub AO_Scaling_shows_and_sets_a_channel_scaling_that_survives_a_reboot()
        Using device As New StandIn()
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = ModuleJobTests.Connected()
                    Dim window As RAO200.frmAOScale = Opened(Of RAO200.frmAOScale)(main.tsmiAOScaling)
                    Assert.Equal("mA 0.0000 100.0000 4.0000 20.0000", Scaling(window))
                    window.cmbAOCH.SelectedIndex = 1
                    ' Channel 2 in Volt, with inputs 0 to 100 scaled onto outputs 0 to 10.
                    Assert.Equal("Volt 0.0000 100.0000 0.0000 10.0000", Scaling(window))

                    ' The new channel 2 scaling will be -50 to 20.5 in and 1 to 5 out.
                    TypeInto(window.txtMinScaleIn, Keys.OemMinus, Keys.D5, Keys.NumPad0)
                    TypeInto(window.txtMaxScaleIn, Keys.D2, Keys.D0, Keys.Decimal, Keys.D5)
                    ' Q is refused and empties the box, so the 1 is typed into it afresh.
                    TypeInto(window.txtMinScaleOut, Keys.D9, Keys.Q)
                    Assert.Equal("", window.txtMinScaleOut.Text)
                    TypeInto(window.txtMinScaleOut, Keys.D1)
                    TypeInto(window.txtMaxScaleOut, Keys.D5)
                    window.btnSet.PerformClick()

                    Assert.Equal("OK", main.SendCommand("RSTSYS"))
                    ' Switching channels away and back makes the window show channel 2 again.
                    window.cmbAOCH.SelectedIndex = 0
                    window.cmbAOCH.SelectedIndex = 1
                    Assert.Equal("Volt -50.0000 20.5000 1.0000 5.0000", Scaling(window))

                    ' An empty box, or writes the module does not answer, are reported and not saved.
                    Dim messages As New List(Of String)
                    ' Backspace over the selected text leaves the box empty. Set then reports the
                    ' number conversion's own error text.
                    TypeInto(window.txtMaxScaleOut, Keys.Back)
                    Ui.WhenMessage(messages)
                    window.btnSet.PerformClick()
                    TypeInto(window.txtMaxScaleOut, Keys.D8)
                    device.Silent()
                    Ui.WhenMessage(messages)
                    window.btnSet.PerformClick()
                    device.Answering()
                    ' Both failures are reported, in order, and each box is closed by its own
                    ' WhenMessage.
                    Assert.Equal({"Input string was not in a correct format.", "Can't write data to module"}, messages)
                    Ui.Pump(1)
                    Assert.Equal("OK", main.SendCommand("RSTSYS"))
                    window.cmbAOCH.SelectedIndex = 0
                    window.cmbAOCH.SelectedIndex = 1
                    Assert.Equal("Volt -50.0000 20.5000 1.0000 5.0000", Scaling(window))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AO_Testing_drives_a_channel_output_until_it_closes()
        Using New StandIn()
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = ModuleJobTests.Connected()
                    Dim wfunc As New functions.wisfuncs()
                    ' A raw write through SendCommand sets a known starting value before any
                    ' window opens.
                    main.SendCommand("WREG01C40004" & wfunc.FloatToHexStr("0"))
                    ' The monitor is opened first so that outputs can be read while the test
                    ' window is still open.
                    Dim monitor As RAO200.frmAIOMonitor = Opened(Of RAO200.frmAIOMonitor)(main.tsmiAOMonitoring)
                    Dim window As RAO200.frmAOTest = Opened(Of RAO200.frmAOTest)(main.tsmiAOTest)
                    ' frmAOTest opens on channel 1 with the same scaling the scaling window shows.
                    Assert.Equal("mA 0.0000 100.0000 4.0000 20.0000", Scaling(window))

                    ' An empty value box is reported, and nothing is written.
                    Dim messages As New List(Of String)
                    TypeInto(window.txtInValue, Keys.Back)
                    Ui.WhenMessage(messages)
                    window.btnSet.PerformClick()
                    Assert.Equal({"Input string was not in a correct format."}, messages)
                    ' This raw read still answers "00", so the failed Set wrote nothing.
                    Assert.Equal("00", main.SendCommand("RREG01B40001"))

                    TypeInto(window.txtInValue, Keys.D5, Keys.D0)
                    window.btnSet.PerformClick()
                    ' Input 50 on 0 to 100 mapped onto 4 to 20 mA gives 4 + 0.5 × 16 = 12.
                    Assert.Equal("12.0000", window.txtOutValue.Text)
                    monitor.btnRead.PerformClick()
                    Assert.Equal("12.0000 0.0000 12.0000 3.7500", Outputs(monitor))

                    ' Channel 2's input span is now zero: Set writes nothing.
                    window.cmbAOCH.SelectedIndex = 1
                    ' With channel 2 selected, a valid value still produces no output, as the
                    ' comment above explains.
                    TypeInto(window.txtInValue, Keys.D3)
                    window.btnSet.PerformClick()
                    ' The output box keeps channel 1's 12, and the raw read below still answers
                    ' "00".
                    Assert.Equal("12.0000", window.txtOutValue.Text)
                    Assert.Equal("00", main.SendCommand("RREG01F40001"))

                    ' Closing the test window gives channel 1 back the 6 it shows when nothing
                    ' drives it, and the raw read answers "00" again.
                    window.Close()
                    monitor.btnRead.PerformClick()
                    Assert.Equal("6.0000 0.0000 12.0000 3.7500", Outputs(monitor))
                    Assert.Equal("00", main.SendCommand("RREG01B40001"))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AO_Monitoring_reads_once_or_every_few_seconds()
        Using New StandIn()
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = ModuleJobTests.Connected()
                    Dim monitor As RAO200.frmAIOMonitor = Opened(Of RAO200.frmAIOMonitor)(main.tsmiAOMonitoring)
                    monitor.btnRead.PerformClick()
                    Assert.Equal({"12.5000", "25.0000", "50.0000", "75.0000"}, {monitor.txtInput1.Text, monitor.txtInput2.Text, monitor.txtInput3.Text, monitor.txtInput4.Text})
                    ' Each output is its input scaled onto its channel's span. Channel 1: 4 +
                    ' 0.125 × 16 = 6 mA. Channel 2: 25 % of 10 V = 2.5. Channel 3: 50 % gives 12
                    ' mA. Channel 4: 75 % of 5 V = 3.75.
                    Assert.Equal("6.0000 2.5000 12.0000 3.7500", Outputs(monitor))

                    monitor.chkAutoRead.Checked = True
                    ' A decimal point is refused in the interval box, which empties it.
                    TypeInto(monitor.txtAutoReadTime, Keys.D1, Keys.Decimal)
                    Assert.Equal("", monitor.txtAutoReadTime.Text)
                    ' An empty interval or 0 starts no auto read.
                    monitor.btnRead.PerformClick()
                    ' The button text stays "Read" when no auto read was started.
                    Assert.Equal("Read", monitor.btnRead.Text)
                    TypeInto(monitor.txtAutoReadTime, Keys.D0)
                    monitor.btnRead.PerformClick()
                    Assert.Equal("Read", monitor.btnRead.Text)
                    TypeInto(monitor.txtAutoReadTime, Keys.D1)
                    monitor.btnRead.PerformClick()
                    ' A one-second interval starts auto read, and the button turns into "Stop
                    ' Read".
                    Assert.Equal("Stop Read", monitor.btnRead.Text)
                    ' Channel 4 bypassed at 100 % of its 0..5 V span: the next automatic read shows 5.
                    main.SendCommand("WREG02700004" & New functions.wisfuncs().FloatToHexStr("100"))
                    main.SendCommand("WREG0274000101")
                    ' The one-second auto read must show the new value within three seconds, with
                    ' no click.
                    Assert.True(Ui.WaitUntil(Function() monitor.txtOutput4.Text = "5.0000", 3))

                    monitor.btnRead.PerformClick()
                    Assert.Equal("Read", monitor.btnRead.Text)
                    main.SendCommand("WREG0274000100")
                    Ui.Pump(2)
                    ' Auto read was stopped before the last write, so two seconds later the box
                    ' still shows 5.
                    Assert.Equal("5.0000", monitor.txtOutput4.Text)

                    ' Closing the window ends auto read.
                    monitor.btnRead.PerformClick()
                    monitor.Close()
                    ' The status bar is cleared after closing. It stays empty only if no timed
                    ' read runs after the window has closed.
                    main.ToolStripStatusLabel3.Text = ""
                    Ui.Pump(2.5)
                    Assert.Equal("", main.ToolStripStatusLabel3.Text)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Each_tool_window_opens_once_at_a_time()
        Using New StandIn()
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = ModuleJobTests.Connected()
                    For Each item As ToolStripMenuItem In {main.tsmiAOScaling, main.tsmiAOTest, main.tsmiAOMonitoring}
                        item.PerformClick()
                        ' The window just opened is taken to be the last entry in OpenForms.
                        Dim window As Form = Application.OpenForms.Cast(Of Form)().Last()
                        item.PerformClick()
                        ' A second click while the window is open must not add another window of
                        ' that type.
                        Assert.Equal(1, Application.OpenForms.Cast(Of Form)().Count(Function(f) f.GetType() Is window.GetType()))
                        window.Close()
                        item.PerformClick()
                        ' After the first window is closed, a click opens exactly one new instance
                        ' instead of reusing the closed one.
                        Assert.Equal(1, Application.OpenForms.Cast(Of Form)().Count(Function(f) f.GetType() Is window.GetType() AndAlso f IsNot window))
                        ' The newly opened window is closed so the next menu item starts with none
                        ' of its own kind open.
                        Application.OpenForms.Cast(Of Form)().Last().Close()
                    Next
                End Sub)
        End Using
    End Sub

End Class

''' <summary>
''' The module jobs of the main window, each run through frmMain's own code against the module
''' stand-in, which starts with ch1 mA 0 % on, ch2 Volt 50 % off, ch3 mA 100 % on, ch4 Volt 25 % off.
''' </summary>
Public Class ModuleJobTests

    ''' <summary>
    ''' Clicks Connect on a new main window and waits until it is connected.
    ''' </summary>
    Friend Shared Function Connected() As RAO200.frmMain
        ' Ui.MainWindow returns the thread's default frmMain, so each Ui.Run starts from a window
        ' that has never connected.
        Dim main As RAO200.frmMain = Ui.MainWindow()
        main.tsbCon.PerformClick()
        ' The check follows the click with no wait, so connecting must finish inside the click
        ' handler.
        Assert.Equal("Disconnect", main.tsbCon.Text)
        Return main
    End Function

    ''' <summary>
    ''' Channel types, burn-out values and enables as the main window shows them.
    ''' </summary>
    Private Shared Function Shown(ByVal main As RAO200.frmMain) As String
        ' Values are formatted with "0", so a value of 50.00 compares as "50". Each channel gives
        ' type, value and enable, in order from 1 to 4.
        Return String.Join(" ", {main.cmbType1.Text, main.NumUpdowCh1.Value.ToString("0"), main.chkCh1.Checked.ToString(),
                                 main.cmbType2.Text, main.NumUpdowCh2.Value.ToString("0"), main.chkCh2.Checked.ToString(),
                                 main.cmbType3.Text, main.NumUpdowCh3.Value.ToString("0"), main.chkCh3.Checked.ToString(),
                                 main.cmbType4.Text, main.NumUpdowCh4.Value.ToString("0"), main.chkCh4.Checked.ToString()})
    End Function

    Private Const HeldByStandIn As String = "mA 0 True Volt 50 False mA 100 True Volt 25 False"

    ''' <summary>
    ''' Opens Help > About and returns its model, firmware and serial.
    ''' </summary>
    Friend Shared Function About(ByVal main As RAO200.frmMain) As String
        Dim shown As String = ""
        ' The handler is registered before the click. The click returns only after the dialog has
        ' been answered, which lets shown be read right after it.
        Ui.WhenShown(Of RAO200.frmAbout)(
            Sub(dialog)
                shown = String.Join(" ", dialog.lblModel.Text, dialog.lblFirmware.Text, dialog.lblSerial.Text)
                dialog.OK_Button.PerformClick()
            End Sub)
        main.tsmiAbout.PerformClick()
        Return shown
    End Function

    ''' <summary>
    ''' Changes every channel in the window away from what the stand-in holds.
    ''' </summary>
    Private Shared Sub ChangeAll(ByVal main As RAO200.frmMain)
        main.cmbType1.Text = "Volt"
        main.cmbType2.Text = "mA"
        main.NumUpdowCh1.Value = 75
        main.NumUpdowCh4.Value = 10
        main.chkCh1.Checked = False
        main.chkCh2.Checked = True
    End Sub

    ''' <summary>
    ''' Shown's text after ChangeAll: channels 1, 2 and 4 differ from HeldByStandIn, and channel 3
    ''' matches it.
    ''' </summary>
    Private Const Changed As String = "Volt 75 False mA 50 True mA 100 True Volt 10 False"

    <Fact>
    Public Sub Connect_shows_what_the_module_holds_and_enables_the_commands()
        Using New StandIn()
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = Connected()
                    Assert.Equal(HeldByStandIn, Shown(main))
                    Assert.True(main.SerialPort1.IsOpen)
                    Assert.True(main.tsbRead.Enabled AndAlso main.tsbWrite.Enabled AndAlso main.tsbReboot.Enabled)
                    Assert.True(main.tsmiAOScaling.Enabled AndAlso main.tsmiAOTest.Enabled AndAlso main.tsmiAOMonitoring.Enabled)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Several_modules_are_offered_to_choose_from_or_cancel()
        Using New StandIn(modules:=2)
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = Ui.MainWindow()
                    Dim offered As String() = Nothing
                    ' Cancel is queued before the click, so the selection dialog is answered while
                    ' Connect waits on it.
                    Ui.WhenShown(Of RAO200.frmSelectUSB)(Sub(dialog) dialog.Cancel_Button.PerformClick())
                    main.tsbCon.PerformClick()
                    Assert.Equal("Connect", main.tsbCon.Text)
                    Assert.Equal("Can't Open Port  (Abort by User)", main.ToolStripStatusLabel3.Text)

                    Ui.WhenShown(Of RAO200.frmSelectUSB)(
                        Sub(dialog)
                            offered = dialog.cmbSelect.Items.Cast(Of String)().ToArray()
                            ' The module is picked by its "name : port" entry. The offered order
                            ' is not relied on, which is why IndexOf is used here and OrderBy
                            ' below.
                            dialog.cmbSelect.SelectedIndex = Array.IndexOf(offered, "RAO200_0002 : COM11")
                            dialog.OK_Button.PerformClick()
                        End Sub)
                    main.tsbCon.PerformClick()
                    Assert.Equal({"RAO200_0001 : COM10", "RAO200_0002 : COM11"}, offered.OrderBy(Function(s) s).ToArray())
                    Assert.Equal("Disconnect", main.tsbCon.Text)
                    ' The serial of the second module shows that its port, not the first module's,
                    ' was opened.
                    Assert.Equal("RAO200 1.00 20260002", About(main))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub No_module_cannot_open_a_port()
        Using New StandIn(modules:=0)
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = Ui.MainWindow()
                    main.tsbCon.PerformClick()
                    ' The status bar shows the first 40 characters of the message.
                    Assert.Equal("Can't Open Port  (Module can't available", main.ToolStripStatusLabel3.Text)
                    Assert.Equal("Connect", main.tsbCon.Text)
                    ' After a failed Connect, none of the commands that need a module may be
                    ' enabled.
                    Assert.False(main.tsbRead.Enabled OrElse main.tsbWrite.Enabled OrElse main.tsbReboot.Enabled OrElse main.tsmiAOTest.Enabled)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub A_short_answer_to_the_probe_fails_Connect_and_frees_the_port()
        Using New StandIn(identityBytes:=8)
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = Ui.MainWindow()
                    Dim messages As New List(Of String)
                    ' WhenMessage is registered before the click so the error box gets closed.
                    ' Single also proves that exactly one box was shown.
                    Ui.WhenMessage(messages)
                    main.tsbCon.PerformClick()
                    Assert.StartsWith("Error! Func OpenUSBPort : ", messages.Single())
                    Assert.Equal("Connect", main.tsbCon.Text)
                    ' The port must be closed again after the failed probe, not just left open and
                    ' unused.
                    Assert.False(main.SerialPort1.IsOpen)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Disconnect_closes_the_port_and_forgets_the_module()
        Using New StandIn()
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = Connected()
                    main.tsbCon.PerformClick()
                    Assert.False(main.SerialPort1.IsOpen)
                    Assert.Equal("Connect", main.tsbCon.Text)
                    Assert.False(main.tsbRead.Enabled OrElse main.tsbWrite.Enabled OrElse main.tsbReboot.Enabled OrElse main.tsmiAOScaling.Enabled)
                    ' Disconnect forgets the identity, so About shows "unknown" in each field.
                    Assert.Equal("unknown unknown unknown", About(main))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Read_brings_back_what_the_module_holds()
        Using New StandIn()
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = Connected()
                    ChangeAll(main)
                    ' Read replaces every control that ChangeAll altered with the module's values.
                    main.tsbRead.PerformClick()
                    Assert.Equal(HeldByStandIn, Shown(main))
                    Assert.Equal("Successfully. Load Config Module.", main.ToolStripStatusLabel3.Text)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Write_asks_first_and_saves_what_survives_a_reboot()
        Using device As New StandIn()
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = Connected()
                    ChangeAll(main)
                    ' Button3 turns the write down, and the Read right after it proves the module
                    ' kept its own settings.
                    Ui.WhenShown(Of RAO200.frmQuestion)(Sub(dialog) dialog.Button3.PerformClick())
                    main.tsbWrite.PerformClick()
                    main.tsbRead.PerformClick()
                    Assert.Equal(HeldByStandIn, Shown(main))

                    ChangeAll(main)
                    Dim messages As New List(Of String)
                    ' Button1 accepts the question this time, so the changes are written.
                    Ui.WhenShown(Of RAO200.frmQuestion)(Sub(dialog) dialog.Button1.PerformClick())
                    Ui.WhenMessage(messages)
                    main.tsbWrite.PerformClick()
                    Assert.Equal({"Successfully. Write Module."}, messages)
                    Assert.Equal("OK", main.SendCommand("RSTSYS"))
                    main.tsbRead.PerformClick()
                    Assert.Equal(Changed, Shown(main))

                    ' Writes the module does not answer are not taken for success.
                    messages.Clear()
                    device.Silent()
                    Ui.WhenShown(Of RAO200.frmQuestion)(Sub(dialog) dialog.Button1.PerformClick())
                    Ui.WhenMessage(messages)
                    main.tsbWrite.PerformClick()
                    device.Answering()
                    Assert.Equal({"Not Successfully. Write Module. Please Try Again."}, messages)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Reboot_restarts_the_module_and_connects_again()
        Using New StandIn()
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = Connected()
                    Dim messages As New List(Of String)
                    Ui.WhenMessage(messages)
                    ' Reboot reconnects inside the click: the port is open and Disconnect is shown
                    ' as soon as the message box is closed.
                    main.tsbReboot.PerformClick()
                    Assert.Equal({"Reboot module had completed"}, messages)
                    Assert.True(main.SerialPort1.IsOpen)
                    Assert.Equal("Disconnect", main.tsbCon.Text)
                    Assert.True(main.tsbRead.Enabled)
                    main.tsbRead.PerformClick()
                    Assert.Equal(HeldByStandIn, Shown(main))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Reconnect_waits_for_the_port_and_calls_back_once_each_time()
        Using New StandIn(modules:=0)
            Ui.Run(
                Sub()
                    ' No serial port at all, so no SERIALCOMM key, until the module's port is back. The
                    ' key is named as the program names it: Mono keeps a key's values per name.
                    Const SERIALCOMM As String = "HARDWARE\\DEVICEMAP\\SERIALCOMM"
                    ' reConnect's timers tick on the main window's thread, as in the program.
                    Ui.MainWindow()
                    ' With the key gone, reConnect cannot find COM10 anywhere.
                    Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(SERIALCOMM)
                    Dim waiter As New RAO200.reConnect("COM10")
                    Dim calls As New List(Of Integer)
                    ' The callback records status at the moment it is called, so the value each
                    ' wait ended with is kept.
                    waiter.reconnect(Sub() calls.Add(waiter.status))
                    Ui.Pump(6)
                    ' Six seconds without the port must produce no callback at all, neither
                    ' success nor giving up.
                    Assert.Empty(calls)
                    ' Registering COM10 under SERIALCOMM is the event the waiter is waiting for.
                    Microsoft.Win32.Registry.LocalMachine.CreateSubKey(SERIALCOMM).SetValue("\Device\USBSER000", "COM10")
                    Assert.True(Ui.WaitUntil(Function() calls.Count = 1, 8))
                    ' A second wait on the same waiter, this time with the port already present.
                    waiter.reconnect(Sub() calls.Add(waiter.status))
                    Assert.True(Ui.WaitUntil(Function() calls.Count = 2, 8))
                    ' The extra second would catch a duplicate callback from either wait.
                    Ui.Pump(1)
                    Dim ok As Integer = RAO200.reConnect.RECONSTATUS.OK
                    Assert.Equal({ok, ok}, calls)
                    ' The key is removed again so that later tests start without this port entry.
                    Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(SERIALCOMM)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub About_shows_the_module_identity()
        Using New StandIn()
            ' The serial differs from that of the second module picked in the selection test.
            Ui.Run(Sub() Assert.Equal("RAO200 1.00 20260001", About(Connected())))
        End Using
    End Sub

    <Fact>
    Public Sub Closing_the_window_closes_the_port()
        Using New StandIn()
            Ui.Run(
                Sub()
                    Dim main As RAO200.frmMain = Connected()
                    Dim openAtClose As Boolean = True
                    ' The port state is read in FormClosed, after the window's own closing code
                    ' has run.
                    AddHandler main.FormClosed, Sub() openAtClose = main.SerialPort1.IsOpen
                    main.Close()
                    Assert.False(openAtClose)
                End Sub)
        End Using
    End Sub

End Class

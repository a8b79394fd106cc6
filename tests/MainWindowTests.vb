Public Class MainWindowTests

    <Fact>
    Public Sub Opens_with_its_title_and_only_Connect_enabled()
        Ui.Run(
            Sub()
                Dim main As RAO200.frmMain = Ui.MainWindow()
                Assert.Equal("Zaldedor Wireless AO Utility", main.Text)
                ' The menu captions are compared in order, including their & access-key markers.
                Assert.Equal({"&File", "&Module", "&Tool", "&Help"}, main.msp1.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
                Assert.True(main.tsbCon.Enabled)
                Assert.Equal("Connect", main.tsbCon.Text)
                Assert.False(main.tsbWrite.Enabled)
                Assert.False(main.tsbRead.Enabled)
                Assert.False(main.tsbReboot.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub View_Help_names_the_shipped_PDF()
        ' As tsmiViewHelp_Click builds the name; Mono's Process.Start turns its backslashes into slashes.
        Dim named As String = (RAO200.frmMain.GetAppPath() & "\Help\" & RAO200.frmMain.ProgramName & ".pdf").Replace("\"c, "/"c)
        Assert.True(File.Exists(named), named)
        Assert.StartsWith("%PDF-", File.ReadAllText(named))
    End Sub

    <Fact>
    Public Sub Uninstall_switch_starts_msiexec_and_ends()
        ' Under Mono the system folder is "", so the program starts /msiexec.exe.
        Dim installer As String = "/msiexec.exe"
        ' The copy overwrites any earlier one, so a leftover from an aborted run does no harm.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "msiexec.exe"), installer, True)
        Try
            ' An old msiexec.args is removed first, so only this run's file can satisfy the wait
            ' below.
            File.Delete("msiexec.args")
            Dim info As New ProcessStartInfo("mono", """" & GetType(RAO200.frmMain).Assembly.Location & """ /u={5A3C2F10-0000-4000-8000-000000000200}")
            info.UseShellExecute = False
            Dim program As Process = Process.Start(info)
            ' The program must end by itself within 20 seconds with exit code 0, and no window is
            ' left for the test to close.
            Assert.True(program.WaitForExit(20000))
            Assert.Equal(0, program.ExitCode)
            ' The arguments file may appear after the program has exited, so it is polled for up
            ' to 5 seconds.
            Assert.True(Ui.WaitUntil(Function() File.Exists("msiexec.args"), 5))
            Assert.Equal({"/x", "{5A3C2F10-0000-4000-8000-000000000200}"}, File.ReadAllLines("msiexec.args"))
        Finally
            ' The copy is removed even when an assertion fails, so the root never keeps it past
            ' the test.
            File.Delete(installer)
        End Try
    End Sub

End Class

Public Class MainWindowTests

    <Fact>
    Public Sub Opens_with_its_title_and_only_Connect_enabled()
        Ui.Run(
            Sub()
                Dim main As RAO200.frmMain = Ui.MainWindow()
                Assert.Equal("Zaldedor Wireless AO Utility", main.Text)
                Assert.Equal({"&File", "&Module", "&Tool", "&Help"}, main.msp1.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
                Assert.True(main.tsbCon.Enabled)
                Assert.Equal("Connect", main.tsbCon.Text)
                Assert.False(main.tsbWrite.Enabled)
                Assert.False(main.tsbRead.Enabled)
                Assert.False(main.tsbReboot.Enabled)
            End Sub)
    End Sub

End Class

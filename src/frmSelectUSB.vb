' Lists candidate devices in a combo box, showing each device's port name, and records the chosen
' device's port name in portName. Each device is a registry subkey name in colUsbAvailable. The
' caller fills colUsbAvailable before showing the form and reads portName after OK. Load opens the
' HKLM key that the OK handler then reads, so Load must run first.
Imports Microsoft.Win32
Public Class frmSelectUSB
    Dim HKLM As RegistryKey
    Dim SUBKY As RegistryKey
    Public portName As String
    Dim port As New PortConfig
    Public colUsbAvailable As New Collection
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '########  Close the form and do something else, maybe #######

        Try
            ' Collection indexes start at 1 while combo indexes start at 0, hence the +1; items
            ' were added in collection order, so they line up.
            SUBKY = HKLM.OpenSubKey(colUsbAvailable(cmbSelect.SelectedIndex + 1))
            SUBKY = SUBKY.OpenSubKey("Device Parameters")
            portName = SUBKY.GetValue("PortName").ToString()
        Catch ex As Exception

            ' Any registry failure leaves this marker text in portName instead of a port name.
            portName = "Not Open Port"
        End Try

        Me.DialogResult = Windows.Forms.DialogResult.OK      'closes the form
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel    'closes the form

    End Sub

    Private Sub frmSelectUSB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Select Module. - " & frmMain.ProgramName

        HKLM = Registry.LocalMachine.OpenSubKey(port.UsbCfg.key1)
        For Each usbName As String In colUsbAvailable

            SUBKY = HKLM.OpenSubKey(usbName)
            SUBKY = SUBKY.OpenSubKey("Device Parameters")
            ' portName is overwritten for each item and holds the last device's port until OK sets
            ' it again; Load catches nothing, so a missing subkey or value throws here.
            portName = SUBKY.GetValue("PortName").ToString()
            cmbSelect.Items.Add(usbName & " : " & portName)
        Next
        ' With an empty collection there are no items, and selecting index 0 throws.
        cmbSelect.SelectedIndex = 0

    End Sub
End Class

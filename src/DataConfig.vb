''' <summary>
''' What frmMain looks for when it scans the USB device keys for a module.
''' </summary>
Public Class DataConfig

    ''' <summary>
    ''' Model names; a device key whose name contains one of them is taken as a module.
    ''' </summary>
    Public Model As String() = {"RAO200"}

End Class

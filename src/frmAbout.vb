Public Class frmAbout

    ''' <summary>
    ''' Shows the connected module's identity; frmMain passes "unknown" for each while disconnected.
    ''' </summary>
    Public Sub New(ByVal serial As String, ByVal firmwareVer As String, ByVal model As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblModel.Text = model
        lblFirmware.Text = firmwareVer
        lblSerial.Text = serial
    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "About " & frmMain.ProgramName
        lblProgram.Text = frmMain.ProgramName
    End Sub

End Class

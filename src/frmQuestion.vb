''' <summary>
''' Sets the dialog caption to "Question - " followed by the main form's program name.
''' </summary>
Public Class frmQuestion

    Private Sub frmQuestion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Question - " & frmMain.ProgramName
    End Sub

End Class

Imports System.Collections
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' The module stand-in (stubs/module.py) in a process of its own, for one test. It writes its
''' COM links into the current folder and its registry entries into MONO_REGISTRY_PATH, both set
''' by tests/run.
''' </summary>
Public NotInheritable Class StandIn
    Implements IDisposable

    Private ReadOnly moduleProcess As Process

    Public Sub New(Optional ByVal modules As Integer = 1, Optional ByVal identityBytes As Integer = &H40)
        Dim script As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "module.py"))
        Dim info As New ProcessStartInfo("python3", """" & script & """ --modules " & modules & " --identity-bytes " & identityBytes)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        moduleProcess = Process.Start(info)
        Assert.Equal("ready", moduleProcess.StandardOutput.ReadLine())
        ' Mono reads a registry key's values once a process and keeps them, where Windows reads
        ' them each time: forget what earlier tests read, so that this stand-in's entries are seen.
        Dim handler As Type = GetType(Microsoft.Win32.Registry).Assembly.GetType("Microsoft.Win32.KeyHandler")
        For Each name As String In {"key_to_handler", "dir_to_handler"}
            CType(handler.GetField(name, BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Hashtable).Clear()
        Next
    End Sub

    ''' <summary>
    ''' Stops the module answering (SIGSTOP) until Answering; what is sent meanwhile waits for it.
    ''' </summary>
    Public Sub Silent()
        Process.Start("kill", "-STOP " & moduleProcess.Id).WaitForExit()
    End Sub

    Public Sub Answering()
        Process.Start("kill", "-CONT " & moduleProcess.Id).WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answering()
        Process.Start("kill", moduleProcess.Id.ToString()).WaitForExit()
        moduleProcess.WaitForExit()
    End Sub

End Class

''' <summary>
''' Drives the program's forms as a user would, on one thread of the test's own.
''' </summary>
Public Module Ui

    ''' <summary>
    ''' Runs steps on a new thread, where the program's default form instances are new, and closes
    ''' the forms they leave open.
    ''' </summary>
    Public Sub Run(ByVal steps As Action)
        Dim failure As Exception = Nothing
        Dim worker As New Thread(
            Sub()
                Try
                    steps()
                Catch ex As Exception
                    failure = ex
                Finally
                    For Each form As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                        form.Close()
                        form.Dispose()
                    Next
                End Try
            End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        worker.Join()
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' The main window, shown, as the program starts it.
    ''' </summary>
    Public Function MainWindow() As RAO200.frmMain
        Dim main As RAO200.frmMain = RAO200.My.MyProject.Forms.frmMain
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>
    ''' Pumps messages until the condition holds; False after the given seconds.
    ''' </summary>
    Public Function WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            If DateTime.Now > deadline Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return True
    End Function

    ''' <summary>
    ''' Pumps messages for the given seconds.
    ''' </summary>
    Public Sub Pump(ByVal seconds As Double)
        WaitUntil(Function() False, seconds)
    End Sub

    ''' <summary>
    ''' Once a form of type T is shown, hands it to answer, as a user who answers the dialog.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(ByVal answer As Action(Of T))
        Dim poll As New System.Windows.Forms.Timer()
        poll.Interval = 100
        AddHandler poll.Tick,
            Sub()
                Dim shown As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso (GetType(T) IsNot GetType(Form) OrElse f.GetType().Name = "MessageBoxForm"))
                If shown IsNot Nothing Then
                    poll.Stop()
                    poll.Dispose()
                    answer(shown)
                End If
            End Sub
        poll.Start()
    End Sub

    ''' <summary>
    ''' Once a message box is shown, adds its text to messages and closes it with its first button.
    ''' </summary>
    Public Sub WhenMessage(ByVal messages As List(Of String))
        WhenShown(Of Form)(
            Sub(box)
                messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                box.Close()
            End Sub)
    End Sub

    ''' <summary>
    ''' Types a key into a control, through its KeyDown event as the keyboard raises it.
    ''' </summary>
    Public Sub Press(ByVal box As Control, ByVal key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyEventArgs(key)})
    End Sub

End Module

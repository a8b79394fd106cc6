' Waits for a named serial port, such as "COM1", to appear among the Windows SERIALCOMM registry
' values, then reports through a callback. reconnect arms a one-second polling timer, and each
' tick rereads the key and compares its values with the port name. A match sets status to OK and
' starts a five-second delay timer whose tick calls the callback, while sixteen ticks without a
' match set TIMEOUT and call it at once, so the callback should read status. Both are Windows
' Forms timers, so their ticks run on the UI thread.
Imports System.Windows.Forms
Imports Zaldedor.wisfuncs.clsFunctions

Public Class reConnect

    Private m_Timer As Timer
    Private m_TimerDly As Timer
    Private m_TimerCount As Integer
    Dim m_comm As String = "COM1"
    ''' <summary>
    ''' Before reconnect first runs, this holds 0, which reads as RECONSTATUS.OK.
    ''' </summary>
    Dim m_reconstatus As Integer
    Dim HKLM As Microsoft.Win32.RegistryKey
    Dim SUBKY As Microsoft.Win32.RegistryKey
    Dim KEYVAL As Microsoft.Win32.RegistryKey
    Dim colSubkd As New Microsoft.VisualBasic.Collection

    Public Enum RECONSTATUS
        OK
        ERR
        TIMEOUT
    End Enum

    Public Sub New(ByVal comm As String)
        KEYVAL = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM")
        m_comm = comm
        m_Timer = New Timer()
        m_TimerDly = New Timer()
        AddHandler m_Timer.Tick, AddressOf onTimerTick
        AddHandler m_TimerDly.Tick, AddressOf onTimerDlyTick
    End Sub
    Public Sub reconnect(ByVal TimeOutCallback As TimeOutDelegate)


        m_delegateTimeOut = TimeOutCallback
        m_reconstatus = RECONSTATUS.ERR
        m_TimerCount = 0
        m_Timer.Interval = 1000
        m_Timer.Enabled = True
        ' The 5 s delay starts only once a tick has found the port.
        m_TimerDly.Interval = 5000
        m_TimerDly.Enabled = False
        m_Timer.Start()
    End Sub

    Public Property comm() As String
        Get
            Return m_comm
        End Get
        Set(ByVal value As String)
            m_comm = value
        End Set
    End Property

    Public Property status() As Integer
        Get
            Return m_reconstatus
        End Get
        Set(ByVal value As Integer)
            m_reconstatus = value
        End Set
    End Property

    Private Sub onTimerTick(ByVal source As Object, ByVal e As EventArgs)
        ' The SERIALCOMM key may be missing while no serial port is present: open it again until it is.
        If KEYVAL Is Nothing Then KEYVAL = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM")
        Dim valueNames = If(KEYVAL Is Nothing, New String() {}, KEYVAL.GetValueNames())
        ' m_TimerCount counts finished polls: ticks 1 to 15 search, about 15 s, and the 16th tick,
        ' with the count at 15, ends in TIMEOUT.
        If (m_TimerCount < 15) Then
            For Each valueName In valueNames
                ' The comparison is exact and case-sensitive, so "com1" does not match a value of
                ' "COM1".
                If (m_comm = KEYVAL.GetValue(valueName).ToString()) Then
                    m_Timer.Stop()
                    m_Timer.Enabled = False
                    m_reconstatus = RECONSTATUS.OK
                    m_TimerDly.Start()

                End If
            Next

            m_TimerCount += 1
        Else
            m_Timer.Stop()
            m_Timer.Enabled = False
            m_reconstatus = RECONSTATUS.TIMEOUT
            m_delegateTimeOut.Invoke()
        End If
    End Sub

    ''' <summary>
    ''' Fires once, 5 s after the port was found; stopping the timer first keeps it from firing
    ''' again.
    ''' </summary>
    Private Sub onTimerDlyTick(ByVal source As Object, ByVal e As EventArgs)
        m_TimerDly.Stop()
        m_TimerDly.Enabled = False
        m_delegateTimeOut.Invoke()
    End Sub

    Public Delegate Sub TimeOutDelegate()
    Dim m_delegateTimeOut As TimeOutDelegate
End Class

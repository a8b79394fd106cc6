' Shows four analog input and four analog output values read from a module through frmMain's
' command channel, either once per button click or repeatedly on a timer. readAIOInfo sends two
' RREG commands through frmMain.SendCommand and passes each whole reply to four channel readers.
' Each reader cuts its own eight-character slice, converts it through wfunc and writes it to a
' text box. btnRead_Click chooses between the one-shot path, which also arms m_TimerDly to clear
' the status bar after two seconds, and the auto-read path, which builds m_TimerRead and locks its
' settings until stopped. When auto read is checked, the button caption, "Read" or "Stop Read",
' decides whether the next click starts or stops it.
Imports System.IO.Ports
Imports functions
Public Class frmAIOMonitor

    ''' <summary>
    ''' Register addresses appended to "RREG" to form the two read commands, giving for example
    ''' "RREG01000040"; one reply holds all four input channels and the other all four outputs.
    ''' </summary>
    Const AOINFOAIADDR As String = "01000040"
    Const AOINFOAOADDR As String = "01400040"
    ''' <summary>
    ''' Start offset and length, in characters, of each channel's slice of a reply; the four slices
    ''' sit back to back, so channel 3 reads characters 16 to 23 and a full reply needs 32
    ''' characters.
    ''' </summary>
    Const AOINFOINPUTCH1ST As Integer = 0
    Const AOINFOINPUTCH1LN As Integer = 8
    Const AOINFOINPUTCH2ST As Integer = 8
    Const AOINFOINPUTCH2LN As Integer = 8
    Const AOINFOINPUTCH3ST As Integer = 16
    Const AOINFOINPUTCH3LN As Integer = 8
    Const AOINFOINPUTCH4ST As Integer = 24
    Const AOINFOINPUTCH4LN As Integer = 8
    Const AOINFOOUTPUTCH1ST As Integer = 0
    Const AOINFOOUTPUTCH1LN As Integer = 8
    Const AOINFOOUTPUTCH2ST As Integer = 8
    Const AOINFOOUTPUTCH2LN As Integer = 8
    Const AOINFOOUTPUTCH3ST As Integer = 16
    Const AOINFOOUTPUTCH3LN As Integer = 8
    Const AOINFOOUTPUTCH4ST As Integer = 24
    Const AOINFOOUTPUTCH4LN As Integer = 8

    ''' <summary>
    ''' Only NUMBER_TYPE is used in this form, passed to checkText for the auto-read interval box.
    ''' </summary>
    Private Enum TEXTINPUTTYPE
        STRING_TYPE = 0
        NUMBER_TYPE = 1
        FLOAT_TYPE = 2
        HEX_TYPE = 3
    End Enum
    Dim wfunc As New wisfuncs
    ''' <summary>
    ''' m_TimerRead is replaced with a new Timer each time auto read starts; this initial instance
    ''' means FormClosed has an object to dispose even if auto read never ran.
    ''' </summary>
    Private m_TimerDly As New Timer
    Private m_TimerRead As New Timer
    Dim m_keytype As New keytype

    Public Sub New(ByRef comm As System.IO.Ports.SerialPort)

        ' This call is required by the designer.
        InitializeComponent()
        ' Only the one-shot timer gets its handler here; the auto-read handler is attached to each
        ' new Timer in btnRead_Click.
        AddHandler m_TimerDly.Tick, AddressOf onTimerDlyTick
    End Sub

    ''' <summary>
    ''' Pads the reply on the right with "0" until it reaches the end of this channel's slice, so a
    ''' short or empty reply yields zeros instead of a Substring exception; for example "ABCD"
    ''' becomes "ABCD0000".
    ''' </summary>
    Private Sub getInputCH1(ByVal str As String)
        Dim aioData As String = str
        Do Until (aioData.Length >= AOINFOINPUTCH1ST + AOINFOINPUTCH1LN)
            aioData = aioData.Insert(aioData.Length, "0")
        Loop
        aioData = aioData.Substring(AOINFOINPUTCH1ST, AOINFOINPUTCH1LN)
        ' The slice goes through wfunc's alignment, hex-to-float and four-digit fixed-point steps
        ' in that order; the other seven readers repeat this chain with their own offsets and text
        ' box.
        aioData = wfunc.strAlignment(aioData, aioData.Length)
        aioData = wfunc.hexStrtoFloatStr(aioData)
        aioData = wfunc.fixpointFloatStr(aioData, 4)
        txtInput1.Text = aioData

    End Sub

    Private Sub getInputCH2(ByVal str As String)
        Dim aioData As String = str
        ' Channel 2 needs 16 characters, so an 8-character reply gets eight zeros appended and
        ' this channel then reads "00000000".
        Do Until (aioData.Length >= AOINFOINPUTCH2ST + AOINFOINPUTCH2LN)
            aioData = aioData.Insert(aioData.Length, "0")
        Loop
        aioData = aioData.Substring(AOINFOINPUTCH2ST, AOINFOINPUTCH2LN)
        aioData = wfunc.strAlignment(aioData, aioData.Length)
        aioData = wfunc.hexStrtoFloatStr(aioData)
        aioData = wfunc.fixpointFloatStr(aioData, 4)
        txtInput2.Text = aioData
    End Sub

    Private Sub getInputCH3(ByVal str As String)
        Dim aioData As String = str
        Do Until (aioData.Length >= AOINFOINPUTCH3ST + AOINFOINPUTCH3LN)
            aioData = aioData.Insert(aioData.Length, "0")
        Loop
        aioData = aioData.Substring(AOINFOINPUTCH3ST, AOINFOINPUTCH3LN)
        aioData = wfunc.strAlignment(aioData, aioData.Length)
        aioData = wfunc.hexStrtoFloatStr(aioData)
        aioData = wfunc.fixpointFloatStr(aioData, 4)
        txtInput3.Text = aioData
    End Sub

    Private Sub getInputCH4(ByVal str As String)
        Dim aioData As String = str
        Do Until (aioData.Length >= AOINFOINPUTCH4ST + AOINFOINPUTCH4LN)
            aioData = aioData.Insert(aioData.Length, "0")
        Loop
        aioData = aioData.Substring(AOINFOINPUTCH4ST, AOINFOINPUTCH4LN)
        aioData = wfunc.strAlignment(aioData, aioData.Length)
        aioData = wfunc.hexStrtoFloatStr(aioData)
        aioData = wfunc.fixpointFloatStr(aioData, 4)
        txtInput4.Text = aioData
    End Sub

    ''' <summary>
    ''' Output readers use the same offsets as the input readers, applied to the second reply.
    ''' </summary>
    Private Sub getOutputCH1(ByVal str As String)
        Dim aioData As String = str
        Do Until (aioData.Length >= AOINFOOUTPUTCH1ST + AOINFOOUTPUTCH1LN)
            aioData = aioData.Insert(aioData.Length, "0")
        Loop
        aioData = aioData.Substring(AOINFOOUTPUTCH1ST, AOINFOOUTPUTCH1LN)
        aioData = wfunc.strAlignment(aioData, aioData.Length)
        aioData = wfunc.hexStrtoFloatStr(aioData)
        aioData = wfunc.fixpointFloatStr(aioData, 4)
        txtOutput1.Text = aioData
    End Sub

    Private Sub getOutputCH2(ByVal str As String)
        Dim aioData As String = str
        Do Until (aioData.Length >= AOINFOOUTPUTCH2ST + AOINFOOUTPUTCH2LN)
            aioData = aioData.Insert(aioData.Length, "0")
        Loop
        aioData = aioData.Substring(AOINFOOUTPUTCH2ST, AOINFOOUTPUTCH2LN)
        aioData = wfunc.strAlignment(aioData, aioData.Length)
        aioData = wfunc.hexStrtoFloatStr(aioData)
        aioData = wfunc.fixpointFloatStr(aioData, 4)
        txtOutput2.Text = aioData
    End Sub

    Private Sub getOutputCH3(ByVal str As String)
        Dim aioData As String = str
        Do Until (aioData.Length >= AOINFOOUTPUTCH3ST + AOINFOOUTPUTCH3LN)
            aioData = aioData.Insert(aioData.Length, "0")
        Loop
        aioData = aioData.Substring(AOINFOOUTPUTCH3ST, AOINFOOUTPUTCH3LN)
        aioData = wfunc.strAlignment(aioData, aioData.Length)
        aioData = wfunc.hexStrtoFloatStr(aioData)
        aioData = wfunc.fixpointFloatStr(aioData, 4)
        txtOutput3.Text = aioData
    End Sub

    Private Sub getOutputCH4(ByVal str As String)
        Dim aioData As String = str
        Do Until (aioData.Length >= AOINFOOUTPUTCH4ST + AOINFOOUTPUTCH4LN)
            aioData = aioData.Insert(aioData.Length, "0")
        Loop
        aioData = aioData.Substring(AOINFOOUTPUTCH4ST, AOINFOOUTPUTCH4LN)
        aioData = wfunc.strAlignment(aioData, aioData.Length)
        aioData = wfunc.hexStrtoFloatStr(aioData)
        aioData = wfunc.fixpointFloatStr(aioData, 4)
        txtOutput4.Text = aioData
    End Sub

    ''' <summary>
    ''' Returns False if any step throws, including a Nothing reply failing on .Length inside a
    ''' channel reader, and then shows an error in the status bar. The input boxes may already be
    ''' updated when the output read fails, and the callers here do not check the result.
    ''' </summary>
    Private Function readAIOInfo() As Boolean
        Try
            Dim addr As String
            Dim cmdStr As String

            addr = AOINFOAIADDR
            cmdStr = "RREG" & addr
            Dim ret As String = frmMain.SendCommand(cmdStr, -1, -1)
            'infomation about analog input from AOINFOAIADDR to AOINFOAIADDR + 7 
            Call getInputCH1(ret)
            Call getInputCH2(ret)
            Call getInputCH3(ret)
            Call getInputCH4(ret)

            ' The output command is sent only after frmMain.WaitPort returns, keeping the two
            ' requests in sequence.
            frmMain.WaitPort()
            addr = AOINFOAOADDR
            cmdStr = "RREG" & addr
            ret = frmMain.SendCommand(cmdStr, -1, -1)
            'infomation about analog output from AOINFOAOADDR to AOINFOAOADDR + 7 
            Call getOutputCH1(ret)
            Call getOutputCH2(ret)
            Call getOutputCH3(ret)
            Call getOutputCH4(ret)
            Return True
        Catch
            frmMain.ShowTssl("Can't read data from module")
            Return False
        End Try

    End Function

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click

        ' isTrg is True only when auto read is checked and the caption was "Read", meaning this
        ' click starts auto read; with the caption "Stop Read" it stays False and the stop branch
        ' runs.
        Dim isTrg As Boolean = False

        If (chkAutoRead.Checked) Then
            If (btnRead.Text = "Read") Then
                isTrg = True
                btnRead.Text = "Stop Read"
            Else
                isTrg = False
                btnRead.Text = "Read"
            End If
        End If

        If chkAutoRead.Checked Then

            If isTrg Then
                ' A fresh Timer and handler are built on each start; the stop branch halts the
                ' current one before the next start replaces it.
                m_TimerRead = New Timer
                AddHandler m_TimerRead.Tick, AddressOf onTimerReadTick
                ' MaxLength 3 keeps the typed value at most 999, within Int16. A value of 3 gives
                ' an Interval of 3000 ms. An empty box, or 0, which Interval refuses, starts nothing
                ' and puts the caption back.
                Try
                    Dim ms As Integer = Convert.ToInt16(txtAutoReadTime.Text)
                    m_TimerRead.Interval = 1000 * ms
                Catch ex As Exception
                    btnRead.Text = "Read"
                    frmMain.ShowTssl("Invalid auto read time")
                    Exit Sub
                End Try
                ' One read happens at once, so values appear without waiting a full interval for
                ' the first tick.
                Call readAIOInfo()

                m_TimerRead.Enabled = True
                m_TimerRead.Start()
                ' Locking the checkbox and the interval box keeps auto read checked until it is
                ' stopped, so the next click is sure to reach the stop branch.
                txtAutoReadTime.Enabled = False
                chkAutoRead.Enabled = False
            Else
                m_TimerRead.Stop()
                m_TimerRead.Enabled = False
                txtAutoReadTime.Enabled = True
                chkAutoRead.Enabled = True
                ' Clears any status text, such as the error left by a failed read.
                frmMain.ShowTssl("")
            End If
        Else
            ' One-shot path: read once and arm m_TimerDly so the status bar is cleared two seconds
            ' later.
            Call readAIOInfo()
            m_TimerDly.Enabled = True
            m_TimerDly.Interval = 2000
            m_TimerDly.Start()
        End If
    End Sub

    Private Sub frmAIOMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnRead.Select()
    End Sub

    Private Sub chkAutoRead_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoRead.CheckedChanged
        ' The interval box is editable only while auto read is checked, and its background colour
        ' follows that state.
        If chkAutoRead.Checked Then
            txtAutoReadTime.Enabled = True
            txtAutoReadTime.BackColor = SystemColors.Window
        Else
            txtAutoReadTime.Enabled = False
            txtAutoReadTime.BackColor = SystemColors.Control
        End If
    End Sub

    '-------------------------------------------------------------
    'Handle the one-shot read timer
    '-------------------------------------------------------------
    Private Sub onTimerDlyTick(ByVal source As Object, ByVal e As System.EventArgs)
        ' Stopping at the first tick makes this a single delay per click rather than a repeating
        ' clear.
        m_TimerDly.Stop()
        m_TimerDly.Enabled = False
        frmMain.ShowTssl("")
    End Sub

    '-------------------------------------------------------------
    'Handle the read in scheduled time
    '-------------------------------------------------------------
    Private Sub onTimerReadTick(ByVal source As Object, ByVal e As System.EventArgs)
        ' Each tick runs a full read of both replies; a failure only updates the status bar, and
        ' auto read keeps running.
        Call readAIOInfo()
    End Sub

    Private Sub frmAIOMonitor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' frmMain.aoMonitorCnt is decremented but never below zero.
        If (frmMain.aoMonitorCnt > 0) Then
            frmMain.aoMonitorCnt -= 1
        End If
        ' Auto read ends with the window.
        m_TimerRead.Dispose()
    End Sub

    Private Sub txtAutoReadTime_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAutoReadTime.KeyDown
        ' Each key press in the interval box is passed to m_keytype.checkText as NUMBER_TYPE
        ' input.
        m_keytype.checkText(txtAutoReadTime, TEXTINPUTTYPE.NUMBER_TYPE, e)
    End Sub
End Class

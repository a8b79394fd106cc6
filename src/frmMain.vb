' Main window of a utility that finds a USB-serial analog-output module, connects to it, reads and
' writes its four channels' settings through a text command protocol, reboots it and opens tool
' windows that share its serial port. Connecting runs tsbCon_Click, then OpenUSBPort, which uses
' ReadPort's registry search and a probe through SendCommand, then ReadModuleConfig. SendCommand
' is the only transport: it frames each command, polls SerialPort1 while pumping UI messages, and
' stops waiting when Timer1 sets timeOutFlag. portReady is cleared while a command runs and
' WaitPort spins until it is set again; reboot waits on comRecon in the same way until its
' callback runs. The text of tsbCon serves as the connection state, and moduleInfo falls back to
' "unknown" whenever the link is dropped.
Imports System.IO
Imports Microsoft.Win32


Public Class frmMain


#Region "Declare"

    ''' <summary>
    ''' Offsets and lengths of the identity fields in the probe reply. Each field starts where the
    ''' one before it ends: model 0–23, firmware 24–39, hardware 40–51, serial 52–67. Changing one
    ''' length means moving every later start.
    ''' </summary>
    Public Const MODELNAMEST As Integer = 0
    Public Const MODELNAMELN As Integer = 24
    Public Const FIRMWAREST As Integer = 24
    Public Const FIRMWARELN As Integer = 16
    Public Const HARDWAREST As Integer = 40
    Public Const HARDWARELN As Integer = 12
    Public Const SERIALNUMST As Integer = 52
    Public Const SERIALNUMLN As Integer = 16


    ''' <summary>
    ''' Lengths of the leading part of a reply that is kept: two characters for an enable flag,
    ''' eight for a burnout value.
    ''' </summary>
    Public Const AOINFOBURNOUTENLN As Integer = 2
    Public Const AOINFOBURNOUTLN As Integer = 8

    ''' <summary>
    ''' Type fields are read from the start of the reply and are two characters long.
    ''' </summary>
    Public Const AOTYPEST As Integer = 0
    Public Const AOTYPELN As Integer = 2
    Public Const PWMTYPEST As Integer = 0
    Public Const PWMTYPELN As Integer = 2


    ''' <summary>
    ''' Register addresses, one per channel 1 to 4, appended after "RREG" to read or after "WREG" to
    ''' write.
    ''' </summary>
    Public Const AOINFOBURNOUT1 As String = "01940004"
    Public Const AOINFOBURNOUT2 As String = "01D40004"
    Public Const AOINFOBURNOUT3 As String = "02140004"
    Public Const AOINFOBURNOUT4 As String = "02540004"

    Public Const AOINFOBURNOUTEN1 As String = "01B50001"
    Public Const AOINFOBURNOUTEN2 As String = "01F50001"
    Public Const AOINFOBURNOUTEN3 As String = "02350001"
    Public Const AOINFOBURNOUTEN4 As String = "02750001"

    Public Const AOTYPE1 As String = "01810001"
    Public Const AOTYPE2 As String = "01C10001"
    Public Const AOTYPE3 As String = "02010001"
    Public Const AOTYPE4 As String = "02410001"


    Public Const PWMTYPE1 As String = "02800001"
    Public Const PWMTYPE2 As String = "02C00001"
    Public Const PWMTYPE3 As String = "03000001"
    Public Const PWMTYPE4 As String = "03400001"

    ''' <summary>
    ''' Identity decoded from the probe reply; the About box shows it, and every field is "unknown"
    ''' while no module is connected.
    ''' </summary>
    Structure _MODULEINFO
        Dim model As String
        Dim firmwareVer As String
        Dim serial As String
    End Structure

    Dim moduleInfo As _MODULEINFO

    ''' <summary>
    ''' port supplies the registry path that ReadPort searches (UsbCfg.key1) and the default reply
    ''' timeout in seconds (TMOut); data.Model lists the names that a device key must contain to
    ''' count as a module.
    ''' </summary>
    Public port As New PortConfig
    Public data As New DataConfig

    Public Shared ProgramName As String = "Zaldedor Wireless AO Utility"
    ''' <summary>
    ''' Resolved under GetAppPath()\Help\ when help is opened.
    ''' </summary>
    Dim InitialFileHelp As String = ProgramName & ".pdf"

    ''' <summary>
    ''' Set by Timer1_Tick and polled by the read loop in SendCommand; SendCommand clears it before
    ''' it starts the timer.
    ''' </summary>
    Dim timeOutFlag As Boolean = False

    ''' <summary>
    ''' Set at the end of comReconnectCallback; waitForRecon spins on it and then clears it for the
    ''' next reboot.
    ''' </summary>
    Dim comRecon As Boolean = False
    Private Delegate Sub EventButton(ByVal sender As Object, ByVal e As EventArgs)

    Dim EventClr As EventButton

    ''' <summary>
    ''' False only while SendCommand is between sending and returning; WaitPort spins until it is
    ''' True again.
    ''' </summary>
    Dim portReady As Boolean = True
    Private rbFormWr As Boolean = False
    Private rbstatus As Boolean = False
    Dim wfunc As New functions.wisfuncs

    ''' <summary>
    ''' Caps on open tool windows, checked against the matching counters in the menu handlers.
    ''' </summary>
    Dim MAXAOSCALEINSTANCE As Integer = 1
    Dim MAXAOTESTINSTANCE As Integer = 1
    Dim MAXAOMONITORINSTANCE As Integer = 1

    Private m_frmAOTest As frmAOTest
    Private m_frmAOMonitor As frmAIOMonitor
    Private m_frmAOScaling As frmAOScale

    Dim m_frmAOTestCnt As Integer
    Dim m_frmAOScaleCnt As Integer
    Dim m_frmAOMonitorCnt As Integer
    ''' <summary>
    ''' ShowTssl compares its text against this exact string to keep the message up for 20 s instead
    ''' of 2 s.
    ''' </summary>
    Dim waitforreboot As String = "Wait for Reboot......"

    ''' <summary>
    ''' Holds the reconnect helper only while a reboot is waiting for the module; reboot sets it
    ''' back to Nothing afterwards.
    ''' </summary>
    Dim reComConnect As reConnect

#End Region

#Region "Property Declare"


    ''' <summary>
    ''' Public so code outside this form can change the count. The menu handler raises it and
    ''' compares it against the cap, and nothing in this class lowers it.
    ''' </summary>
    Property aoMonitorCnt() As Integer
        Get
            Return m_frmAOMonitorCnt
        End Get
        Set(ByVal Value As Integer)
            m_frmAOMonitorCnt = Value
        End Set
    End Property


    Property aoTestCnt() As Integer
        Get
            Return m_frmAOTestCnt
        End Get
        Set(ByVal Value As Integer)
            m_frmAOTestCnt = Value
        End Set
    End Property


    Property aoScalingCnt() As Integer
        Get
            Return m_frmAOScaleCnt
        End Get
        Set(ByVal Value As Integer)
            m_frmAOScaleCnt = Value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' An argument of the form /u=&lt;product code&gt; starts msiexec with /x and the text between
    ''' the first and second "=", then ends the process before the form is built. Any other
    ''' arguments are ignored.
    ''' </summary>
    Sub New()

        Dim args() As String = System.Environment.GetCommandLineArgs()
        For Each arg As String In args

            ' Lower-casing lets "/U" match as well.
            If arg.Split("="c)(0).ToLower = "/u" Then

                Dim sGuid As String = arg.Split("="c)(1)

                Dim windowPath As String = Environment.GetFolderPath(Environment.SpecialFolder.System)

                Dim installer As New System.Diagnostics.ProcessStartInfo(windowPath + "\msiexec.exe", "/x " + sGuid)
                System.Diagnostics.Process.Start(installer)
                ' End stops the process at once, so InitializeComponent and the rest of the
                ' constructor never run on this path.
                Me.Close()
                System.Windows.Forms.Application.Exit()
                End
            End If

        Next

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        moduleInfo.model = "unknown"
        ' Defaults shown by About until a probe succeeds.
        moduleInfo.firmwareVer = "unknown"
        moduleInfo.serial = "unknown"

    End Sub


#Region "Function"


    ''' <summary>
    ''' Folder of the running assembly; the help file path is built from it.
    ''' </summary>
    Public Shared Function GetAppPath() As String
        Return Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function


    ''' <summary>
    ''' Returns a port name such as "COM10", or one of three fixed failure texts that OpenUSBPort
    ''' recognises by exact comparison. Device keys under port.UsbCfg.key1 whose names contain a
    ''' model string are paired with SERIALCOMM entries for USB serial devices through each key's
    ''' Device Parameters\PortName. With one match that port is used directly; with several the user
    ''' picks one in frmSelectUSB.
    ''' </summary>
    Public Function ReadPort() As String
        Try

            Dim regKeyHardware As RegistryKey
            Dim regKeyDevice As RegistryKey
            Dim regKeyHardware1 As RegistryKey
            Dim frmSelect As New frmSelectUSB
            Dim keyList As New Collection
            Dim portList As New Collection
            Dim strRegKey As String() 'USB\VID_0920&PID_1234\000A3A0A89bA&0
            Dim hardNode As String 'COM10

            'Open Registry==============================================================================
            regKeyDevice = Registry.LocalMachine.OpenSubKey(port.UsbCfg.key1)
            strRegKey = regKeyDevice.GetSubKeyNames
            For Each K As String In strRegKey

                For Each md As String In data.Model
                    ' A key whose name contains more than one model string is added once per
                    ' match.
                    If K.Contains(md) Then
                        keyList.Add(K)
                    End If
                Next

            Next

            regKeyDevice = Registry.LocalMachine.OpenSubKey(port.UsbCfg.key1)
            Try
                regKeyHardware = Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM")
                ' SERIALCOMM value names are device paths and their data are port names; only USB
                ' serial entries are kept.
                For Each valueName As String In regKeyHardware.GetValueNames
                    If valueName.Contains("\Device\USBSER") Then
                        portList.Add(valueName)
                    End If
                Next

                For Each sKey As String In keyList

                    regKeyHardware1 = regKeyDevice.OpenSubKey(sKey)
                    regKeyHardware1 = regKeyHardware1.OpenSubKey("Device Parameters")
                    hardNode = regKeyHardware1.GetValue("PortName").ToString

                    For Each sValue As String In portList

                        ' A device key is added once for every kept SERIALCOMM entry whose port
                        ' name equals its own PortName, so it is offered only while Windows lists
                        ' that port.
                        If hardNode = regKeyHardware.GetValue(sValue).ToString Then
                            frmSelect.colUsbAvailable.Add(sKey)

                        End If

                    Next
                Next

            Catch ex As Exception
                ' A failure in this block, such as a missing SERIALCOMM key, only shows a message;
                ' the code goes on with whatever was collected so far, which is often nothing,
                ' giving "Module can't available".
                MessageBox.Show("Device not found", "!Error", MessageBoxButtons.OK)

            End Try

            ' VB Collection is 1-based, so Item(1) is the only entry in the single-match branch.
            If frmSelect.colUsbAvailable.Count = 0 Then
                ReadPort = "Module can't available"

            ElseIf frmSelect.colUsbAvailable.Count = 1 Then

                regKeyHardware1 = regKeyDevice.OpenSubKey(CStr(frmSelect.colUsbAvailable.Item(1))) ' Select USB\VID_XXXX&PID_XXXX
                regKeyHardware1 = regKeyHardware1.OpenSubKey("Device Parameters")
                hardNode = regKeyHardware1.GetValue("PortName").ToString

                ReadPort = hardNode



            Else
                ' Cancelling the dialog gives "Abort by User", which OpenUSBPort treats as a
                ' failure.
                If frmSelect.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ReadPort = frmSelect.portName

                Else
                    ReadPort = "Abort by User"

                End If

                frmSelect.Close()

            End If

            Return ReadPort
        Catch ex As Exception
            ' Errors outside the inner block, for example a missing key1 leaving regKeyDevice as
            ' Nothing, end here with "Can't Open Port".
            ShowTssl("Error can't scan CommPort : " & ex.Message)
            Return "Can't Open Port"
        End Try

    End Function

    ''' <summary>
    ''' Sets tsbCon's text to exactly "Disconnect" or "Connect", which tsbCon_Click and reboot read
    ''' back as the connection state, and enables or disables every action that needs an open port.
    ''' </summary>
    Public Sub DisplayConON(ByVal bolStatus As Boolean)
        If bolStatus Then
            tsbCon.Text = "Disconnect"
            tsmiRead.Enabled = True
            tsmiWrite.Enabled = True
            tsbCon.Image = My.Resources.PngCon
            tsbWrite.Enabled = True

            tsbRead.Enabled = True
            tsbReboot.Enabled = True
            tsmiReboot.Enabled = True

            tsmiAOTest.Enabled = True
            tsmiAOScaling.Enabled = True
            tsmiAOMonitoring.Enabled = True


        ElseIf bolStatus = False Then
            tsbCon.Text = "Connect"
            tsmiRead.Enabled = False
            tsmiWrite.Enabled = False
            tsbCon.Image = My.Resources.PngDiscon
            ' Only the disconnected branch re-enables the menu strip and the toolbar.
            msp1.Enabled = True
            tspTool.Enabled = True

            tsbWrite.Enabled = False
            tsbRead.Enabled = False
            tsbReboot.Enabled = False
            tsmiReboot.Enabled = False

            tsmiAOTest.Enabled = False
            tsmiAOScaling.Enabled = False
            tsmiAOMonitoring.Enabled = False


        End If


    End Sub

    ''' <summary>
    ''' Each field is decoded by zaldedorAsciiTostr. Only an empty reply is padded with "0"; a
    ''' non-empty reply shorter than the field's end makes Substring throw.
    ''' </summary>
    Private Function GetModel(ByVal sInfo As String) As String

        GetModel = sInfo 'Read & Write

        If GetModel = "" Then

            While GetModel.Length < MODELNAMELN
                GetModel = GetModel.Insert(GetModel.Length, "0")

            End While

        End If

        GetModel = GetModel.Substring(MODELNAMEST, MODELNAMELN)
        GetModel = wfunc.zaldedorAsciiTostr(GetModel)

    End Function

    ''' <summary>
    ''' The padding target HARDWAREST (40) equals FIRMWAREST + FIRMWARELN, the end of the firmware
    ''' field, so an empty reply becomes 40 zeros and Substring(24, 16) takes its last 16.
    ''' </summary>
    Private Function GetFirmwareVer(ByVal sInfo As String) As String

        GetFirmwareVer = sInfo 'Read & Write

        If GetFirmwareVer = "" Then
            While GetFirmwareVer.Length < HARDWAREST
                GetFirmwareVer = GetFirmwareVer.Insert(GetFirmwareVer.Length, "0")

            End While

        End If

        GetFirmwareVer = GetFirmwareVer.Substring(FIRMWAREST, FIRMWARELN)
        GetFirmwareVer = wfunc.zaldedorAsciiTostr(GetFirmwareVer)

    End Function

    Private Function GetserialNumber(ByVal sInfo As String) As String

        GetserialNumber = sInfo 'Read & Write

        If GetserialNumber = "" Then
            ' Pads to the end of the serial field.
            While GetserialNumber.Length < SERIALNUMST + SERIALNUMLN
                GetserialNumber = GetserialNumber.Insert(GetserialNumber.Length, "0")

            End While

        End If

        ' A non-empty reply shorter than 68 characters throws here; in OpenUSBPort that reaches
        ' the outer handler, which closes the port.
        GetserialNumber = GetserialNumber.Substring(SERIALNUMST, SERIALNUMLN)
        GetserialNumber = wfunc.zaldedorAsciiTostr(GetserialNumber)

    End Function


    ''' <summary>
    ''' Finds the module's COM port, opens it at 9600 8N1 and probes it with RREG00000040 under a
    ''' 200 ms timeout; all identity fields are cut from that one reply. An empty probe reply, or an
    ''' error after the port opened, closes the port again.
    ''' </summary>
    Private Function OpenUSBPort() As Boolean
        Try
            Dim sRecieve As String
            Dim gPort As String
            gPort = ReadPort()
            ' These texts must match ReadPort's returns character for character; any other text is
            ' taken as a port name.
            If gPort = "Module can't available" Or gPort = "Can't Open Port" Or gPort = "Abort by User" Then
                ShowTssl("Can't Open Port  (" & gPort & ")")
                Return False

            End If

            'Open Module


            port.BaudRate = PortConfig.enmBaudRate._9600
            port.DataBit = PortConfig.enmDataLength._8_Bits
            port.Parity = PortConfig.enmParity.None
            port.StopBit = PortConfig.enmStopBit._1_Bits
            ' Takes the digits after "COM", so "COM10" gives 10. A name without digits there, or a
            ' number above 255, throws and is handled by the outer Catch, which closes the port.
            port.Comm = Byte.Parse(gPort.Substring(3))
            port.TypCon = PortConfig.enmTypCon.USB

            Me.SerialPort1.PortName = gPort
            Me.SerialPort1.BaudRate = 9600
            Me.SerialPort1.DataBits = 8
            Me.SerialPort1.Parity = IO.Ports.Parity.None
            Me.SerialPort1.StopBits = IO.Ports.StopBits.One
            Me.SerialPort1.RtsEnable = True

            Try
                Me.SerialPort1.Open()

            Catch ex As Exception
                ShowTssl("Can't Open Port.")
                Return False

            End Try

            'Connect To Module
            sRecieve = SendCommand("RREG00000040", -1, 200)
            ' SendCommand returns "" on timeout, on a reply without ">" or on any port error, so
            ' an empty string is the only failure signal.
            If sRecieve <> "" Then

                moduleInfo.model = GetModel(sRecieve)
                ' SendCommand has already set portReady before returning, so this returns at once
                ' unless another command started during DoEvents is still running.
                WaitPort()
                moduleInfo.firmwareVer = GetFirmwareVer(sRecieve)
                WaitPort()
                moduleInfo.serial = GetserialNumber(sRecieve)
                WaitPort()

                ShowTssl("Connect Module Successful.")

                Return True
            Else
                Try
                    If Me.SerialPort1.IsOpen = True Then
                        Me.SerialPort1.Close()

                    End If

                Catch ex As Exception
                    If Me.SerialPort1.IsOpen = True Then
                        Me.SerialPort1.Close()

                    End If

                End Try
                ShowTssl("Can't Connect Module.")

                Return False
            End If

        Catch ex As Exception
            MessageBox.Show("Error! Func OpenUSBPort : " & ex.Message, "Error! - " & ProgramName, MessageBoxButtons.OK)
            ShowTssl("Error! Function OpenPort." & ex.Message)
            If Me.SerialPort1.IsOpen = True Then
                Me.SerialPort1.Close()
            End If

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Messages over 40 characters are cut to their first 40 (HARDWAREST also happens to be 40).
    ''' Stopping and restarting tmrClr resets its countdown, so each new message gets its full 2 s,
    ''' or 20 s for the reboot notice. An empty string clears the label at once and leaves the timer
    ''' alone.
    ''' </summary>
    Public Sub ShowTssl(ByVal strDisplay As String)
        Dim strBuff As String = ""

        If strDisplay <> "" Then
            If strDisplay.Length > 40 Then
                strBuff = strDisplay.Substring(0, HARDWAREST)
            Else
                strBuff = strDisplay
            End If
            tmrClr.Enabled = False

            If strBuff = waitforreboot Then
                tmrClr.Interval = 20000
            Else
                tmrClr.Interval = 2000
            End If

            ToolStripStatusLabel3.Text = strBuff
            tmrClr.Enabled = True
        Else
            ToolStripStatusLabel3.Text = strBuff
        End If

    End Sub


    ''' <summary>
    ''' One-shot: clears the status text and stops until ShowTssl starts it again.
    ''' </summary>
    Private Sub tmrClr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClr.Tick
        ToolStripStatusLabel3.Text = ""
        tmrClr.Enabled = False

    End Sub


    ''' <summary>
    ''' Also called directly by tsmiExit_Click with Nothing arguments, so the body must not use
    ''' sender or e. Error number 57 gets one more close attempt; any other close error only goes to
    ''' the status bar.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            If Me.SerialPort1.IsOpen = True Then
                Me.SerialPort1.Close()

            End If

        Catch ex As Exception
            If Err.Number = 57 Then

                Try
                    If Me.SerialPort1.IsOpen = True Then
                        Me.SerialPort1.Close()

                    End If

                Catch ex1 As Exception
                    ShowTssl("Error! Sub frmMain_FormClosing : " & ex1.Message)

                End Try

            Else
                ShowTssl("Error! Sub frmMain_FormClosing : " & ex.Message)

            End If

        End Try

        ' After this, port, data and wfunc are Nothing, so no command can be sent through this
        ' form any more.
        wfunc = Nothing
        port = Nothing
        data = Nothing



    End Sub

    ''' <summary>
    ''' RefreshControl only moves focus to the connect button.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = ProgramName

        ToolStripStatusLabel3.Text = ""

        tsmiAbout.Text = "About " & ProgramName

        Call RefreshControl()


    End Sub

    ''' <summary>
    ''' Sends "#FF" + command + CR and returns the text after the first "&gt;" in the reply, minus
    ''' its last character. Example: a reply of "&gt;OK" + CR returns "OK". intTmOut of -1 uses
    ''' port.TMOut seconds, and any positive value is in milliseconds. The timer is stopped whenever
    ''' a read brings data and started again on an empty read, so the timeout counts quiet time
    ''' since the last data, not total time. intStation is not read.
    ''' </summary>
    Public Function SendCommand(ByVal strOut As String, Optional ByVal intStation As Integer = -1, Optional ByVal intTmOut As Integer = -1) As String

        Dim strEndTransm As String
        Dim strInput As String
        Dim strMsg As String = ""
        Dim strSend As String = ""
        strEndTransm = ""

        If Me.SerialPort1.IsOpen Then

            strEndTransm = vbCr

            portReady = False
            strOut = "#FF" & strOut

            Try

                ' Reads and discards whatever is already buffered, so stale bytes cannot be taken
                ' for this reply.
                strSend = SerialPort1.ReadExisting

                SerialPort1.Write(strOut & strEndTransm)
                ' Only the status-bar echo is cut to 100 characters; the full command has already
                ' been written.
                If strOut.Length > 100 Then
                    strSend = strOut.Substring(1, 100)
                Else
                    strSend = strOut

                End If

                ToolStripStatusLabel3.Text = "Send(" & strSend & ") => "

                If intTmOut = -1 Then
                    Timer1.Interval = port.TMOut * 1000
                    timeOutFlag = False
                    Timer1.Enabled = True
                ElseIf intTmOut = 0 Then
                    timeOutFlag = True
                    Timer1.Enabled = False
                Else
                    Timer1.Interval = intTmOut
                    timeOutFlag = False
                    Timer1.Enabled = True
                End If
                ' The timer ticks only during DoEvents, since everything here runs on the UI
                ' thread; the loop also ends as soon as a chunk ends with CR.
                While timeOutFlag = False
                    strInput = SerialPort1.ReadExisting
                    strMsg = strMsg + strInput
                    If strInput = "" Then
                        Timer1.Enabled = True
                    Else
                        Timer1.Enabled = False
                    End If
                    If strInput.EndsWith(strEndTransm) Then
                        Exit While
                    End If
                    Application.DoEvents()

                End While
                Timer1.Enabled = False

                If timeOutFlag AndAlso intTmOut <> 0 Then
                    ' Raising numbered errors lets the Catch below tell a timeout (5000) and a
                    ' malformed reply (5001) from port faults.
                    Err.Raise(5000, , "TimeOut")
                Else
                    If strMsg.IndexOf(">", 0) <> -1 Then
                        strSend = strMsg.Substring(strMsg.IndexOf(">", 0) + 1)
                        ' Drops the final character, which is the CR the loop waited for.
                        strSend = strSend.Substring(0, strSend.Length - 1)

                        If strMsg.Length < 100 Then
                            ToolStripStatusLabel3.Text &= "Recieve(" & strMsg & ") "

                        Else
                            ToolStripStatusLabel3.Text &= "Recieve(" & strMsg.Substring(0, 100) & "...) "

                        End If

                    Else
                        Err.Raise(5001, , "Data Incorrect (" & strMsg & ")")

                    End If
                End If
            Catch ex As Exception
                ' Every failure resets portReady and returns "", so callers never see an exception
                ' from here.
                portReady = True
                If Err.Number = 57 Then
                    ShowTssl("Status Connection : Fail. Please Close Port and Open Port Again. Then Try Again.")
                    Return ""
                ElseIf Err.Number = 5000 OrElse Err.Number = 5001 Then
                    ShowTssl("SendCommand : " & ex.Message)
                    Return ""

                Else
                    ShowTssl("Error! SendCommand : " & ex.Message)
                    Return ""

                End If

            End Try
        Else
            ' With the port closed, nothing is sent and the initial "" is returned.
            ShowTssl("Device port not open")

        End If
        portReady = True
        Return strSend
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        timeOutFlag = True

    End Sub

    ''' <summary>
    ''' The Try holds only Return True, so this always succeeds; btnWrite_Click goes on to
    ''' WriteModule only when it returns True.
    ''' </summary>
    Private Function SaveFrmControl() As Boolean
        Try


            Return True
        Catch ex As Exception
            ShowTssl("Error! func SaveFrmControl : " & ex.Message)

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Shows the identity from the last probe, or "unknown" while disconnected; the status text is
    ''' cleared once the dialog closes.
    ''' </summary>
    Private Sub tsmiAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAbout.Click

        Dim myfrmAbout As New frmAbout(moduleInfo.serial, moduleInfo.firmwareVer, moduleInfo.model)
        myfrmAbout.ShowDialog()

        Call ShowTssl("")

        myfrmAbout.Dispose()
        myfrmAbout = Nothing

    End Sub

#End Region

#Region "Module"

    ''' <summary>
    ''' The panel stays disabled while ReadModuleConfig runs; Finally re-enables it and restores the
    ''' cursor even when reading throws.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRead.Click, tsmiRead.Click

        Me.Cursor = Cursors.WaitCursor
        Me.PnlBase.Enabled = False

        Try

            If ReadModuleConfig() Then

                Call ShowTssl("Successfully. Load Config Module.")
            Else

                Call ShowTssl("Not Successfully. Load Config Module")

            End If


        Catch ex As Exception
            ShowTssl("Error! Func ReadModuleToolStripMenuItem_Click : " & ex.Message)

        Finally

            Call RefreshControl()
            Me.PnlBase.Enabled = True
            Me.Cursor = Cursors.Default
        End Try


    End Sub

#Region "Read Function"

    ''' <summary>
    ''' Keeps the first eight characters of the reply, passes them through wfunc's alignment,
    ''' hex-to-float and three-place fixed-point conversions in turn, and loads the result into the
    ''' control. An empty reply becomes "00000000". A value outside the control's Minimum and
    ''' Maximum throws, which stops ReadModuleConfig.
    ''' </summary>
    Private Sub ReadAoBurnoutVal(ByVal str As String, ByRef numer As NumericUpDown)

        Dim strbuf As String
        strbuf = str


        If strbuf = "" Then
            While strbuf.Length < AOINFOBURNOUTLN
                strbuf = strbuf.Insert(strbuf.Length, "0")

            End While

        End If

        strbuf = strbuf.Substring(0, AOINFOBURNOUTLN)

        strbuf = wfunc.strAlignment(strbuf, strbuf.Length)

        strbuf = wfunc.hexStrtoFloatStr(strbuf)

        strbuf = wfunc.fixpointFloatStr(strbuf, 3)

        numer.Value = Convert.ToDecimal(strbuf)


    End Sub


    ''' <summary>
    ''' Maps the first two reply characters to the combo text: "00" gives Volt, and "01" or anything
    ''' else gives mA. An empty reply is padded to "00" and so shows Volt.
    ''' </summary>
    Private Sub ReadAOType(ByVal str As String, ByRef cmb As ComboBox)

        Dim strbuf As String

        strbuf = str

        If strbuf = "" Then

            While strbuf.Length < AOTYPEST + AOTYPELN
                strbuf = strbuf.Insert(strbuf.Length, "0")
            End While

        End If

        strbuf = strbuf.Substring(AOTYPEST, AOTYPELN)

        Select Case strbuf
            Case "00"
                strbuf = "Volt"

            Case "01"
                strbuf = "mA"

            Case Else
                strbuf = "mA"

        End Select

        cmb.Text = strbuf

    End Sub

    ''' <summary>
    ''' Inverse of ReadAOType: "Volt" gives "00", and "mA" or any other text gives "01", so a blank
    ''' combo is written as mA.
    ''' </summary>
    Private Function GetAOType(ByRef cmb As ComboBox) As String
        Dim strbuff As String = ""
        strbuff = cmb.Text

        Select Case strbuff

            Case Is = "mA"
                strbuff = "01"
            Case Is = "Volt"
                strbuff = "00"
            Case Else
                strbuff = "01"


        End Select

        Return strbuff

    End Function

    ''' <summary>
    ''' Only "00" clears the box; any other two characters tick it. An empty reply is padded to "00"
    ''' and so reads as disabled.
    ''' </summary>
    Private Sub ReadAoBurnoutEn(ByVal str As String, ByRef chk As CheckBox)

        Dim strbuf As String
        strbuf = str

        If strbuf = "" Then
            While strbuf.Length < AOINFOBURNOUTENLN
                strbuf = strbuf.Insert(strbuf.Length, "0")

            End While

        End If

        strbuf = strbuf.Substring(0, AOINFOBURNOUTENLN)

        If strbuf = "00" Then
            chk.Checked = False
        Else
            chk.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' Spins while a command is in progress; DoEvents lets other UI events, including other
    ''' handlers, run during the wait.
    ''' </summary>
    Public Sub WaitPort()
        While portReady = False
            Application.DoEvents()
        End While

    End Sub


    ''' <summary>
    ''' Reads the four types first, then the burnout value and enable for each channel in turn, one
    ''' command at a time. A failed command yields "", which the parsers pad with zeros, so that
    ''' field shows Volt, unchecked, or the converted zero string instead of stopping the read. Only
    ''' an exception ends it early and returns False.
    ''' </summary>
    Private Function ReadModuleConfig() As Boolean
        Try

            Dim strReceive As String


            strReceive = SendCommand("RREG" & AOTYPE1)
            Call ReadAOType(strReceive, cmbType1)
            Call WaitPort()


            strReceive = SendCommand("RREG" & AOTYPE2)
            Call ReadAOType(strReceive, cmbType2)
            Call WaitPort()


            strReceive = SendCommand("RREG" & AOTYPE3)
            Call ReadAOType(strReceive, cmbType3)
            Call WaitPort()

            strReceive = SendCommand("RREG" & AOTYPE4)
            Call ReadAOType(strReceive, cmbType4)
            Call WaitPort()

            strReceive = SendCommand("RREG" & AOINFOBURNOUT1)
            Call ReadAoBurnoutVal(strReceive, NumUpdowCh1)
            Call WaitPort()

            strReceive = SendCommand("RREG" & AOINFOBURNOUTEN1)
            Call ReadAoBurnoutEn(strReceive, chkCh1)
            Call WaitPort()

            strReceive = SendCommand("RREG" & AOINFOBURNOUT2)
            Call ReadAoBurnoutVal(strReceive, NumUpdowCh2)
            Call WaitPort()


            strReceive = SendCommand("RREG" & AOINFOBURNOUTEN2)
            Call ReadAoBurnoutEn(strReceive, chkCh2)
            Call WaitPort()


            strReceive = SendCommand("RREG" & AOINFOBURNOUT3)
            Call ReadAoBurnoutVal(strReceive, NumUpdowCh3)
            Call WaitPort()

            strReceive = SendCommand("RREG" & AOINFOBURNOUTEN3)
            Call ReadAoBurnoutEn(strReceive, chkCh3)
            Call WaitPort()
            strReceive = SendCommand("RREG" & AOINFOBURNOUT4)
            Call ReadAoBurnoutVal(strReceive, NumUpdowCh4)
            Call WaitPort()

            strReceive = SendCommand("RREG" & AOINFOBURNOUTEN4)
            Call ReadAoBurnoutEn(strReceive, chkCh4)
            Call WaitPort()


            Return True

        Catch ex As Exception

            ShowTssl("Error! func ReadModuleConfig : " & ex.Message)
            Return False


        End Try


    End Function

#End Region

#Region "Write Function"

    ''' <summary>
    ''' Counterpart of ReadAoBurnoutVal: the Decimal becomes a Single, then its string, which wfunc
    ''' turns into the hex text written after the register address.
    ''' </summary>
    Private Function GetBurnOutValue(ByRef numer As NumericUpDown) As String
        Dim strBurnOut As String = ""

        strBurnOut = Convert.ToSingle(numer.Value).ToString


        strBurnOut = wfunc.FloatToHexStr(strBurnOut)

        Return strBurnOut


    End Function

    ''' <summary>
    ''' "01" when ticked and "00" when not, matching what ReadAoBurnoutEn accepts.
    ''' </summary>
    Private Function GetBurnOutEn(ByRef chk As CheckBox) As String
        Dim strbuf As String = ""

        If chk.Checked = False Then
            strbuf = "00"
        Else
            strbuf = "01"

        End If

        Return strbuf


    End Function

    ''' <summary>
    ''' Writes the types, then the burnout values, then the enables, and sends SVCR last so it
    ''' follows every register write. Each reply must be OK: at the first other reply (SendCommand
    ''' returns "" rather than throwing) this returns False and sends nothing more.
    ''' </summary>
    Private Function WriteModule() As Boolean
        Try

            Dim strSend As String
            Dim strEn As String
            Dim strAdd As String
            strSend = ""
            strAdd = GetAOType(cmbType1)
            ' Example: mA on channel 1 gives "WREG" & "01810001" & "01" = "WREG0181000101", which
            ' SendCommand sends as "#FFWREG0181000101" followed by CR.
            strSend = "WREG" & AOTYPE1 & strAdd
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()


            strAdd = GetAOType(cmbType2)
            strSend = "WREG" & AOTYPE2 & strAdd
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()


            strAdd = GetAOType(cmbType3)
            strSend = "WREG" & AOTYPE3 & strAdd
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()


            strAdd = GetAOType(cmbType4)
            strSend = "WREG" & AOTYPE4 & strAdd
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()

            'Write Burnout Value
            strAdd = GetBurnOutValue(NumUpdowCh1)
            strSend = "WREG" & AOINFOBURNOUT1 & strAdd
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()

            strAdd = GetBurnOutValue(NumUpdowCh2)
            strSend = "WREG" & AOINFOBURNOUT2 & strAdd
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()

            strAdd = GetBurnOutValue(NumUpdowCh3)
            strSend = "WREG" & AOINFOBURNOUT3 & strAdd
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()

            strAdd = GetBurnOutValue(NumUpdowCh4)
            strSend = "WREG" & AOINFOBURNOUT4 & strAdd
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()

            strEn = GetBurnOutEn(chkCh1)
            strSend = "WREG" & AOINFOBURNOUTEN1 & strEn
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()

            strEn = GetBurnOutEn(chkCh2)
            strSend = "WREG" & AOINFOBURNOUTEN2 & strEn
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()

            strEn = GetBurnOutEn(chkCh3)
            strSend = "WREG" & AOINFOBURNOUTEN3 & strEn
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()

            strEn = GetBurnOutEn(chkCh4)
            strSend = "WREG" & AOINFOBURNOUTEN4 & strEn
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()

            strSend = "SVCR"
            If SendCommand(strSend) <> "OK" Then Return False
            Call WaitPort()

            Return True
        Catch ex As Exception
            ShowTssl("Error! func WriteModule : " & ex.Message)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Only Cancel on the confirmation dialog aborts; any other result goes on to write. A failure
    ''' from either SaveFrmControl or WriteModule falls through to the same warning, and Finally
    ''' re-enables the panel even on the early Exit Sub after success.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbWrite.Click, tsmiWrite.Click
        Dim myAsk As New frmQuestion

        Dim myResult As DialogResult

        myResult = myAsk.ShowDialog

        If myResult = Windows.Forms.DialogResult.Cancel Then
            myAsk = Nothing
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Me.PnlBase.Enabled = False

        Try

            If SaveFrmControl() = False Then

            ElseIf WriteModule() Then


                MessageBox.Show("Successfully. Write Module.", "Write Module - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Call ShowTssl("Successfully. Write Module.")

                myAsk = Nothing
                Exit Sub
            End If

            MessageBox.Show("Not Successfully. Write Module. Please Try Again.", "Write Module - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Call ShowTssl("Not Successfully. Write Module. Please Try Again.")

            myAsk = Nothing

        Catch ex As Exception
            Call ShowTssl("Error! - Sub btnWrite_Click : " & Err.Description)


        Finally
            Me.PnlBase.Enabled = True
            Me.Cursor = Cursors.Default

        End Try

        myAsk = Nothing

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Only moves keyboard focus to the connect button.
    ''' </summary>
    Private Sub RefreshControl()

        tsbCon.Select()

    End Sub

    ''' <summary>
    ''' The button's text chooses the action. Connect probes the module, then loads its settings;
    ''' ReadModuleConfig's result is ignored, so the UI shows connected even if that read fails.
    ''' Disconnect closes the port and resets the identity. An unexpected error closes the port and
    ''' shows the disconnected UI; Finally always re-enables the panel, including after Exit Sub.
    ''' </summary>
    Private Sub tsbCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCon.Click

        Try
            Me.Cursor = Cursors.WaitCursor
            Me.PnlBase.Enabled = False

            If tsbCon.Text = "Connect" Then
                If OpenUSBPort() = True Then
                    Call ReadModuleConfig()
                    Call RefreshControl()
                    DisplayConON(True)
                    tsbCon.Select()

                Else
                    Exit Sub
                End If
            ElseIf tsbCon.Text = "Disconnect" Then
                Try
                    If Me.SerialPort1.IsOpen = True Then
                        Me.SerialPort1.Close()

                    End If

                Catch ex As Exception
                    If Err.Number = 57 Then
                        ' After error number 57 the close is tried again without a check.
                        Me.SerialPort1.Close()

                    Else
                        MessageBox.Show(ex.Message, "Error! Port Close - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If

                Finally

                    DisplayConON(False)

                End Try
                tsbCon.Select()


                moduleInfo.firmwareVer = "unknown"
                moduleInfo.model = "unknown"
                moduleInfo.serial = "unknown"

                Call ShowTssl("")

            End If

        Catch ex As Exception

            Try
                If Me.SerialPort1.IsOpen = True Then
                    Me.SerialPort1.Close()

                End If

            Catch ex1 As Exception
                If Err.Number = 57 Then
                    Me.SerialPort1.Close()

                Else
                    MessageBox.Show(ex1.Message, "Error! Port Close - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            Finally
                DisplayConON(False)
                MessageBox.Show(ex.Message, "Error! - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Call ShowTssl("Error! Sub tsbCon_Click : " & ex.Message)

            End Try

        Finally
            Me.PnlBase.Enabled = True
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' End stops the process at once without raising FormClosing, so the closing handler is called
    ''' by hand first to release the port and helpers.
    ''' </summary>
    Private Sub tsmiExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExit.Click

        If Me.SerialPort1.IsOpen Then
            Me.SerialPort1.Close()
        End If

        Call frmMain_FormClosing(Nothing, Nothing)
        End


    End Sub

    Private Sub tsmiViewHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiViewHelp.Click
        Try


            Dim myHelp As New Process
            ' Any failure to start the help file, such as a missing file, only shows the error
            ' box.
            myHelp.StartInfo.FileName = GetAppPath() & "\Help\" & InitialFileHelp
            myHelp.Start()
            myHelp = Nothing
        Catch ex As Exception
            MessageBox.Show("Can't open Help File.", ProgramName & " - Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Sends RSTSYS; only an "OK" reply while the port is open closes the port and returns True.
    ''' Any other reply or an error returns False and leaves the port as it was.
    ''' </summary>
    Private Function rebootModule() As Boolean

        Try
            Dim strSend As String
            strSend = "RSTSYS"
            strSend = SendCommand(strSend)
            Call WaitPort()
            If strSend = "OK" AndAlso Me.SerialPort1.IsOpen Then

                Me.SerialPort1.Close()

                Return True

            End If

        Catch ex As Exception
            ShowTssl("!Error: Can't reset module")

        End Try

        Return False


    End Function

    ''' <summary>
    ''' Status OK reopens SerialPort1 with the settings it had before the reboot and restores the
    ''' connected UI; ERR and TIMEOUT only report an error. comRecon is set for every status, which
    ''' releases waitForRecon.
    ''' </summary>
    Private Sub comReconnectCallback()

        Select Case reComConnect.status
            Case reConnect.RECONSTATUS.OK

                MessageBox.Show("Reboot module had completed", "Information", MessageBoxButtons.OK)


                Try

                    SerialPort1.Open()
                    tsbCon.Text = "Disconnect"
                    tsbCon.Image = My.Resources.PngCon
                    DisplayConON(True)

                Catch ex As Exception
                    MessageBox.Show("Can't connect to module.", "Reconnect Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try

            Case reConnect.RECONSTATUS.ERR

                MessageBox.Show("Reboot is Error.", "Reboot Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case reConnect.RECONSTATUS.TIMEOUT

                MessageBox.Show("Reboot is Error.", "Reboot Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Select

        comRecon = True

    End Sub

    ''' <summary>
    ''' Keeps the UI responsive while it waits and returns only after comReconnectCallback has run,
    ''' then clears the flag for the next reboot.
    ''' </summary>
    Private Sub waitForRecon()

        While comRecon = False
            Application.DoEvents()

        End While
        comRecon = False

    End Sub

    ''' <summary>
    ''' Runs only while connected with the port open. After the module accepts the reset, the UI is
    ''' shown as disconnected and the identity reset; then a reConnect for the same port name is
    ''' started and this method blocks in waitForRecon until its callback has run. wr is not read.
    ''' Errors are swallowed, and the panel is re-enabled on every path.
    ''' </summary>
    Private Sub reboot(ByVal wr As Boolean)

        Me.PnlBase.Enabled = False

        Try
            If tsbCon.Text = "Connect" Then
                Exit Try

            ElseIf tsbCon.Text = "Disconnect" Then

                If Me.SerialPort1.IsOpen = True Then
                    ' Kept before rebootModule closes the port, and handed to reConnect.
                    Dim portName As String = SerialPort1.PortName

                    Try

                        If rebootModule() = True Then

                            tsbCon.Text = "Connect"
                            tsbCon.Image = My.Resources.PngDiscon
                            DisplayConON(False)

                            moduleInfo.firmwareVer = "unknown"
                            moduleInfo.model = "unknown"
                            moduleInfo.serial = "unknown"

                            ShowTssl(waitforreboot)


                            reComConnect = New reConnect(portName)

                            reComConnect.reconnect(AddressOf comReconnectCallback)

                            waitForRecon()
                            rbstatus = True
                            reComConnect = Nothing

                            Exit Try

                        End If

                        ShowTssl("Can't reset module.")


                    Catch ex As Exception

                    End Try

                End If
            End If


        Catch ex As Exception

        End Try

        Me.PnlBase.Enabled = True

    End Sub

    ''' <summary>
    ''' The toolbar button and the menu item lead to the same reboot.
    ''' </summary>
    Private Sub tsbReboot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbReboot.Click
        rbFormWr = False

        Call reboot(rbFormWr)

    End Sub

    Private Sub tsmiReboot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiReboot.Click
        rbFormWr = False
        Call reboot(rbFormWr)

    End Sub

#Region "Tool"


    ''' <summary>
    ''' At most MAXAOTESTINSTANCE (1) instance. The count is raised here and lowered only through
    ''' aoTestCnt, so at the limit the menu does nothing. The form shares the already open
    ''' SerialPort1 with this one.
    ''' </summary>
    Private Sub tsmiAOTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAOTest.Click
        If m_frmAOTestCnt < MAXAOTESTINSTANCE Then
            m_frmAOTest = New frmAOTest(SerialPort1)
            m_frmAOTest.Show()
            m_frmAOTestCnt = m_frmAOTestCnt + 1

        End If

    End Sub

    ''' <summary>
    ''' Same single-instance gate as the test window, counted in aoScalingCnt; the form is given the
    ''' open SerialPort1.
    ''' </summary>
    Private Sub tsmiAOScaling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAOScaling.Click
        If m_frmAOScaleCnt < MAXAOSCALEINSTANCE Then
            m_frmAOScaling = New frmAOScale(SerialPort1)
            m_frmAOScaling.Show()
            m_frmAOScaleCnt = m_frmAOScaleCnt + 1

        End If

    End Sub


    ''' <summary>
    ''' Same single-instance gate, counted in aoMonitorCnt; the monitor window is also given
    ''' SerialPort1.
    ''' </summary>
    Private Sub tsmiAOMonitoring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAOMonitoring.Click

        If m_frmAOMonitorCnt < MAXAOMONITORINSTANCE Then
            m_frmAOMonitor = New frmAIOMonitor(SerialPort1)
            m_frmAOMonitor.Show()
            m_frmAOMonitorCnt = m_frmAOMonitorCnt + 1

        End If

    End Sub

#End Region

End Class

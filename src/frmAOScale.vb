' Shows and edits the input and output scaling of one of four analog output channels on a module
' reached through frmMain's command link. Loading the form or choosing a channel sends RREG for
' that channel's info block. The getAO helpers then cut fixed character fields out of the reply
' and fill the text boxes. Set converts the four boxes to hex and sends four WREG commands to
' per-channel addresses from getMinScaleAddr and getMaxScaleAddr, then SVCR if all of them
' answered OK. After each read or write a two-second timer clears the status bar, and closing the
' form lowers frmMain.aoScalingCnt.
Imports System.IO.Ports
Public Class frmAOScale
    ''' <summary>
    ''' Selects which address getMinScaleAddr and getMaxScaleAddr return: SCALEIN gives the input
    ''' range, SCALEOUT the output range.
    ''' </summary>
    Private Enum DIRECTION
        SCALEIN
        SCALEOUT
    End Enum
    ''' <summary>
    ''' Members take their values from declaration order, 0 to 3, so reordering them changes what
    ''' the KeyDown handlers pass to checkText.
    ''' </summary>
    Private Enum TEXTINPUTTYPE
        STRING_TYPE
        NUMBER_TYPE
        FLOAT_TYPE
        HEX_TYPE
    End Enum


    ''' <summary>
    ''' Appended to RREG in readAOInfo, one per channel; readAOInfo picks one from the combo text.
    ''' </summary>
    Private Const AOINFOCH1 As String = "01800040"
    Private Const AOINFOCH2 As String = "01C00040"
    Private Const AOINFOCH3 As String = "02000040"
    Private Const AOINFOCH4 As String = "02400040"
    '--------------------------------------------------------------
    Private Const AOBYPASSCH1 As String = "01B40001"
    Private Const AOBYPASSCH2 As String = "01F40001"
    Private Const AOBYPASSCH3 As String = "02340001"
    Private Const AOBYPASSCH4 As String = "02740001"
    '--------------------------------------------------------------
    Private Const AOSIMVALCH1 As String = "01B00004"
    Private Const AOSIMVALCH2 As String = "01F00004"
    Private Const AOSIMVALCH3 As String = "02300004"
    Private Const AOSIMVALCH4 As String = "02700004"
    '--------------------------------------------------------------
    Private Const AOINFOMAXSCLINCH1 As String = "01840004"
    Private Const AOINFOMINSCLINCH1 As String = "01880004"
    Private Const AOINFOMAXSCLOUTCH1 As String = "018C0004"
    Private Const AOINFOMINSCLOUTCH1 As String = "01900004"
    '--------------------------------------------------------------
    Private Const AOINFOMAXSCLINCH2 As String = "01C40004"
    Private Const AOINFOMINSCLINCH2 As String = "01C80004"
    Private Const AOINFOMAXSCLOUTCH2 As String = "01CC0004"
    Private Const AOINFOMINSCLOUTCH2 As String = "01D00004"
    '--------------------------------------------------------------
    Private Const AOINFOMAXSCLINCH3 As String = "02040004"
    Private Const AOINFOMINSCLINCH3 As String = "02080004"
    Private Const AOINFOMAXSCLOUTCH3 As String = "020C0004"
    Private Const AOINFOMINSCLOUTCH3 As String = "02100004"
    '--------------------------------------------------------------
    Private Const AOINFOMAXSCLINCH4 As String = "02440004"
    Private Const AOINFOMINSCLINCH4 As String = "02480004"
    Private Const AOINFOMAXSCLOUTCH4 As String = "024C0004"
    Private Const AOINFOMINSCLOUTCH4 As String = "02500004"
    '-----------------------------------------------------------------
    Private Const AOINFODECIMALPOINTST As Integer = 0
    Private Const AOINFODECIMALPOINTLN As Integer = 2
    Private Const AOINFOTYPEST As Integer = 2
    Private Const AOINFOTYPELN As Integer = 2
    Private Const AOINFORESV0ST As Integer = 4
    Private Const AOINFORESV0LN As Integer = 4
    Private Const AOINFOMAXSCLINST As Integer = 8
    Private Const AOINFOMAXSCLINLN As Integer = 8
    Private Const AOINFOMINSCLINST As Integer = 16
    Private Const AOINFOMINSCLINLN As Integer = 8
    Private Const AOINFOMAXSCLOUTST As Integer = 24
    Private Const AOINFOMAXSCLOUTLN As Integer = 8
    Private Const AOINFOMINSCLOUTST As Integer = 32
    Private Const AOINFOMINSCLOUTLN As Integer = 8
    Private Const AOINFOBURNOUTST As Integer = 40
    Private Const AOINFOBURNOUTLN As Integer = 8
    Private Const AOINFOSPANVOLTST As Integer = 48
    Private Const AOINFOSPANVOLTLN As Integer = 8
    Private Const AOINFOSPANMATST As Integer = 56
    Private Const AOINFOSPANMATLN As Integer = 8
    Private Const AOINFOZEROVOLTST As Integer = 64
    Private Const AOINFOZEROVOLTLN As Integer = 8
    Private Const AOINFOZEROMAST As Integer = 72
    Private Const AOINFOZEROMALN As Integer = 8
    Private Const AOINFOBIASVOLTST As Integer = 80
    Private Const AOINFOBIASVOLTLN As Integer = 8
    Private Const AOINFOBIASMAST As Integer = 88
    Private Const AOINFOBIASMALN As Integer = 8
    Private Const AOINFOSIMVALST As Integer = 96
    Private Const AOINFOSIMVALLN As Integer = 8
    Private Const AOINFOBYPASSST As Integer = 104
    Private Const AOINFOBYPASSLN As Integer = 8
    Private Const AOINFOBURNOUTVALST As Integer = 112
    Private Const AOINFOBURNOUTVALLN As Integer = 8
    Private Const AOINFORESV1ST As Integer = 120
    Private Const AOINFORESV1LN As Integer = 20

    Private m_ser As SerialPort
    Private m_aoMaxScaleIn As Single
    Private m_aoMinScaleIn As Single
    Private m_aoMaxScaleOut As Single
    Private m_aoMinScaleOut As Single
    Private m_aoValOut As Single
    Private m_aoValIn As Single
    Private m_aoType As String
    ''' <summary>
    ''' Holds the combo text ("1" to "4") after a load or channel change, but the two-digit code
    ''' from selectAOCH ("00" to "03") once btnSet_Click has run.
    ''' </summary>
    Private m_aoCH As String
    ''' <summary>
    ''' Started for two seconds after every read and write; its tick blanks the status bar, so an
    ''' error message shown there lasts about that long.
    ''' </summary>
    Private m_TimerDly As New Timer
    Dim wfunc As New functions.wisfuncs()
    Dim m_keytype As New keytype()

    ''' <summary>
    ''' The Tick handler is attached once here, per form instance; readAOInfo and writeScale only
    ''' restart the timer.
    ''' </summary>
    Public Sub New(ByRef comm As SerialPort)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler m_TimerDly.Tick, New EventHandler(AddressOf onTimerDlyTick)
    End Sub
    Private Sub getAOType(ByVal str As String)
        Dim type As String = ""
        ' Pads the reply on the right with "0" until it reaches the end of the type field, so a
        ' short reply still yields a two-character code. For example, an empty reply becomes
        ' "0000" and gives "00", shown as Volt. A reply of Nothing throws at Length, and
        ' readAOInfo's Catch handles that.
        While str.Length < (AOINFOTYPEST + AOINFOTYPELN)
            str = str.Insert(str.Length, "0")
        End While
        type = str.Substring(AOINFOTYPEST, AOINFOTYPELN)
        Select Case type
            Case "00"
                type = "Volt"
            Case "01"
                type = "mA"
            Case Else
                type = "Volt"
        End Select
        txtAOType.Text = type
    End Sub
    ''' <summary>
    ''' Uses the same padding rule up to character 16, then reads characters 8 to 15 as hex. They
    ''' pass through wfunc's alignment, hex-to-float conversion and fixed-point formatting (called
    ''' with 4) before display. Digits missing from a short reply become zeros.
    ''' </summary>
    Private Sub getAOMaxScaleIn(ByVal str As String)
        Dim max As String = ""

        While str.Length < (AOINFOMAXSCLINST + AOINFOMAXSCLINLN)
            str = str.Insert(str.Length, "0")
        End While

        max = str.Substring(AOINFOMAXSCLINST, AOINFOMAXSCLINLN)
        max = wfunc.strAlignment(max, max.Length)
        max = wfunc.hexStrtoFloatStr(max)
        max = wfunc.fixpointFloatStr(max, 4)
        txtMaxScaleIn.Text = max
    End Sub
    Private Sub getAOMinScaleIn(ByVal str As String)
        Dim min As String = ""

        ' AOINFOMAXSCLOUTST is 24, which is where this field ends (16 + 8), so padding to it is
        ' enough for the Substring below.
        While str.Length < AOINFOMAXSCLOUTST
            str = str.Insert(str.Length, "0")
        End While

        min = str.Substring(AOINFOMINSCLINST, AOINFOMINSCLINLN)
        min = wfunc.strAlignment(min, min.Length)
        min = wfunc.hexStrtoFloatStr(min)
        min = wfunc.fixpointFloatStr(min, 4)
        txtMinScaleIn.Text = min
    End Sub
    Private Sub getAOMaxScaleOut(ByVal str As String)
        Dim max As String = ""

        ' AOINFOMINSCLOUTST is 32, the end of the field at 24 to 31.
        While str.Length < AOINFOMINSCLOUTST
            str = str.Insert(str.Length, "0")
        End While

        max = str.Substring(AOINFOMAXSCLOUTST, AOINFOMAXSCLOUTLN)
        max = wfunc.strAlignment(max, max.Length)
        max = wfunc.hexStrtoFloatStr(max)
        max = wfunc.fixpointFloatStr(max, 4)
        txtMaxScaleOut.Text = max
    End Sub
    Private Sub getAOMinScaleOut(ByVal str As String)
        Dim min As String = ""

        ' AOINFOBURNOUTST is 40, the end of the field at 32 to 39.
        While str.Length < AOINFOBURNOUTST
            str = str.Insert(str.Length, "0")
        End While

        min = str.Substring(AOINFOMINSCLOUTST, AOINFOMINSCLOUTLN)
        min = wfunc.strAlignment(min, min.Length)
        min = wfunc.hexStrtoFloatStr(min)
        min = wfunc.fixpointFloatStr(min, 4)
        txtMinScaleOut.Text = min
    End Sub
    Private Sub readAOInfo(ByVal aoCH As String)
        Dim str As String
        Dim strInfo As String

        ' Combo text "1" to "4" selects that channel's argument. Any other text, an empty combo
        ' included, falls back to channel 1.
        Select Case aoCH
            Case "1"
                aoCH = AOINFOCH1
            Case "2"
                aoCH = AOINFOCH2
            Case "3"
                aoCH = AOINFOCH3
            Case "4"
                aoCH = AOINFOCH4
            Case Else
                aoCH = AOINFOCH1
        End Select
        ' An error is shown in the status bar; the text boxes keep whatever they showed before.
        Try
            str = "RREG" & aoCH
            strInfo = frmMain.SendCommand(str, -1, -1)
            ' The fill steps run in this order. If a later one throws, the boxes filled before it
            ' already show the new reply and the rest keep their old text.
            getAOType(strInfo)
            getAOMaxScaleIn(strInfo)
            getAOMinScaleIn(strInfo)
            getAOMaxScaleOut(strInfo)
            getAOMinScaleOut(strInfo)
            Call frmMain.WaitPort()
        Catch ex As Exception
            frmMain.ShowTssl("Can't read data from module")
        End Try
        ' Runs whether or not the read failed, so any error message is cleared about two seconds
        ' later.
        m_TimerDly.Enabled = True
        m_TimerDly.Interval = 2000
        m_TimerDly.Start()
    End Sub
    ''' <summary>
    ''' Each change of channel triggers a full read of that channel's block, overwriting any unsaved
    ''' edits in the boxes.
    ''' </summary>
    Private Sub cmbAOCH_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAOCH.SelectedIndexChanged
        m_aoCH = cmbAOCH.Text
        readAOInfo(m_aoCH)
    End Sub

    Private Sub txtMinScaleIn_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMinScaleIn.KeyDown
        ' Each scale box's keystrokes are checked by keytype as FLOAT_TYPE input. The four
        ' handlers differ only in the box passed.
        m_keytype.checkText(txtMinScaleIn, TEXTINPUTTYPE.FLOAT_TYPE, e)
    End Sub

    Private Sub txtMaxScaleIn_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaxScaleIn.KeyDown
        m_keytype.checkText(txtMaxScaleIn, TEXTINPUTTYPE.FLOAT_TYPE, e)
    End Sub

    Private Sub txtMinScaleOut_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMinScaleOut.KeyDown
        m_keytype.checkText(txtMinScaleOut, TEXTINPUTTYPE.FLOAT_TYPE, e)
    End Sub

    Private Sub txtMaxScaleOut_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaxScaleOut.KeyDown
        m_keytype.checkText(txtMaxScaleOut, TEXTINPUTTYPE.FLOAT_TYPE, e)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Finalize()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Reverse of getAOType's mapping: "mA" gives "01", while "Volt" and any other text give "00".
    ''' </summary>
    Private Function selectAOType(ByVal str As String) As String
        Dim aoType As String

        aoType = "00"
        Select Case str
            Case "Volt"
                aoType = "00"
            Case "mA"
                aoType = "01"
        End Select

        Return aoType
    End Function

    ''' <summary>
    ''' Turns combo text "1" to "4" into "00" to "03", and any other text into "00", matching
    ''' readAOInfo's channel 1 fallback. For example, "3" gives "02", which the address functions
    ''' map to the CH3 constants.
    ''' </summary>
    Private Function selectAOCH(ByVal str As String) As String
        Dim aoType As String

        aoType = "00"

        Select Case str
            Case "1"
                aoType = "00"
            Case "2"
                aoType = "01"
            Case "3"
                aoType = "02"
            Case "4"
                aoType = "03"
        End Select

        Return aoType
    End Function
    ''' <summary>
    ''' Returns an empty string for any channel code other than "00" to "03"; selectAOCH only
    ''' produces codes in that range.
    ''' </summary>
    Private Function getMinScaleAddr(ByVal dir As DIRECTION, ByVal ch As String) As String
        Dim addrMemory As String

        addrMemory = ""
        Select Case ch
            Case "00" ''''''''''''''' CH 1 ''''''''''''''''''''''''
                Select Case dir
                    Case DIRECTION.SCALEIN
                        addrMemory = AOINFOMINSCLINCH1
                    Case DIRECTION.SCALEOUT
                        addrMemory = AOINFOMINSCLOUTCH1
                End Select
            Case "01" ''''''''''''''''' CH 2 '''''''''''''''''''''
                Select Case dir
                    Case DIRECTION.SCALEIN
                        addrMemory = AOINFOMINSCLINCH2
                    Case DIRECTION.SCALEOUT
                        addrMemory = AOINFOMINSCLOUTCH2
                End Select
            Case "02" ''''''''''''''' CH3 ''''''''''''''''''''''''''
                Select Case dir
                    Case DIRECTION.SCALEIN
                        addrMemory = AOINFOMINSCLINCH3
                    Case DIRECTION.SCALEOUT
                        addrMemory = AOINFOMINSCLOUTCH3
                End Select
            Case "03"
                Select Case dir
                    Case DIRECTION.SCALEIN
                        addrMemory = AOINFOMINSCLINCH4
                    Case DIRECTION.SCALEOUT
                        addrMemory = AOINFOMINSCLOUTCH4
                End Select
        End Select

        Return addrMemory
    End Function

    ''' <summary>
    ''' Mirrors getMinScaleAddr for the upper end of each range, with the same channel codes and the
    ''' same empty result for unknown codes.
    ''' </summary>
    Private Function getMaxScaleAddr(ByVal dir As DIRECTION, ByVal ch As String) As String
        Dim addrMemory As String

        addrMemory = ""
        Select Case ch
            Case "00" ''''''''''''' CH1 ````````````````````````````````
                Select Case dir
                    Case DIRECTION.SCALEIN
                        addrMemory = AOINFOMAXSCLINCH1
                    Case DIRECTION.SCALEOUT
                        addrMemory = AOINFOMAXSCLOUTCH1
                End Select

            Case "01" ''''''''''CH2 ``````````````````````````````````````
                Select Case dir
                    Case DIRECTION.SCALEIN
                        addrMemory = AOINFOMAXSCLINCH2
                    Case DIRECTION.SCALEOUT
                        addrMemory = AOINFOMAXSCLOUTCH2
                End Select

            Case "02" '''''''''' CH3 %%%%%%%%%%%%%%%%%%%%%%%%%%%
                Select Case dir
                    Case DIRECTION.SCALEIN
                        addrMemory = AOINFOMAXSCLINCH3
                    Case DIRECTION.SCALEOUT
                        addrMemory = AOINFOMAXSCLOUTCH3
                End Select

            Case "03"
                Select Case dir
                    Case DIRECTION.SCALEIN
                        addrMemory = AOINFOMAXSCLINCH4
                    Case DIRECTION.SCALEOUT
                        addrMemory = AOINFOMAXSCLOUTCH4
                End Select
        End Select

        Return addrMemory
    End Function
    ''' <summary>
    ''' Parameter order is max before min. The writes still go out min in, max in, min out, max out.
    ''' Returns False when the module did not answer OK to one of them.
    ''' </summary>
    Private Function writeScale(ByVal ch As String, ByVal type As String, ByVal maxIn As String, ByVal minIn As String, ByVal maxOut As String, ByVal minOut As String) As Boolean
        ' Starts True and is only ever cleared. One failed write therefore makes the result False,
        ' while the remaining writes are still attempted.
        Dim writeOK As Boolean = True
        Dim addrMinMemory As String
        Dim addrMaxMemory As String
        Dim str As String = ""
        Dim strVal As String

        addrMinMemory = getMinScaleAddr(DIRECTION.SCALEIN, ch)
        addrMaxMemory = getMaxScaleAddr(DIRECTION.SCALEIN, ch)

        ' FloatToHexStr sits outside the Try. A conversion error leaves writeScale at once and
        ' reaches btnSet_Click's Catch, and any earlier writes have already been sent.
        strVal = wfunc.FloatToHexStr(minIn)
        Try
            ' If SendCommand throws, str still holds this WREG text, which is not "OK", so the
            ' check below records a failure. If only WaitPort throws after an OK reply, the write
            ' counts as successful.
            str = "WREG" + addrMinMemory + strVal
            str = frmMain.SendCommand(str, -1, -1)
            Call frmMain.WaitPort()
        Catch ex As Exception
        End Try
        If str <> "OK" Then writeOK = False

        strVal = wfunc.FloatToHexStr(maxIn)
        Try
            str = "WREG" + addrMaxMemory + strVal
            str = frmMain.SendCommand(str, -1, -1)
            Call frmMain.WaitPort()
        Catch ex As Exception
        End Try
        If str <> "OK" Then writeOK = False

        ' The second half switches to the same channel's output-range addresses.
        addrMinMemory = getMinScaleAddr(DIRECTION.SCALEOUT, ch)
        addrMaxMemory = getMaxScaleAddr(DIRECTION.SCALEOUT, ch)

        strVal = wfunc.FloatToHexStr(minOut)
        Try
            str = "WREG" + addrMinMemory + strVal
            str = frmMain.SendCommand(str, -1, -1)
            Call frmMain.WaitPort()
        Catch ex As Exception
        End Try
        If str <> "OK" Then writeOK = False

        strVal = wfunc.FloatToHexStr(maxOut)
        Try
            str = "WREG" + addrMaxMemory + strVal
            str = frmMain.SendCommand(str, -1, -1)
            Call frmMain.WaitPort()
        Catch ex As Exception
        End Try
        If str <> "OK" Then writeOK = False
        ' Starts the status bar timer after all four writes, whatever their outcome.
        m_TimerDly.Enabled = True
        m_TimerDly.Interval = 2000
        m_TimerDly.Start()
        Return writeOK
    End Function
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim minIn As String
        Dim maxIn As String
        Dim minOut As String
        Dim maxOut As String
        Dim str As String

        ' m_aoCH is overwritten here with the two-digit code that writeScale and the address
        ' functions expect.
        m_aoCH = selectAOCH(cmbAOCH.Text)
        m_aoType = selectAOType(txtAOType.Text)
        minIn = txtMinScaleIn.Text
        maxIn = txtMaxScaleIn.Text
        minOut = txtMinScaleOut.Text
        maxOut = txtMaxScaleOut.Text

        ' Arguments are passed in writeScale's max/min order, not in the order the text boxes were
        ' read.
        ' SVCR is sent after all four writes so the device saves the new scaling, and only when
        ' every write succeeded. A box that holds no number throws before the write that needs it.
        Try
            If writeScale(m_aoCH, m_aoType, maxIn, minIn, maxOut, minOut) = False Then
                MessageBox.Show("Can't write data to module", "!Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "!Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        str = "SVCR"
        Try
            ' The SVCR reply is neither checked nor reported, and any exception from it is
            ' swallowed.
            str = frmMain.SendCommand(str, -1, -1)
            Call frmMain.WaitPort()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation with frmQuestion. Only a Cancel result stops; any other result sends
    ''' SVCR, and its reply is ignored.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dlgResult As DialogResult
        Dim dlg As New frmQuestion
        Dim str As String

        dlgResult = dlg.ShowDialog()
        If dlgResult = Windows.Forms.DialogResult.Cancel Then
            dlg = Nothing
            Exit Sub
        End If
        str = "SVCR"
        Try
            str = frmMain.SendCommand(str, -1, -1)
            Call frmMain.WaitPort()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Reads whichever channel the combo shows when the form loads, then moves focus to the Set
    ''' button.
    ''' </summary>
    Private Sub frmAOScale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_aoCH = cmbAOCH.Text
        readAOInfo(m_aoCH)
        btnSet.Select()
    End Sub
    Private Sub onTimerDlyTick(ByVal source As Object, ByVal e As System.EventArgs)
        ' Stopping here makes the timer fire once per start; the status text is then blanked.
        m_TimerDly.Stop()
        m_TimerDly.Enabled = False
        frmMain.ShowTssl("")
    End Sub

    Private Sub frmAOScale_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Lowers frmMain.aoScalingCnt on close, but never below zero.
        If frmMain.aoScalingCnt > 0 Then
            frmMain.aoScalingCnt -= 1
        End If
    End Sub
End Class

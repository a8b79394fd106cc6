Imports System.IO.Ports

Public Class frmAOTest
    Private Enum TEXTINPUTTYPE
        STRING_TYPE = 0
        NUMBER_TYPE = 1
        FLOAT_TYPE = 2
        HEX_TYPE = 3
    End Enum

#Region "CONSTANT DATA DEFINE"
    'ao infomation map address 
    Private Const AOINFOCH1 = "01800040"
    Private Const AOINFOCH2 = "01C00040"
    Private Const AOINFOCH3 = "02000040"
    Private Const AOINFOCH4 = "02400040"

    'ao bypass register's address
    '//////////////////////////////////////
    Private Const AOBYPASSCH1 = "01B40001"
    Private Const AOBYPASSCH2 = "01F40001"
    Private Const AOBYPASSCH3 = "02340001"
    Private Const AOBYPASSCH4 = "02740001"

    'ao simulation value register address
    '//////////////////////////////////////
    Private Const AOSIMVALCH1 = "01B00004"
    Private Const AOSIMVALCH2 = "01F00004"
    Private Const AOSIMVALCH3 = "02300004"
    Private Const AOSIMVALCH4 = "02700004"


    'ao infomation map address 
    '//////////////////////////////////////
    Private Const AOINFODECIMALPOINTST = 0
    ''' <summary>
    ''' Each ST/LN pair is a start and length within the string returned by RREG for a channel's
    ''' info address. Each field starts where the previous one ends, and the getAO* routines depend
    ''' on these offsets.
    ''' </summary>
    Private Const AOINFODECIMALPOINTLN = 2
    Private Const AOINFOTYPEST = 2
    Private Const AOINFOTYPELN = 2
    Private Const AOINFORESV0ST = 4
    Private Const AOINFORESV0LN = 4
    Private Const AOINFOMAXSCLINST = 8
    Private Const AOINFOMAXSCLINLN = 8
    Private Const AOINFOMINSCLINST = 16
    Private Const AOINFOMINSCLINLN = 8
    Private Const AOINFOMAXSCLOUTST = 24
    Private Const AOINFOMAXSCLOUTLN = 8
    Private Const AOINFOMINSCLOUTST = 32
    Private Const AOINFOMINSCLOUTLN = 8
    Private Const AOINFOBURNOUTST = 40
    Private Const AOINFOBURNOUTLN = 8
    Private Const AOINFOSPANVOLTST = 48
    Private Const AOINFOSPANVOLTLN = 8
    Private Const AOINFOSPANMATST = 56
    Private Const AOINFOSPANMATLN = 8
    Private Const AOINFOZEROVOLTST = 64
    Private Const AOINFOZEROVOLTLN = 8
    Private Const AOINFOZEROMAST = 72
    Private Const AOINFOZEROMALN = 8
    Private Const AOINFOBIASVOLTST = 80
    Private Const AOINFOBIASVOLTLN = 8
    Private Const AOINFOBIASMAST = 88
    Private Const AOINFOBIASMALN = 8
    Private Const AOINFOSIMVALST = 96
    Private Const AOINFOSIMVALLN = 8
    Private Const AOINFOBYPASSST = 104
    Private Const AOINFOBYPASSLN = 8
    Private Const AOINFOBURNOUTVALST = 112
    Private Const AOINFOBURNOUTVALLN = 8
    Private Const AOINFORESV1ST = 120
    Private Const AOINFORESV1LN = 20
#End Region

    Private Function setBypassEn(ByVal ch As String, ByVal en As String) As Boolean
        Dim AoBypasCh As String
        Dim retVal As Boolean
        Dim rltStr As String

        Select Case ch
            Case "1"
                AoBypasCh = AOBYPASSCH1
            Case "2"
                AoBypasCh = AOBYPASSCH2
            Case "3"
                AoBypasCh = AOBYPASSCH3
            Case "4"
                AoBypasCh = AOBYPASSCH4
            ' An unrecognised channel falls back to channel 1 rather than failing.
            Case Else
                AoBypasCh = AOBYPASSCH1
        End Select

        'send command and wait for response
        rltStr = "WREG" + AoBypasCh + en

        ' True only when the module answers OK.
        Try
            rltStr = frmMain.SendCommand(rltStr, -1, -1)
            retVal = (rltStr = "OK")
        Catch
            retVal = False
        End Try

        Return retVal
    End Function

    Private Function setSimVal(ByVal ch As String, ByVal simval As String) As Boolean
        Dim AoSimValCh As String
        Dim retVal As Boolean
        Dim rltStr As String

        Select Case ch
            Case "1"
                AoSimValCh = AOSIMVALCH1
            Case "2"
                AoSimValCh = AOSIMVALCH2
            Case "3"
                AoSimValCh = AOSIMVALCH3
            Case "4"
                AoSimValCh = AOSIMVALCH4
            Case Else
                AoSimValCh = AOSIMVALCH1
        End Select 'send command and wait for response

        rltStr = "WREG" + AoSimValCh + simval

        Try
            rltStr = frmMain.SendCommand(rltStr, -1, -1)
            retVal = (rltStr = "OK")
        Catch
            retVal = False
        End Try

        Return retVal
    End Function

    Dim m_ser As SerialPort
    Dim m_aoCH As String
    Dim m_aoMaxScaleIn As Single
    Dim m_aoMinScaleIn As Single
    Dim m_aoMaxScaleOut As Single
    Dim m_aoMinScaleOut As Single
    Dim m_aoValOut As Single
    Dim m_aoValIn As Single
    Dim m_aoType As String

    ' set dialayed timer
    Dim m_TimerDly As New Timer

    Dim wfunc As New functions.wisfuncs
    Dim m_keytype As New keytype

    Public Sub New(ByRef comm As SerialPort)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler Me.m_TimerDly.Tick, New EventHandler(AddressOf onTimerDlyTick)
    End Sub

    Private Sub getAOType(ByVal str As String)
        Dim infoText As String = ""

        ' The reply is padded with "0" to cover the type field (chars 2-3), so a short or empty
        ' reply reads as type "00" instead of throwing.
        Do While str.Length < (AOINFOTYPEST + AOINFOTYPELN)
            str = str.Insert(str.Length, "0")
        Loop

        infoText = str.Substring(AOINFOTYPEST, AOINFOTYPELN)
        Select Case infoText
            Case "00"
                infoText = "Volt"
            Case "01"
                infoText = "mA"
            ' Any code other than "01" is shown as Volt.
            Case Else
                infoText = "Volt"
        End Select

        txtAOType.Text = infoText
    End Sub

    Private Sub getAOMaxScaleIn(ByVal str As String)
        Dim infoText As String = ""

        ' Padding to 16 covers the field at 8..15. Each getter below pads to the end of its own
        ' field, so a short reply yields zeros rather than an exception.
        Do While str.Length < (AOINFOMAXSCLINST + AOINFOMAXSCLINLN)
            str = str.Insert(str.Length, "0")
        Loop

        'getting an 8 leng str at byte 8 in hex str format
        infoText = str.Substring(AOINFOMAXSCLINST, AOINFOMAXSCLINLN)

        ' convert hex format to float foramt
        infoText = wfunc.strAlignment(infoText, infoText.Length)
        infoText = wfunc.hexStrtoFloatStr(infoText)

        ' convert converting the regs value to the rto custom value
        infoText = wfunc.fixpointFloatStr(infoText, 4)

        txtMaxScaleIn.Text = infoText
    End Sub

    Private Sub getAOMinScaleIn(ByVal str As String)
        Dim infoText As String = ""

        ' Padding to 24 covers the field at 16..23. The next field's start is used as the end of
        ' this one.
        Do While str.Length < (AOINFOMAXSCLOUTST)
            str = str.Insert(str.Length, "0")
        Loop

        'getting an 8 leng str at byte 16 in hex str format
        infoText = str.Substring(AOINFOMINSCLINST, AOINFOMINSCLINLN)

        ' convert hex format to float foramt
        infoText = wfunc.strAlignment(infoText, infoText.Length)
        infoText = wfunc.hexStrtoFloatStr(infoText)

        ' convert converting the regs value to the rto custom value
        infoText = wfunc.fixpointFloatStr(infoText, 4)

        txtMinScaleIn.Text = infoText

    End Sub

    Private Sub getAOMaxScaleOut(ByVal str As String)
        Dim infoText As String = ""

        ' Padding to 32 covers the field at 24..31.
        Do While str.Length < (AOINFOMINSCLOUTST)
            str = str.Insert(str.Length, "0")
        Loop

        'getting an 8 leng str at byte 24 in hex str format
        infoText = str.Substring(AOINFOMAXSCLOUTST, AOINFOMAXSCLOUTLN)

        ' convert hex format to float foramt
        infoText = wfunc.strAlignment(infoText, infoText.Length)
        infoText = wfunc.hexStrtoFloatStr(infoText)

        ' convert converting the regs value to the rto custom value
        infoText = wfunc.fixpointFloatStr(infoText, 4)

        txtMaxScaleOut.Text = infoText
    End Sub

    Private Sub getAOMinScaleOut(ByVal str As String)
        Dim infoText As String = ""

        ' Padding to 40 covers the field at 32..39.
        Do While str.Length < (AOINFOBURNOUTST)
            str = str.Insert(str.Length, "0")
        Loop

        'getting an 8 leng str at byte 32 in hex str format
        infoText = str.Substring(AOINFOMINSCLOUTST, AOINFOMINSCLOUTLN)

        ' convert hex format to float foramt
        infoText = wfunc.strAlignment(infoText, infoText.Length)
        infoText = wfunc.hexStrtoFloatStr(infoText)

        ' convert converting the regs value to the rto custom value
        infoText = wfunc.fixpointFloatStr(infoText, 4)

        txtMinScaleOut.Text = infoText
    End Sub

    Private Sub readAOInfo(ByVal aoCH As String)
        Dim rltStr As String
        Dim aoAdr As String

        Select Case aoCH
            Case "1"
                aoAdr = AOINFOCH1
            Case "2"
                aoAdr = AOINFOCH2
            Case "3"
                aoAdr = AOINFOCH3
            Case "4"
                aoAdr = AOINFOCH4
            Case Else
                aoAdr = AOINFOCH1
        End Select 'send command and wait for response

        ' An exception is shown in the status bar; a failure partway through leaves the earlier
        ' fields updated and the later ones stale. WaitPort runs only when every step succeeds.
        Try
            rltStr = "RREG" + aoAdr
            rltStr = frmMain.SendCommand(rltStr, -1, -1)

            getAOType(rltStr)
            getAOMaxScaleIn(rltStr)
            getAOMinScaleIn(rltStr)
            getAOMaxScaleOut(rltStr)
            getAOMinScaleOut(rltStr)

            frmMain.WaitPort()
        Catch exp As Exception
            frmMain.ShowTssl("Can't read data from module")
        End Try

        ' defined delayed timer
        ' The status strip text is cleared 2 s after each read or set.
        m_TimerDly.Interval = 2000
        m_TimerDly.Enabled = True
        m_TimerDly.Start()
    End Sub

    Private Sub frmAOTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'getting ao ch
        m_aoCH = cmbAOCH.Text

        ' On first load, cmbAOCH.Text holds the designer default "1".
        readAOInfo(m_aoCH)
    End Sub

    Private Sub cmbAOCH_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAOCH.SelectedIndexChanged
        m_aoCH = cmbAOCH.Text
        readAOInfo(m_aoCH)
    End Sub

    Private Sub txtInValue_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInValue.KeyDown

        Call m_keytype.checkText(txtInValue, TEXTINPUTTYPE.FLOAT_TYPE, e)
    End Sub

    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim en As String = "01"
        Dim simval As String

        ' These values come from the displayed text boxes, not from the raw register. Text that
        ' cannot be parsed is reported here, before anything is sent to the module.
        Try
            m_aoMaxScaleIn = Convert.ToSingle(txtMaxScaleIn.Text)
            m_aoMinScaleIn = Convert.ToSingle(txtMinScaleIn.Text)
            m_aoMaxScaleOut = Convert.ToSingle(txtMaxScaleOut.Text)
            m_aoMinScaleOut = Convert.ToSingle(txtMinScaleOut.Text)

            m_aoValIn = Convert.ToSingle(txtInValue.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "!Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' A zero input span would divide by zero, so the whole compute-and-write step is skipped
        ' and only the status timer restarts. Example: in 0..100, out 4..20, value 50 gives
        ' (20-4)/(100-0)*(50-0)+4 = 12.
        If (m_aoMaxScaleIn - m_aoMinScaleIn) <> 0 Then
            ' calculating the output value
            m_aoValOut = m_aoMaxScaleOut - m_aoMinScaleOut
            m_aoValOut = m_aoValOut / (m_aoMaxScaleIn - m_aoMinScaleIn)
            m_aoValOut = m_aoValOut * (m_aoValIn - m_aoMinScaleIn)
            m_aoValOut = m_aoValOut + m_aoMinScaleOut

            'displaying the output value
            txtOutValue.Text = wfunc.fixpointFloatStr(m_aoValOut.ToString, 4)

            ' convert to hex format happy flow here  
            simval = wfunc.FloatToHexStr(m_aoValIn.ToString)

            ' The sim value is written only after the module accepts the bypass write. If the
            ' bypass write fails, the sim register is left untouched.
            If (setBypassEn(cmbAOCH.Text, en) = True) Then
                If setSimVal(cmbAOCH.Text, simval) = True Then
                    'output simulation done
                Else
                    'output simulation failed
                End If
            Else
                ' bypass the channel unsucceful
            End If
        End If

        ' defined delayed timer
        m_TimerDly.Interval = 2000
        m_TimerDly.Enabled = True
        m_TimerDly.Start()

    End Sub

    Private Sub onTimerDlyTick(ByVal source As Object, ByVal e As EventArgs)

        ' Disable the Timer.
        m_TimerDly.Stop()
        m_TimerDly.Enabled = False
        ' display empty text
        frmMain.ShowTssl("")

    End Sub

    Private Sub frmAOTest_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim en As String = "00"

        ' The integers become the strings "1" to "4" through implicit conversion, so they match
        ' the Select Case in setBypassEn. All four channels are written "00" whether or not they
        ' were used. Each failure shows its own message, and the close still goes ahead.
        If (setBypassEn(1, en) = False) Then
            MessageBox.Show("Can't write data to module", "!Eror", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        If (setBypassEn(2, en) = False) Then
            MessageBox.Show("Can't write data to module", "!Eror", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        If (setBypassEn(3, en) = False) Then
            MessageBox.Show("Can't write data to module", "!Eror", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        If (setBypassEn(4, en) = False) Then
            MessageBox.Show("Can't write data to module", "!Eror", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub frmAOTest_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The counter is guarded so that it never goes below zero.
        If frmMain.aoTestCnt > 0 Then
            frmMain.aoTestCnt = frmMain.aoTestCnt - 1
        End If
    End Sub


End Class

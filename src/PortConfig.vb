' Holds the settings for one communication link (port number, timeout, serial framing, flow
' control, station address, protocol, line terminators and a USB registry path) as public fields
' wrapped by properties. The constructor fills them through SetNewConfig, so a new object and a
' reset one hold the same defaults. The enum setters accept only their enum's range and otherwise
' show a message box and keep the old value, while StationNo also raises an error. Copy moves the
' settings from another instance field by field, so it runs none of these checks.
Imports Zaldedor.wisfuncs.clsFunctions

Public Class PortConfig
    ''' <summary>
    ''' The enums carry meaning only in their member names, and their values count from zero in
    ''' declaration order: _9600 is stored as 1 and _115200 as 4, which is why the setters' upper
    ''' bounds are the member counts minus one.
    ''' </summary>
    Public Enum enmBaudRate
        _4800
        _9600
        _19200
        _57600
        _115200
    End Enum
    Public Enum enmParity
        None
        Odd
        Even
    End Enum
    Public Enum enmDataLength
        _8_Bits
        _7_Bits
    End Enum
    Public Enum enmStopBit
        _1_Bits
        _2_Bits
    End Enum
    Public Enum enmTypCon
        USB
        Serial
    End Enum
    Public Enum enmFlow
        XonXoff
        hardware
        none
    End Enum
    Public Enum enmProtocol
        Zaldedor_ASCII
        Modbus_ASCII
        Modbus_RTU
    End Enum

    Public Structure stcUsbCfg
        Public key1 As String
        Public key2 As String
    End Structure

    ''' <summary>
    ''' Caption for every error box this object shows, built once in the constructor.
    ''' </summary>
    Private strErrTitle As String
    Public m_Comm As Byte
    Public m_TMOut As Double
    Public m_BaudRate As enmBaudRate
    Public m_DataBit As enmDataLength
    Public m_Parity As enmParity
    Public m_StopBit As enmStopBit
    Public m_StationNo As Byte
    Public m_TypCon As enmTypCon
    Public m_Flow As enmFlow
    Public m_strSendEnd As String
    Public m_strReadEnd As String
    Public m_usbCfg As New stcUsbCfg()
    Public m_Protocol As enmProtocol


    Public Sub New()
        ' Me.ToString gives the type name here, so the caption names the class before the program
        ' name.
        strErrTitle = "Error!  Obj " & Me.ToString & " - " & frmMain.ProgramName
        SetNewConfig()
    End Sub

    '"Reset" the object as a "new" one
    Public Sub SetNewConfig()
        m_Protocol = enmProtocol.Zaldedor_ASCII
        m_Flow = enmFlow.none
        m_TypCon = enmTypCon.Serial
        m_StationNo = 1
        m_BaudRate = enmBaudRate._9600
        m_DataBit = enmDataLength._8_Bits
        m_Parity = enmParity.None
        m_StopBit = enmStopBit._1_Bits
        m_Comm = 1
        m_TMOut = 0.3
        ' Both terminators are one carriage return, so a sent command and an expected reply each
        ' end in that single character.
        m_strSendEnd = vbCr
        m_strReadEnd = vbCr
        ' Only key1 of the USB settings is reset; key2 keeps what it held, which after New is
        ' Nothing.
        m_usbCfg.key1 = "SYSTEM\\CurrentControlSet\\Enum\\USB\\Vid_0000&Pid_3210"
    End Sub

    ''' <summary>
    ''' stcUsbCfg is a structure, so the getter hands out a copy: changing key1 on it leaves the
    ''' stored value alone until the whole structure is assigned back.
    ''' </summary>
    Public Property UsbCfg() As stcUsbCfg
        Get
            Return m_usbCfg
        End Get
        Set(ByVal value As stcUsbCfg)
            m_usbCfg = value
        End Set
    End Property
    Public Property StationNo() As Byte
        Get
            StationNo = m_StationNo
        End Get
        Set(ByVal Value As Byte)
            ' Byte already limits Value to 0–255, so only 255 is refused: a message box appears
            ' first, then Err.Raise throws error 5020 to the caller and m_StationNo keeps its old
            ' value.
            If (Value >= 0) And (Value <= 254) Then
                m_StationNo = Value
            Else
                MessageBox.Show("Error! Property StationNo : Out Of Range.", strErrTitle, MessageBoxButtons.OK)
                Err.Raise(5020, , "Property StationNo Out Of Range")
            End If
        End Set
    End Property
    Public Property strSendEnd() As String
        Get
            strSendEnd = m_strSendEnd
        End Get
        Set(ByVal Value As String)
            m_strSendEnd = Value
        End Set
    End Property
    Public Property strReadEnd() As String
        Get
            strReadEnd = m_strReadEnd
        End Get
        Set(ByVal Value As String)
            m_strReadEnd = Value
        End Set
    End Property
    Public Property Comm() As Byte
        Get
            Comm = m_Comm
        End Get
        Set(ByVal Value As Byte)
            If (Value >= 0) AndAlso (Value <= 255) Then
                m_Comm = Value
            Else
                MessageBox.Show("Error! Property Comm : Value Out Of Range", strErrTitle, MessageBoxButtons.OK)
            End If
        End Set
    End Property
    Public Property TMOut() As Double
        Get
            TMOut = m_TMOut
        End Get
        Set(ByVal Value As Double)
            ' No range check here, so any Double, including zero or a negative number, is stored.
            m_TMOut = Value
        End Set
    End Property
    Public Property BaudRate() As enmBaudRate
        Get
            BaudRate = m_BaudRate
        End Get
        Set(ByVal Value As enmBaudRate)
            ' An enum variable can hold any Integer through a cast, so a value such as CType(7,
            ' enmBaudRate) reaches the Else branch, which shows a message box, raises nothing and
            ' keeps the previous rate; the setters below follow the same pattern with their own
            ' bounds.
            If (Value >= 0) AndAlso (Value <= 4) Then
                m_BaudRate = Value
            Else
                MessageBox.Show("Error! Property BaudRate : Value Out Of Range", strErrTitle, MessageBoxButtons.OK)
            End If
        End Set
    End Property

    Public Property DataBit() As enmDataLength
        Get
            DataBit = m_DataBit
        End Get
        Set(ByVal Value As enmDataLength)
            If (Value >= 0) AndAlso (Value <= 1) Then
                m_DataBit = Value
            Else
                MessageBox.Show("Error! Property DataBit : Value Out Of Range", strErrTitle, MessageBoxButtons.OK)
            End If
        End Set
    End Property
    Public Property Parity() As enmParity
        Get
            Parity = m_Parity
        End Get
        Set(ByVal Value As enmParity)
            If (Value >= 0) AndAlso (Value <= 2) Then
                m_Parity = Value
            Else
                MessageBox.Show("Error! Property Parity : Value Out Of Range", strErrTitle, MessageBoxButtons.OK)
            End If
        End Set
    End Property
    Public Property StopBit() As enmStopBit
        Get
            StopBit = m_StopBit
        End Get
        Set(ByVal Value As enmStopBit)
            If (Value >= 0) AndAlso (Value <= 1) Then
                m_StopBit = Value
            Else
                MessageBox.Show("Error! Property StopBit : Value Out Of Range", strErrTitle, MessageBoxButtons.OK)
            End If
        End Set
    End Property
    Public Property TypCon() As enmTypCon
        Get
            TypCon = m_TypCon
        End Get
        Set(ByVal Value As enmTypCon)
            If (Value >= 0) AndAlso (Value <= 1) Then
                m_TypCon = Value
            Else
                MessageBox.Show("Error! Property TypCon : Value Out Of Range", strErrTitle, MessageBoxButtons.OK)
            End If
        End Set
    End Property
    Public Property Flow() As enmFlow
        Get
            Flow = m_Flow
        End Get
        Set(ByVal Value As enmFlow)
            If (Value >= 0) AndAlso (Value <= 2) Then
                m_Flow = Value
            Else
                MessageBox.Show("Error! Property Flow : Value Out Of Range", strErrTitle, MessageBoxButtons.OK)
            End If
        End Set
    End Property
    Public Property Protocol() As enmProtocol
        Get
            Protocol = m_Protocol
        End Get
        Set(ByVal Value As enmProtocol)
            If (Value >= 0) AndAlso (Value <= 2) Then
                m_Protocol = Value
            Else
                MessageBox.Show("Error! Property Protocol : Value Out Of Range", strErrTitle, MessageBoxButtons.OK)
            End If
        End Set
    End Property

    '"copy" the values from another instance of PortConfig
    Public Sub Copy(ByVal PortCfg As PortConfig)
        ' Fields are read and written directly, so none of the setters' checks or message boxes
        ' run and an out-of-range source value is copied as is; a Nothing PortCfg throws at this
        ' first line.
        m_Comm = PortCfg.m_Comm
        m_TMOut = PortCfg.m_TMOut
        m_TypCon = PortCfg.m_TypCon
        m_Flow = PortCfg.m_Flow
        m_StationNo = PortCfg.m_StationNo
        m_BaudRate = PortCfg.m_BaudRate
        m_DataBit = PortCfg.m_DataBit
        m_Parity = PortCfg.m_Parity
        m_StopBit = PortCfg.m_StopBit
        m_Protocol = PortCfg.m_Protocol
        m_strSendEnd = PortCfg.m_strSendEnd
        m_strReadEnd = PortCfg.m_strReadEnd
        ' key1 and key2 are copied one at a time into this object's own structure, so the two
        ' objects keep separate USB settings afterwards.
        m_usbCfg.key1 = PortCfg.m_usbCfg.key1
        m_usbCfg.key2 = PortCfg.m_usbCfg.key2
    End Sub

End Class

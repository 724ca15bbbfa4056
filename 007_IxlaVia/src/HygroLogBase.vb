Imports System.ComponentModel

''' <summary>
''' Base of the instruments that speak the binary HygroLog protocol (HygroLogNT, HygroClipDI).
''' Holds the port and device addressing, sends one command per call through BinaryProtocol and
''' converts the fields of the byte blocks. Numbers are stored low byte first; times are seconds
''' since 1 Jan 1980.
''' </summary>
Public Class HygroLogBase

    Private Shared ReadOnly TimeBase As New Date(1980, 1, 1)

    Private m_PortType As Communication.ePortType
    Private m_PortAddress As String
    Private m_DeviceID As Char = " "c
    Private m_DeviceBaudrate As Integer = 19200
    Private m_Address As Integer = 99
    Private m_Slave As Boolean
    Private m_DeviceDetect As tsInstrument

    '''<summary>Binary protocol of the device</summary>
    Protected Protocol As BinaryProtocol

    Private Enum eCommand
        Identification = 1
        AdjustProbe = 31
    End Enum

#Region "Definition"
    ''' <summary>Codes 0 and 100..108 are BinaryProtocol's codes with the same numbers.</summary>
    Public Enum eCode
        SUCCESS = 0
        UNDEFINED = 100
        TIMEOUT_ERROR
        DATA_ERROR
        CRC_ERROR
        LENGTH_ERROR
        COMMAND_ERROR
        COMPORT_ERROR
        COMSETTINGS_ERROR
        UNKNOWN_ERROR
    End Enum

    Public Enum eOptionType
        None_
        OPTION_DIO
        OPTION_PT100
        OPTION_RELAIS
    End Enum

    Public Enum eProbeType
        HYGROCLIP
        ANALOG
        PRESSURE
        THIRDPARTY
        THIRDPARTY2
        DISABLED
        NO_PROBE_CONNECTED
        SENSIRION
        PT100
        DIGITAL
        ANALOG_HUMI_TEMP
        FORMULA_RESULT
        HYGROCLIP2
        LOWDP
        AZHL
        AZTL
        GPFG2_CO2
        GP_CO2
        AWTHERM_TEMPSETPOINT
    End Enum

    Public Enum eUnit
        UNIT_NONE = 0
        UNIT_HUMI
        UNIT_HUMI_AW
        UNIT_C
        UNIT_F
        UNIT_hPA
        UNIT_InHG
        UNIT_PSI
        UNIT_kJkg
        UNIT_BTUlb
        UNIT_gm3
        UNIT_grft3
        UNIT_gkg
        UNIT_grlb
        UNIT_CO2_PPM
    End Enum

    Public Enum eCalculations
        CALC_NONE
        CALC_DEWPOINT_DP
        CALC_FROSTPOINT_FP
        CALC_WETBULB_Tw
        CALC_ENTHALPY_H
        CALC_VAPOR_CONC_Dv
        CALC_SPEC_HUMI_Q
        CALC_MIXING_RATIO_R
        CALC_CONC_AT_SAT_Dvs
        CALC_PARTIAL_PR_E
        CALC_SATURATION_PR_Ew
        CALC_HUMI
    End Enum

    ''' <summary>0 adjusts the temperature, 1 and 2 the humidity (2 by dew point).</summary>
    Public Enum eAdjustUnit
        Temp
        Humi
        DPT
    End Enum

    ''' <summary>P1: one point (offset), P2: further point (slope).</summary>
    Public Enum eAdjustMode
        P1
        P2
    End Enum

    Public Structure tsAdjust
        Dim Probe As Byte
        Dim Mode As eAdjustMode
        Dim UnitSelect As eAdjustUnit
        Dim RefValue As Single
    End Structure

    ''' <summary>Answer of DetectInstrument.</summary>
    Public Structure tsInstrument
        Dim ID As Char
        Dim DeviceType As Integer
        Dim Address As Integer
        Dim SerialNumber As String
        Dim InstrumentName As String
    End Structure
#End Region

#Region "Constructor"
    Public Sub New()
        Protocol = New BinaryProtocol(m_DeviceID, CByte(m_Address), m_Slave)
    End Sub

    Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String, ByVal DeviceID As Char, ByVal DeviceBaudrate As Integer, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)
        m_PortType = Port
        m_PortAddress = PortAddress
        m_DeviceID = DeviceID
        m_DeviceBaudrate = DeviceBaudrate
        m_Address = DeviceAddress
        m_Slave = Slave
        Protocol = New BinaryProtocol(DeviceID, CByte(DeviceAddress), Slave)
    End Sub
#End Region

#Region "Properties"
    <Category("Settings")>
    Public Property PortType() As Communication.ePortType
        Get
            Return m_PortType
        End Get
        Set(ByVal value As Communication.ePortType)
            m_PortType = value
        End Set
    End Property

    <Category("Settings")>
    Public Property PortAddress() As String
        Get
            Return m_PortAddress
        End Get
        Set(ByVal value As String)
            m_PortAddress = value
        End Set
    End Property

    <Category("Protokoll")>
    Public Property DeviceBaudrate() As Integer
        Get
            Return m_DeviceBaudrate
        End Get
        Set(ByVal value As Integer)
            m_DeviceBaudrate = value
        End Set
    End Property

    <Category("Protokoll")>
    Public Property DeviceID() As Char
        Get
            Return m_DeviceID
        End Get
        Set(ByVal value As Char)
            m_DeviceID = value
            Protocol.DeviceID = value
        End Set
    End Property

    <Category("Protokoll")>
    Public Property Address() As Integer
        Get
            Return m_Address
        End Get
        Set(ByVal value As Integer)
            m_Address = value
            Protocol.Address = CByte(value)
        End Set
    End Property

    <Category("Protokoll")>
    Public Property Slave() As Boolean
        Get
            Return m_Slave
        End Get
        Set(ByVal value As Boolean)
            m_Slave = value
            Protocol.IsSlave = value
        End Set
    End Property

    ''' <summary>Instrument found by the last DetectInstrument.</summary>
    <Browsable(False)>
    Public ReadOnly Property DeviceDetect() As tsInstrument
        Get
            Return m_DeviceDetect
        End Get
    End Property
#End Region

#Region "Commands"
    ''' <summary>
    ''' Asks the device at Address for its identity: serial 0..9, ID 10, type code 11, name
    ''' 12..26. The address is the one the device answers with.
    ''' </summary>
    Public Function DetectInstrument() As eCode
        Try
            Dim Answer As BinaryProtocol.tsProtocol
            Dim Result As BinaryProtocol.eCODE = Read(eCommand.Identification, 0, Answer, 800)
            If Result = BinaryProtocol.eCODE.SUCCESS Then
                m_DeviceDetect.SerialNumber = ByteToString(Answer.Data, 0, 10)
                m_DeviceDetect.ID = Chr(Answer.Data(10))
                m_DeviceDetect.DeviceType = Answer.Data(11)
                m_DeviceDetect.InstrumentName = ByteToString(Answer.Data, 12, 15)
                m_DeviceDetect.Address = Answer.Address
            End If
            Return CType(Result, eCode)
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCode.UNKNOWN_ERROR
        End Try
    End Function

    ''' <summary>
    ''' Adjusts one probe to a reference value: the probe is the sub-code, the data are mode 0,
    ''' unit 1 and the reference as float at 2..5. A non-zero answer code is a DATA_ERROR.
    ''' </summary>
    Public Function AdjustProbe(ByVal Adjust As tsAdjust) As eCode
        Try
            Dim Data(5) As Byte
            Dim Answer As BinaryProtocol.tsProtocol
            Data(0) = CByte(Adjust.Mode)
            Data(1) = CByte(Adjust.UnitSelect)
            FloatToArray(Adjust.RefValue, Data, 2)
            Dim Result As BinaryProtocol.eCODE = Write(eCommand.AdjustProbe, Adjust.Probe, Data, Answer, 3000)
            If Result = BinaryProtocol.eCODE.SUCCESS AndAlso Answer.Code > 0 Then Result = BinaryProtocol.eCODE.DATA_ERROR
            Return CType(Result, eCode)
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCode.UNKNOWN_ERROR
        End Try
    End Function

    ''' <summary>Sends a command without data and reads its answer.</summary>
    Protected Function Read(ByVal Command As Byte, ByVal Param As Byte, ByRef Answer As BinaryProtocol.tsProtocol, ByVal Timeout As Integer) As BinaryProtocol.eCODE
        Return Transfer(Command, Param, Nothing, Answer, Timeout)
    End Function

    ''' <summary>Sends a command with a data block and reads its answer.</summary>
    Protected Function Write(ByVal Command As Byte, ByVal Param As Byte, ByVal Data() As Byte, ByRef Answer As BinaryProtocol.tsProtocol, ByVal Timeout As Integer) As BinaryProtocol.eCODE
        Return Transfer(Command, Param, Data, Answer, Timeout)
    End Function

    ''' <summary>
    ''' Opens the port, sends one frame, reads the answer and closes the port again. PORT_BUSY
    ''' for handle -2, COMPORT_ERROR for other failed opens.
    ''' </summary>
    Private Function Transfer(ByVal Command As Byte, ByVal Param As Byte, ByVal Data() As Byte, ByRef Answer As BinaryProtocol.tsProtocol, ByVal Timeout As Integer) As BinaryProtocol.eCODE
        Dim Handle As Integer
        Try
            Handle = Communication.Open(m_PortType, m_PortAddress, 1000)
            If Handle <= 0 Then
                If Handle = -2 Then Return BinaryProtocol.eCODE.PORT_BUSY
                Return BinaryProtocol.eCODE.COMPORT_ERROR
            End If
            Communication.Config(Handle, CStr(m_DeviceBaudrate))
            Dim Length As Integer = 0
            If Data IsNot Nothing Then Length = Data.Length
            Dim Result As BinaryProtocol.eCODE = Protocol.WriteMessage(Handle, Command, Param, Length, Data)
            If Result <> BinaryProtocol.eCODE.SUCCESS Then Return Result
            Return Protocol.ReadMessage(Handle, Timeout, Answer)
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return BinaryProtocol.eCODE.EXCEPTION_ERROR
        Finally
            If Handle > 0 Then Communication.Close(Handle)
        End Try
    End Function
#End Region

#Region "Conversions"
    ''' <summary>Reads a 4-byte float.</summary>
    Protected Shared Function ByteToFloat(ByVal Data() As Byte, ByVal Index As Integer) As Single
        Return BitConverter.ToSingle(Data, Index)
    End Function

    ''' <summary>Reads an unsigned 2-byte word.</summary>
    Protected Shared Function ByteToWord(ByVal Data() As Byte, ByVal Index As Integer) As Integer
        Return Data(Index) + Data(Index + 1) * 256
    End Function

    ''' <summary>Reads a signed 4-byte long.</summary>
    Protected Shared Function ByteToLong(ByVal Data() As Byte, ByVal Index As Integer) As Long
        Return BitConverter.ToInt32(Data, Index)
    End Function

    ''' <summary>Reads Length characters; a zero byte ends the text early.</summary>
    Protected Shared Function ByteToString(ByVal Data() As Byte, ByVal Index As Integer, ByVal Length As Integer) As String
        Dim Text As New System.Text.StringBuilder
        For i As Integer = Index To Index + Length - 1
            If Data(i) = 0 Then Exit For
            Text.Append(Chr(Data(i)))
        Next
        Return Text.ToString
    End Function

    ''' <summary>Reads a time of Length bytes (4, or 2 for an interval) as seconds since 1 Jan 1980.</summary>
    Protected Shared Function ByteToTime(ByVal Data() As Byte, ByVal Index As Integer, Optional ByVal Length As Integer = 4) As Date
        Dim Seconds As Long = 0
        For i As Integer = Length - 1 To 0 Step -1
            Seconds = Seconds * 256 + Data(Index + i)
        Next
        Return TimeBase.AddSeconds(Seconds)
    End Function

    ''' <summary>
    ''' Reads the HW4 ID of 9 bytes: licence number (byte), serial (long), user (long), as
    ''' "00 00000000 00000".
    ''' </summary>
    Protected Shared Function GetHW4ID(ByVal Data() As Byte, ByVal Index As Integer) As String
        Return Format(Data(Index), "00") & " " & Format(ByteToLong(Data, Index + 1), "00000000") & " " & Format(ByteToLong(Data, Index + 5), "00000")
    End Function

    ''' <summary>Writes an ID of the form "00 00000000 00000" into 9 bytes (see GetHW4ID).</summary>
    Protected Shared Sub PutHW4ID(ByVal Id As String, ByRef Data() As Byte, ByVal Index As Integer)
        Dim Parts() As String = (Id & "").Trim.Split(" "c)
        Dim Values(2) As Long
        For i As Integer = 0 To Math.Min(Parts.Length, 3) - 1
            Values(i) = CLng(Val(Parts(i)))
        Next
        Data(Index) = CByte(Values(0) And &HFF)
        LongToArray(Values(1), Data, Index + 1)
        LongToArray(Values(2), Data, Index + 5)
    End Sub

    Protected Shared Sub FloatToArray(ByVal Value As Single, ByRef Data() As Byte, ByVal Index As Integer)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, Index, 4)
    End Sub

    Protected Shared Sub WordToArray(ByVal Value As Integer, ByRef Data() As Byte, ByVal Index As Integer)
        Data(Index) = CByte(Value And &HFF)
        Data(Index + 1) = CByte((Value >> 8) And &HFF)
    End Sub

    Protected Shared Sub LongToArray(ByVal Value As Long, ByRef Data() As Byte, ByVal Index As Integer)
        For i As Integer = 0 To 3
            Data(Index + i) = CByte((Value >> (8 * i)) And &HFF)
        Next
    End Sub

    ''' <summary>Writes at most Length characters; the rest of the field stays as it is.</summary>
    Protected Shared Sub StringToArray(ByVal Value As String, ByRef Data() As Byte, ByVal Index As Integer, ByVal Length As Integer)
        If Value Is Nothing Then Exit Sub
        For i As Integer = 0 To Math.Min(Value.Length, Length) - 1
            Data(Index + i) = CByte(Asc(Value.Chars(i)) And &HFF)
        Next
    End Sub

    ''' <summary>Writes a time as seconds since 1 Jan 1980 in 4 bytes.</summary>
    Protected Shared Sub DateToArray(ByVal Value As Date, ByRef Data() As Byte, ByVal Index As Integer)
        LongToArray(CLng(Math.Floor((Value - TimeBase).TotalSeconds)), Data, Index)
    End Sub

    ''' <summary>Writes an interval, held as an offset from 1 Jan 1980, as seconds in 2 bytes.</summary>
    Protected Shared Sub IntervalToArray(ByVal Value As DateTime, ByRef Data() As Byte, ByVal Index As Integer)
        WordToArray(CInt(Math.Floor((Value - TimeBase).TotalSeconds)), Data, Index)
    End Sub

    ''' <summary>Val that takes a decimal comma as well as a point, e.g. "12,5" gives 12.5.</summary>
    Protected Shared Function RoVal(ByVal Value As String) As Double
        Return Val((Value & "").Replace(","c, "."c))
    End Function
#End Region

End Class

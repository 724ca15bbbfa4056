Imports System.IO
Imports System.Reflection
Imports IxlaVia
Imports HW4.Command

''' <summary>
''' The command set of the binary HygroLog protocol (HygroLog NT, alarm card, digital interface,
''' HygroStat, Flex probes) as the screens call it: each command takes the port settings, the
''' device ID and the bus address, sends one command through IxlaVia's port drivers and
''' BinaryProtocol, and decodes the answer into the Command.ts* structure of the caller. The
''' HygroLog NT block layouts are those of IxlaVia.HygroLogNT, whose answers are copied field by
''' field into the structures of Command. Results are Command.eCode (= Protocol.eCODE).
''' As a module its commands are also called without the prefix (frmMain: DetectInstrument,
''' ReadMeasurementData, CloseComPorts).
''' </summary>
Public Module Cmd

  ''' <summary>The acknowledge of a command: it succeeded.</summary>
  Public Const ACK As eCode = eCode.SUCCESS

  ''' <summary>Result of the property reads; NoError is SUCCESS of eCode.</summary>
  Public Enum eCommError
    NoError = eCode.SUCCESS
  End Enum

  ''' <summary>
  ''' The device screens (frmFlex, frmHygroStat) ask by these names whether they show the
  ''' instrument itself rather than a settings file: their ePropertyMode.Online (0).
  ''' </summary>
  Public Enum eMODE
    REALTIME = 0
    IsDeviceSettings = REALTIME
    Handhold = REALTIME
  End Enum

  ''' <summary>Result of the measurement read and of adding a unit (frmMain.AddUnit).</summary>
  Public Enum eError
    None = eCode.SUCCESS
    UNKNOWN = eCode.UNKNOWN_ERROR
  End Enum

  ''' <summary>Wire codes of the commands that IxlaVia.HygroLogNT does not send itself.</summary>
  Private Enum eCommand As Byte
    ReadProbes = 2
    DeviceLock = 8
    ReadFDA = 14
    UpdateTime = 15
    ReadFile = 20
    WriteDigiInt = 24
    DeleteFile = 30
    ReadServiceInfo = 33
    WriteServiceInfo = 34
    SearchRS485Device = 41
    ProgramNewAdress = 42
    WriteAlarmCard = 50
    ReadAlarmCard = 51
    AlarmReadEvent = 52
    SetVirtualKey = 57
    AlarmCardSetTime = 60
    WriteIMConfig = 63
    ReadIMConfig = 64
  End Enum

  ''' <summary>Bytes asked for per ReadFile frame.</summary>
  Private Const FILE_BLOCK As Integer = 512

  Private m_DownloadProgress As Integer
  Private m_AbortDownload As Boolean
  Private ReadOnly m_UsedPorts As New List(Of KeyValuePair(Of Communication.ePortType, String))

#Region "Link to the device"

  ''' <summary>
  ''' One instrument as IxlaVia addresses it. It opens the protected frame layer of
  ''' HygroLogBase to the commands of Cmd.
  ''' </summary>
  Private Class Link
    Inherits HygroLogNT

    Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String, ByVal ID As Char, ByVal Baudrate As Integer, ByVal Address As Integer, ByVal Slave As Boolean)
      MyBase.New(Port, PortAddress, ID, Baudrate, Address, Slave)
    End Sub

    Public Function Send(ByVal Command As Byte, ByVal Param As Byte, ByVal Data() As Byte, ByRef Answer As BinaryProtocol.tsProtocol, ByVal Timeout As Integer) As Global.HW4.Command.eCode
      Dim Result As BinaryProtocol.eCODE
      If Data Is Nothing Then
        Result = Read(Command, Param, Answer, Timeout)
      Else
        Result = Write(Command, Param, Data, Answer, Timeout)
      End If
      ' A frame that arrives with a non-zero answer code is the device's own error code.
      If Result = BinaryProtocol.eCODE.SUCCESS AndAlso Answer.Code > 0 Then Return CType(Answer.Code, Global.HW4.Command.eCode)
      Return CType(Result, Global.HW4.Command.eCode)
    End Function

    Public Shared Function Text(ByVal Data() As Byte, ByVal Index As Integer, ByVal Length As Integer) As String
      Return ByteToString(Data, Index, Length).TrimEnd
    End Function

    Public Shared Sub PutText(ByVal Value As String, ByVal Data() As Byte, ByVal Index As Integer, ByVal Length As Integer)
      StringToArray(Value, Data, Index, Length)
    End Sub

    Public Shared Sub PutLong(ByVal Value As Long, ByVal Data() As Byte, ByVal Index As Integer)
      LongToArray(Value, Data, Index)
    End Sub

    Public Shared Sub PutTime(ByVal Value As Date, ByVal Data() As Byte, ByVal Index As Integer)
      DateToArray(Value, Data, Index)
    End Sub

    Public Shared Function GetTime(ByVal Data() As Byte, ByVal Index As Integer) As Date
      Return ByteToTime(Data, Index)
    End Function

    Public Shared Function GetID(ByVal Data() As Byte, ByVal Index As Integer) As String
      Return GetHW4ID(Data, Index)
    End Function

    Public Shared Sub PutID(ByVal Id As String, ByVal Data() As Byte, ByVal Index As Integer)
      PutHW4ID(Id, Data, Index)
    End Sub
  End Class

  ''' <summary>
  ''' Port of the settings as in frmNetSearch.GetPortType/GetPortAddress: the COM port number, the
  ''' USB ID or the IP address (with ":port" when the address names none and the port is not the
  ''' driver's 2101), so a unit's dialogs and its monitoring share one port driver. MasterOnly talks
  ''' to the instrument on the port, otherwise to the slave at Address on its bus.
  ''' </summary>
  Private Function Connect(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte) As Link
    Dim Port As Communication.ePortType
    Dim PortAddress As String = ""
    Select Case Settings.InterfaceType
      Case Protocol.eINTERFACE.USB
        Port = Communication.ePortType.USB
        PortAddress = Settings.USB_ID
      Case Protocol.eINTERFACE.ETHERNET
        Port = Communication.ePortType.TCP
        PortAddress = Settings.IP_Address
        If Settings.IP_Port > 0 AndAlso Settings.IP_Port <> 2101 AndAlso Not PortAddress.Contains(":") Then PortAddress &= ":" & CStr(Settings.IP_Port)
      Case Protocol.eINTERFACE.UART_API
        Port = Communication.ePortType.COM_API
        PortAddress = Settings.IP_Address
      Case Else
        Port = Communication.ePortType.COM
        PortAddress = Settings.CommPort
    End Select
    SyncLock m_UsedPorts
      Dim Key As New KeyValuePair(Of Communication.ePortType, String)(Port, PortAddress)
      If Not m_UsedPorts.Contains(Key) Then m_UsedPorts.Add(Key)
    End SyncLock
    Dim Baudrate As Integer = CInt(Val(Settings.Baudrate))
    If Baudrate = 0 Then Baudrate = 19200
    Return New Link(Port, PortAddress, ID, Baudrate, Address, Not Settings.MasterOnly)
  End Function

  ''' <summary>Sends a command, once more after a timeout when the settings ask for a retry.</summary>
  Friend Function SendCommand(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Command As Byte, ByVal Param As Byte, ByVal Data() As Byte, ByRef Answer As BinaryProtocol.tsProtocol, ByVal Timeout As Integer) As eCode
    Dim Device As Link = Connect(Settings, ID, Address)
    Dim Result As eCode = Device.Send(Command, Param, Data, Answer, Timeout)
    If Result = eCode.TIMEOUT_ERROR AndAlso Settings.Retry Then Result = Device.Send(Command, Param, Data, Answer, Timeout)
    Return Result
  End Function

  ''' <summary>Runs a HygroLogNT command, once more after a timeout when the settings ask for a retry.</summary>
  Private Function Run(ByVal Settings As Protocol.tsCommSettings, ByVal Command As Func(Of Integer)) As eCode
    Dim Result As eCode = CType(Command(), eCode)
    If Result = eCode.TIMEOUT_ERROR AndAlso Settings.Retry Then Result = CType(Command(), eCode)
    Return Result
  End Function

  ''' <summary>
  ''' Copies a value into the type Target: members of the same name (fields or properties), arrays
  ''' element by element, enums by number. The structures of Command and the classes of
  ''' IxlaVia.HygroLogNT carry the same names, so this turns one into the other.
  ''' </summary>
  Private Function CopyAs(ByVal Source As Object, ByVal Target As Type) As Object
    If Source Is Nothing Then
      If Target.IsValueType Then Return Activator.CreateInstance(Target)
      Return Nothing
    End If
    If Target.IsArray Then
      Dim Items As Array = DirectCast(Source, Array)
      Dim Result As Array = Array.CreateInstance(Target.GetElementType, Items.Length)
      For i As Integer = 0 To Items.Length - 1
        Result.SetValue(CopyAs(Items.GetValue(i), Target.GetElementType), i)
      Next
      Return Result
    End If
    If Target.IsEnum Then Return [Enum].ToObject(Target, System.Convert.ToInt64(Source))
    If Target.IsPrimitive OrElse Target Is GetType(String) OrElse Target Is GetType(Date) OrElse Target Is GetType(Decimal) Then
      Return System.Convert.ChangeType(Source, Target)
    End If
    ' A structure is filled through a ValueType variable: VB would copy a boxed value held in an
    ' Object variable at each call, and the fields would be set on the copy.
    Dim Copy As Object = Activator.CreateInstance(Target)
    Dim Box As ValueType = TryCast(Copy, ValueType)
    Dim Flags As BindingFlags = BindingFlags.Public Or BindingFlags.Instance
    For Each Member As MemberInfo In Target.GetMembers(Flags)
      Dim Dest As FieldInfo = TryCast(Member, FieldInfo)
      Dim DestProperty As PropertyInfo = TryCast(Member, PropertyInfo)
      If Dest Is Nothing AndAlso (DestProperty Is Nothing OrElse Not DestProperty.CanWrite OrElse DestProperty.GetIndexParameters.Length > 0) Then Continue For
      Dim SourceProperty As PropertyInfo = Source.GetType.GetProperty(Member.Name, Flags)
      Dim SourceField As FieldInfo = Source.GetType.GetField(Member.Name, Flags)
      Dim Value As Object
      If SourceProperty IsNot Nothing AndAlso SourceProperty.GetIndexParameters.Length = 0 Then
        Value = SourceProperty.GetValue(Source, Nothing)
      ElseIf SourceField IsNot Nothing Then
        Value = SourceField.GetValue(Source)
      Else
        Continue For
      End If
      If Dest IsNot Nothing AndAlso Box IsNot Nothing Then
        Dest.SetValue(Box, CopyAs(Value, Dest.FieldType))
      ElseIf Dest IsNot Nothing Then
        Dest.SetValue(Copy, CopyAs(Value, Dest.FieldType))
      ElseIf Box IsNot Nothing Then
        DestProperty.SetValue(Box, CopyAs(Value, DestProperty.PropertyType), Nothing)
      Else
        DestProperty.SetValue(Copy, CopyAs(Value, DestProperty.PropertyType), Nothing)
      End If
    Next
    If Box IsNot Nothing Then Return Box
    Return Copy
  End Function

  ''' <summary>Pads a file name of the directory ("NAME.EXT") to the 12 bytes the commands carry.</summary>
  Private Function FileNameBlock(ByVal FileName As String, ByVal Extra As Integer) As Byte()
    Dim Data(11 + Extra) As Byte
    Link.PutText(FileName, Data, 0, 12)
    Return Data
  End Function

#End Region

#Region "Instrument"

  ''' <summary>
  ''' Asks the instrument at Address (255 the one on the port, 254 the first slave) who it is.
  ''' </summary>
  Public Function DetectInstrument(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef Data As Command.tsInstrument) As eCode
    Try
      Dim Device As Link = Connect(Settings, ID, Address)
      Dim Result As eCode = Run(Settings, Function() Device.DetectInstrument())
      If Result = eCode.SUCCESS Then
        Data.ID = Device.DeviceDetect.ID
        Data.DeviceType = Device.DeviceDetect.DeviceType
        Data.Address = Device.DeviceDetect.Address
        Data.SerialNumber = Device.DeviceDetect.SerialNumber
        Data.InstrumentName = Device.DeviceDetect.InstrumentName
        Data.Baudrate = Settings.Baudrate
      End If
      Return Result
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>Reads the property block and, with it, the status block of a HygroLog NT.</summary>
  Public Function ReadProperties(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef Properties As Command.tsProperties, ByRef Status As Command.tsStatus) As eCode
    Try
      Dim Device As Link = Connect(Settings, ID, Address)
      Dim Result As eCode = Run(Settings, Function() Device.ReadProperties())
      If Result = eCode.SUCCESS Then
        Properties = DirectCast(CopyAs(Device.Properties, GetType(Command.tsProperties)), Command.tsProperties)
        Status = DirectCast(CopyAs(Device.StatusInfo, GetType(Command.tsStatus)), Command.tsStatus)
      End If
      Return Result
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>Writes the properties to a file in the format of HygroLogNT.WritePropertiesToFile.</summary>
  Public Function WritePropertiesToFile(ByVal FileName As String, ByRef Properties As Command.tsProperties) As Boolean
    Try
      Dim Device As New HygroLogNT()
      Dim Data As HygroLogNT.tsProperties = DirectCast(CopyAs(Properties, GetType(HygroLogNT.tsProperties)), HygroLogNT.tsProperties)
      Return Device.WritePropertiesToFile(FileName, Data)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return False
    End Try
  End Function

  Public Function ReadMFG(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef MFG As Command.tsMFG) As eCode
    Try
      Dim Device As Link = Connect(Settings, ID, Address)
      Dim Result As eCode = Run(Settings, Function() Device.ReadMFG())
      If Result = eCode.SUCCESS Then MFG = DirectCast(CopyAs(Device.MFG, GetType(Command.tsMFG)), Command.tsMFG)
      Return Result
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>The service note kept in the instrument, as text.</summary>
  Public Function ReadServiceInfo(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef Text As String) As eCode
    Try
      Dim Answer As BinaryProtocol.tsProtocol
      Dim Result As eCode = SendCommand(Settings, ID, Address, eCommand.ReadServiceInfo, 0, Nothing, Answer, 1000)
      If Result = eCode.SUCCESS Then Text = Link.Text(Answer.Data, 0, Answer.Data.Length)
      Return Result
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  Public Function WriteServiceInfo(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Text As String) As eCode
    Try
      Dim Data(Math.Max((Text & "").Length, 1) - 1) As Byte
      Link.PutText(Text, Data, 0, Data.Length)
      Dim Answer As BinaryProtocol.tsProtocol
      Return SendCommand(Settings, ID, Address, eCommand.WriteServiceInfo, 0, Data, Answer, 1000)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>
  ''' Sets the clock to now. The data are the time (4 bytes), the HW4 ID of the licence (9 bytes)
  ''' and the user name (20 bytes), which the instrument keeps as the last time change.
  ''' </summary>
  Public Function UpdateTime(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal HW4ID As String, ByVal UserName As String) As eCode
    Try
      Dim Data(32) As Byte
      Link.PutTime(Now, Data, 0)
      Link.PutID(HW4ID, Data, 4)
      Link.PutText(UserName, Data, 13, 20)
      Dim Answer As BinaryProtocol.tsProtocol
      Return SendCommand(Settings, ID, Address, eCommand.UpdateTime, 0, Data, Answer, 1000)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>Runs test number Test of the instrument (see IxlaVia.HygroLogNT.eTest).</summary>
  Public Function Test(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal TestNumber As Integer) As eCode
    Try
      Dim Device As Link = Connect(Settings, ID, Address)
      Dim Parameter As New HygroLogNT.TestCommand With {.TestNumber = CType(TestNumber, HygroLogNT.eTest)}
      Return Run(Settings, Function() Device.WriteTest(Parameter))
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  Public Function UpdateDisplayContrast(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Contrast As Byte) As eCode
    Try
      Dim Device As Link = Connect(Settings, ID, Address)
      Dim Parameter As New HygroLogNT.TestCommand With {.TestNumber = HygroLogNT.eTest.Kontrast, .Kontrast = Contrast}
      Return Run(Settings, Function() Device.WriteTest(Parameter))
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  Public Function WriteLanguage(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal FileName As String) As eCode
    Try
      Dim Device As Link = Connect(Settings, ID, Address)
      Return Run(Settings, Function() Device.WriteLanguage(FileName))
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  Public Function WriteLogo(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal FileName As String) As eCode
    Try
      Dim Device As Link = Connect(Settings, ID, Address)
      Return Run(Settings, Function() Device.WriteLogo(FileName))
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>
  ''' Locks (sub-code 1) or unlocks (0) the keys and the writing of the instrument; the data are
  ''' the password of 8 characters.
  ''' </summary>
  Public Function SetDeviceLock(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Lock As Boolean, ByVal Password As String) As eCode
    Try
      Dim Data(7) As Byte
      Link.PutText(Password, Data, 0, 8)
      Dim Answer As BinaryProtocol.tsProtocol
      Return SendCommand(Settings, ID, Address, eCommand.DeviceLock, CByte(If(Lock, 1, 0)), Data, Answer, 1000)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>Adjusts one probe to the reference value (HygroLogBase.AdjustProbe).</summary>
  Public Function Adjust(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal AdjustData As Command.tsAdjust) As eCode
    Try
      Dim Device As Link = Connect(Settings, ID, Address)
      Dim Data As HygroLogBase.tsAdjust = DirectCast(CopyAs(AdjustData, GetType(HygroLogBase.tsAdjust)), HygroLogBase.tsAdjust)
      Return Run(Settings, Function() Device.AdjustProbe(Data))
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

#End Region

#Region "Measurement"

  Private Const MEASURE_PROBES As Integer = 8
  Private Const MEASURE_PROBE_SIZE As Integer = 61

  ''' <summary>
  ''' Reads the current values (command 2). Per probe 0..7, 61 bytes: type, calculation, humidity,
  ''' temperature and calculated value as Singles (2..13), a status byte per value (14..16: 0
  ''' valid, 1 not updated, 2 not visible, 3 not valid, +64 alert, +128 logging), the prefix of the
  ''' calculation (4), the units of the three values (3 x 6), description (12) and serial (10)
  ''' as text. Then the two relays (488, 489), the device alerts as bits (490: measurement, FDA,
  ''' low battery, flash card, power supply) and the battery voltage as Single (491..494).
  ''' Serial number, name and type come from the identification (command 1).
  ''' </summary>
  Public Function ReadMeasurementData(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef Measurement As Command.tsMeasurement) As eCode
    Try
      ' Wireless loggers of both generations (the serial as address) give the values their interface
      ' last reported.
      If Settings.InterfaceType = Protocol.eINTERFACE.DalreFen Then
        Return If(DalreFen.ReadMeasurement(CUInt(Val(Settings.IP_Address)), Measurement), eCode.SUCCESS, eCode.TIMEOUT_ERROR)
      End If
      If Settings.InterfaceType = Protocol.eINTERFACE.FlexGate2 Then
        Return If(DalreFen.ReadMeasurementFG2(CUInt(Val(Settings.IP_Address)), Measurement), eCode.SUCCESS, eCode.TIMEOUT_ERROR)
      End If
      ' The instruments of IxlaVia's ASCII protocol (HygroClip family) answer the measurement read
      ' of IxlaVia.DeviceBase instead.
      If IXLAVIA_IDS.IndexOf(ID) >= 0 Then Return ReadIxlaViaMeasurement(Settings, ID, Address, Measurement)
      If ID = "a"c Then Return ReadAzhlMeasurement(Settings, Measurement)
      Dim Answer As BinaryProtocol.tsProtocol
      Dim Result As eCode = SendCommand(Settings, ID, Address, eCommand.ReadProbes, 0, Nothing, Answer, 1000)
      If Result <> eCode.SUCCESS Then Return Result
      Dim Data() As Byte = Answer.Data
      If Data.Length < MEASURE_PROBES * MEASURE_PROBE_SIZE + 7 Then Return eCode.LENGTH_ERROR
      ' Probes 0..8 as the views and frmMain's monitoring index them; the ninth has no probe here.
      ReDim Measurement.Probe(MEASURE_PROBES)
      Measurement.Probe(MEASURE_PROBES).Type = eProbeType.NO_PROBE_CONNECTED
      For i As Integer = 0 To MEASURE_PROBES - 1
        Dim p As Integer = i * MEASURE_PROBE_SIZE
        With Measurement.Probe(i)
          .Type = CType(Data(p), eProbeType)
          .Calculation = CType(Data(p + 1), eCalculations)
          .Value1 = BitConverter.ToSingle(Data, p + 2)
          .Value2 = BitConverter.ToSingle(Data, p + 6)
          .CalcValue = BitConverter.ToSingle(Data, p + 10)
          .Value1Status = ValueStatus(Data(p + 14))
          .Value2Status = ValueStatus(Data(p + 15))
          .CalcStatus = ValueStatus(Data(p + 16))
          .CalcPrefix = Link.Text(Data, p + 17, 4)
          .Value1Unit = Link.Text(Data, p + 21, 6)
          .Value2Unit = Link.Text(Data, p + 27, 6)
          .CalcUnit = Link.Text(Data, p + 33, 6)
          .Description = Link.Text(Data, p + 39, 12)
          .SerialNumber = Link.Text(Data, p + 51, 10)
          .HumiMetric = .Value1
          .TempMetric = .Value2
          .CalcMetric = .CalcValue
          .ProbeId = ID
        End With
      Next
      Dim q As Integer = MEASURE_PROBES * MEASURE_PROBE_SIZE
      ReDim Measurement.Relais(1)
      Measurement.Relais(0).Value = Data(q)
      Measurement.Relais(1).Value = Data(q + 1)
      ' The alarm card names its four relays in its configuration (frmAlarmCard2); the single view
      ' reads the names of six relay rows for it.
      If ID = "A"c Then
        Dim Config As frmAlarmCard2.tsAlarmConfig
        Result = ReadAlarmConfig(Settings, ID, Address, Config)
        If Result <> eCode.SUCCESS Then Return Result
        ReDim Preserve Measurement.Relais(5)
        For i As Integer = 0 To 5
          Measurement.Relais(i).Name = If(i < Config.RelaisNames.Length, Config.RelaisNames(i), "")
        Next
      End If
      Measurement.Alert.DeviceMeasureAlert = (Data(q + 2) And 1) <> 0
      Measurement.Alert.DeviceFDAAlert = (Data(q + 2) And 2) <> 0
      Measurement.Alert.DeviceLowBattAlert = (Data(q + 2) And 4) <> 0
      Measurement.Alert.DeviceFlashAlert = (Data(q + 2) And 8) <> 0
      Measurement.Alert.DevicePowerSupplyAlert = (Data(q + 2) And 16) <> 0
      Measurement.Battery = BitConverter.ToSingle(Data, q + 3)
      Measurement.DeviceID = ID
      Measurement.Address = Answer.Address
      ' The monitoring knows a unit by its serial number: the instrument names itself as in DetectInstrument.
      Dim Device As Link = Connect(Settings, ID, Address)
      Result = Run(Settings, Function() Device.DetectInstrument())
      If Result <> eCode.SUCCESS Then Return Result
      Measurement.SerialNumber = Device.DeviceDetect.SerialNumber
      Measurement.InstrumentName = Device.DeviceDetect.InstrumentName
      Measurement.DeviceType = Device.DeviceDetect.DeviceType
      Return eCode.SUCCESS
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

#Region "IxlaVia instruments"

  ''' <summary>IDs of the units that IxlaVia.DeviceBase reads (DeviceSettings.GetDeviceDriverName).</summary>
  Private Const IXLAVIA_IDS As String = "FPHTEfdCc"

  ''' <summary>
  ''' Reads the current values with IxlaVia.DeviceBase.Read(Measure) and copies them into the
  ''' structure of the binary read: probes 0..8 (the views show nine rows; probes the instrument
  ''' has not are NO_PROBE_CONNECTED), the relays and the device alerts. The ID and address are
  ''' those the instrument answered with.
  ''' </summary>
  Private Function ReadIxlaViaMeasurement(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef Measurement As Command.tsMeasurement) As eCode
    Dim Port As Link = Connect(Settings, ID, Address)
    Dim Device As New DeviceBase(Port.PortType, Port.PortAddress, ID, Address, Not Settings.MasterOnly)
    Device.DeviceBaudrate = CStr(Port.DeviceBaudrate)
    Dim Result As eCode = CType(Device.Read(Device.Measure), eCode)
    If Result <> eCode.SUCCESS Then Return Result
    Dim Data As DeviceBase.DeviceMeasurement = Device.Measure
    Measurement = New Command.tsMeasurement
    Measurement.SerialNumber = Data.Serialnumber
    Measurement.InstrumentName = Data.Description
    Measurement.FirmwareVersion = Data.Version
    Measurement.DeviceID = Device.ReceiveID
    Measurement.DeviceType = Data.Typ
    Measurement.Address = Device.ReceiveAddress
    Measurement.Alert.DeviceMeasureAlert = Data.MeasureAlarm
    Measurement.Alert.DeviceLowBattAlert = Data.BatteryAlarm
    Measurement.Alert.DeviceSensorQuality = Data.QualityAlarm
    Measurement.Alert.IsHeating = Data.IsHeating
    Measurement.Alert.IsCleaning = Data.IsCleaning
    ReDim Measurement.Probe(8)
    For i As Integer = 0 To Measurement.Probe.Length - 1
      With Measurement.Probe(i)
        If Data.Probe Is Nothing OrElse i >= Data.Probe.Length OrElse Data.Probe(i).Type = DeviceBase.DeviceMeasurement.ProbeData.eProbeType.NO_PROBE Then
          .Type = eProbeType.NO_PROBE_CONNECTED
          .Value1Status.Value = eValueStatus.NOT_VISIBLE
          .Value2Status.Value = eValueStatus.NOT_VISIBLE
          .CalcStatus.Value = eValueStatus.NOT_VISIBLE
          .Value1 = Single.NaN : .Value2 = Single.NaN : .CalcValue = Single.NaN
          Continue For
        End If
        Dim p As DeviceBase.DeviceMeasurement.ProbeData = Data.Probe(i)
        Select Case p.Type
          Case DeviceBase.DeviceMeasurement.ProbeData.eProbeType.DIGITAL, DeviceBase.DeviceMeasurement.ProbeData.eProbeType.DIGITAL_DUALCALC
            .Type = eProbeType.HYGROCLIP2
          Case DeviceBase.DeviceMeasurement.ProbeData.eProbeType.PT100
            .Type = eProbeType.PT100
          Case DeviceBase.DeviceMeasurement.ProbeData.eProbeType.PRESSURE, DeviceBase.DeviceMeasurement.ProbeData.eProbeType.DIFF_PRESSURE, DeviceBase.DeviceMeasurement.ProbeData.eProbeType.AMB_PRESSURE
            .Type = eProbeType.PRESSURE
          Case DeviceBase.DeviceMeasurement.ProbeData.eProbeType.DIGITAL_IN
            .Type = eProbeType.DIGITAL_INPUT
          Case Else
            .Type = eProbeType.ANALOG
        End Select
        .Value1 = p.Humi : .Value1Unit = p.HumiUnit : .Value1Status = IxlaViaStatus(p.Humi, p.HumiAlarm, p.HumiTrend)
        .Value2 = p.Temp : .Value2Unit = p.TempUnit : .Value2Status = IxlaViaStatus(p.Temp, p.TempAlarm, p.TempTrend)
        .CalcValue = p.Calc : .CalcUnit = p.CalcUnit : .CalcStatus = IxlaViaStatus(p.Calc, p.CalcAlarm, p.CalcTrend)
        .CalcPrefix = p.CalcType
        .Calculation = eCalculations.CALC_NONE
        ' The instrument names its calculation by the short name that ends the names of eCalculations ("Dp", "Tw" ...).
        If p.CalcType <> "" AndAlso p.CalcType <> "?" Then
          For Each Calc As eCalculations In [Enum].GetValues(GetType(eCalculations))
            If Calc <> eCalculations.CALC_NONE AndAlso Calc.ToString.EndsWith("_" & p.CalcType, StringComparison.OrdinalIgnoreCase) Then .Calculation = Calc
          Next
        End If
        If .Calculation = eCalculations.CALC_NONE Then .CalcStatus.Value = eValueStatus.NOT_VISIBLE
        .HumiMetric = .Value1
        .TempMetric = .Value2
        .CalcMetric = .CalcValue
        .ProbeModel = p.ProbeModel
        .SerialNumber = p.ProbeSerialnumber
        .Description = p.ProbeDescription
        .SensorQualityAlarm = Data.QualityAlarm
      End With
    Next
    If Data.Relais IsNot Nothing Then
      ReDim Measurement.Relais(Data.Relais.Length - 1)
      For i As Integer = 0 To Data.Relais.Length - 1
        Measurement.Relais(i).Value = CByte(Data.Relais(i).Value)
        Measurement.Relais(i).DeviceAlarm = Data.Relais(i).Alarm
        Measurement.Relais(i).Name = Data.Relais(i).Description
      Next
    End If
    Return eCode.SUCCESS
  End Function

  ''' <summary>
  ''' An AZHL (unit ID "a", HL1 protocol): IxlaVia.HL1.HL1Device reads its one probe, humidity and
  ''' temperature, which the views show as an AZHL probe; probes 1..8 are not connected.
  ''' </summary>
  Private Function ReadAzhlMeasurement(ByVal Settings As Protocol.tsCommSettings, ByRef Measurement As Command.tsMeasurement) As eCode
    Dim Port As Link = Connect(Settings, "a"c, 0)
    Dim Data As New HL1.HL1DeviceMeasurement
    Dim Result As eCode = CType(New HL1.HL1Device(Port.PortType, Port.PortAddress).Read(Data), eCode)
    If Result <> eCode.SUCCESS Then Return Result
    Measurement = New Command.tsMeasurement
    Measurement.SerialNumber = Data.Serialnumber
    Measurement.InstrumentName = Data.Description
    Measurement.FirmwareVersion = Data.Version
    Measurement.DeviceID = "a"c
    Measurement.DeviceType = Data.Typ
    ReDim Measurement.Probe(8)
    For i As Integer = 1 To 8
      Measurement.Probe(i).Type = eProbeType.NO_PROBE_CONNECTED
      Measurement.Probe(i).Value1Status.Value = eValueStatus.NOT_VISIBLE
      Measurement.Probe(i).Value2Status.Value = eValueStatus.NOT_VISIBLE
      Measurement.Probe(i).CalcStatus.Value = eValueStatus.NOT_VISIBLE
    Next
    Dim p As HL1.HL1DeviceMeasurement.ProbeData = Data.Probe(0)
    With Measurement.Probe(0)
      .Type = eProbeType.AZHL
      .Value1 = p.Humi : .Value1Unit = p.HumiUnit : .Value1Status = IxlaViaStatus(p.Humi, p.HumiAlarm, p.HumiTrend)
      .Value2 = p.Temp : .Value2Unit = p.TempUnit : .Value2Status = IxlaViaStatus(p.Temp, p.TempAlarm, p.TempTrend)
      .CalcValue = Single.NaN : .CalcStatus.Value = eValueStatus.NOT_VISIBLE
      .HumiMetric = .Value1 : .TempMetric = .Value2 : .CalcMetric = .CalcValue
      .SerialNumber = p.ProbeSerialnumber
      .Description = p.ProbeDescription
    End With
    Return eCode.SUCCESS
  End Function

  ''' <summary>Status of one IxlaVia value: "-.--" (NaN) is not valid; the trend "+", "-", "=".</summary>
  Private Function IxlaViaStatus(ByVal Value As Single, ByVal Alarm As Boolean, ByVal Trend As Char) As Command.tsValueStatus
    Dim Status As Command.tsValueStatus
    Status.Value = If(Single.IsNaN(Value), eValueStatus.NOT_VALID, eValueStatus.VALID)
    Status.DeviceAlert = Alarm
    Select Case Trend
      Case "+"c : Status.Trend = eTrend.TREND_UP
      Case "-"c : Status.Trend = eTrend.TREND_DOWN
      Case "="c : Status.Trend = eTrend.TREND_STABLE
    End Select
    Return Status
  End Function

  ''' <summary>
  ''' Units that pass the ASCII commands on to the HygroClip probes on their inputs (HCC), as
  ''' uctrlGroupAdjust addresses them: H, P, T, C, c and the E types 50..69.
  ''' </summary>
  Public Function IxlaViaCanHCC(ByVal ID As Char, ByVal DeviceType As Integer) As Boolean
    If "HPTCc".IndexOf(ID) >= 0 Then Return True
    Return ID = "E"c AndAlso DeviceType >= 50 AndAlso DeviceType <= 69
  End Function

  ''' <summary>
  ''' The ID of the probe on input Probe of the unit at Address, read through the unit's HCC (F a
  ''' HygroClip, f a low dew point probe); Chr(0) when it does not answer.
  ''' </summary>
  Public Function ReadIxlaViaProbeId(ByVal Settings As Protocol.tsCommSettings, ByVal Probe As Integer, ByVal Address As Byte) As Char
    Try
      Dim Port As Link = Connect(Settings, " "c, Address)
      Dim Device As New DeviceBase(Port.PortType, Port.PortAddress, " "c, Address, Not Settings.MasterOnly)
      Device.DeviceBaudrate = CStr(Port.DeviceBaudrate)
      Device.CommViaHCC = True
      Device.HCCProbeNumber = Probe
      If Device.Read(Device.Measure) = AsciiProtocol.eCODE.SUCCESS Then Return Device.ReceiveID
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
    Return Chr(0)
  End Function

#End Region

  Private Function ValueStatus(ByVal Code As Byte) As Command.tsValueStatus
    Dim Status As Command.tsValueStatus
    Status.Value = CType(Code And 3, eValueStatus)
    Status.DeviceAlert = (Code And eValueStatus.ALERT) <> 0
    Status.Logging = (Code And eValueStatus.LOGGING) <> 0
    Return Status
  End Function

#End Region

#Region "RS485 bus"

  ''' <summary>
  ''' Gives the instrument with serial number SerialNumber, reached at Address (0 while it has
  ''' none), the bus address NewAddress. The data are the serial (10 bytes) and the new address.
  ''' </summary>
  Public Function ProgramNetAddress(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal SerialNumber As String, ByVal NewAddress As Byte) As eCode
    Try
      Dim Data(10) As Byte
      Link.PutText(SerialNumber, Data, 0, 10)
      Data(10) = NewAddress
      Dim Answer As BinaryProtocol.tsProtocol
      Return SendCommand(Settings, ID, Address, eCommand.ProgramNewAdress, 0, Data, Answer, 1000)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>
  ''' Asks every instrument without a bus address for its serial number; Mode is the sub-code of
  ''' the search. Devices holds the serials that answered, or Nothing when none did. Answers that
  ''' collide on the bus arrive broken: then the result is that error, and the caller searches
  ''' again.
  ''' </summary>
  Public Function SearchRS485Devices(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Mode As Integer, ByRef Devices() As String) As eCode
    Devices = Nothing
    Try
      Dim Device As Link = Connect(Settings, ID, Address)
      Dim Handle As Integer = Communication.Open(Device.PortType, Device.PortAddress, 1000)
      If Handle <= 0 Then Return eCode.COMPORT_ERROR
      Dim Result As BinaryProtocol.eCODE
      Dim Serials As New List(Of String)
      Try
        Communication.Config(Handle, CStr(Device.DeviceBaudrate))
        Dim Frames As New BinaryProtocol(ID, Address, Not Settings.MasterOnly)
        Frames.WriteMessage(Handle, eCommand.SearchRS485Device, CByte(Mode))
        Dim Answer As BinaryProtocol.tsProtocol
        Do
          Result = Frames.ReadMessage(Handle, 1000, Answer)
          If Result = BinaryProtocol.eCODE.SUCCESS Then Serials.Add(Link.Text(Answer.Data, 0, 10))
        Loop While Result = BinaryProtocol.eCODE.SUCCESS
      Finally
        Communication.Close(Handle)
      End Try
      If Serials.Count > 0 Then Devices = Serials.ToArray
      If Result = BinaryProtocol.eCODE.TIMEOUT_ERROR Then Return eCode.SUCCESS
      Return CType(Result, eCode)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>The USB interfaces attached (IxlaVia.USB port names).</summary>
  Public Function GetUSBPorts() As List(Of String)
    Try
      Return USB.GetPortNamesAuto()
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return Nothing
    End Try
  End Function

  ''' <summary>Closes and forgets the driver of serial port CommPort (a lost Bluetooth link).</summary>
  Public Sub CloseComPort(ByVal CommPort As String)
    SyncLock m_UsedPorts
      Communication.DeletePortDriver(Communication.ePortType.COM, CommPort)
      m_UsedPorts.Remove(New KeyValuePair(Of Communication.ePortType, String)(Communication.ePortType.COM, CommPort))
    End SyncLock
  End Sub

  ''' <summary>Closes and forgets the port drivers that the commands of Cmd opened.</summary>
  Public Sub CloseComPorts()
    SyncLock m_UsedPorts
      For Each Port As KeyValuePair(Of Communication.ePortType, String) In m_UsedPorts
        Communication.DeletePortDriver(Port.Key, Port.Value)
      Next
      m_UsedPorts.Clear()
    End SyncLock
  End Sub

#End Region

#Region "Files on the flash card"

  ''' <summary>The log and event files on the flash card (HygroLogNT.ReadDirectory).</summary>
  Public Function ReadDirectory(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef Directory() As Command.DirectoryEntry) As eCode
    Try
      Dim Device As Link = Connect(Settings, ID, Address)
      Dim Entries() As HygroLogNT.tsDirectoryEntry = Nothing
      Dim Result As eCode = Run(Settings, Function() Device.ReadDirectory(Entries))
      If Result = eCode.SUCCESS Then Directory = DirectCast(CopyAs(Entries, GetType(Command.DirectoryEntry())), Command.DirectoryEntry())
      Return Result
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>Size and times of one file, taken from the directory.</summary>
  Public Function GetFileInfo(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal FileName As String, ByRef Info As Command.DirectoryEntry) As eCode
    Dim Directory() As Command.DirectoryEntry = Nothing
    Dim Result As eCode = ReadDirectory(Settings, ID, Address, Directory)
    If Result <> eCode.SUCCESS Then Return Result
    For Each Entry As Command.DirectoryEntry In Directory
      If String.Equals(Entry.FileName, FileName, StringComparison.OrdinalIgnoreCase) Then
        Info = Entry
        Return eCode.SUCCESS
      End If
    Next
    Return eCode.FILE_NOT_FOUND
  End Function

  ''' <summary>
  ''' The user text of a log file: the "Usertext" line of its text header, which ends at "[#D]".
  ''' Only the first block of the file is read.
  ''' </summary>
  Public Function ReadDescriptionOfFile(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal FileName As String, ByVal Size As Long, ByRef UserText As String) As eCode
    Dim Block As New MemoryStream()
    Dim Result As eCode = ReadFile(Settings, ID, Address, FileName, Math.Min(Size, FILE_BLOCK), Block)
    If Result <> eCode.SUCCESS Then Return Result
    Dim Header As String = System.Text.Encoding.Default.GetString(Block.ToArray)
    If Header.Contains("[#D]") Then Header = Header.Substring(0, Header.IndexOf("[#D]"))
    For Each Line As String In Header.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
      If Line.StartsWith("Usertext", StringComparison.OrdinalIgnoreCase) AndAlso Line.Contains("=") Then
        UserText = Line.Substring(Line.IndexOf("=") + 1).Trim
      End If
    Next
    Return eCode.SUCCESS
  End Function

  ''' <summary>
  ''' Reads Size bytes of a file into Target, FILE_BLOCK bytes per frame: the data are the file
  ''' name (12 bytes) and the offset (4 bytes), the answer holds the bytes from there. Progress
  ''' follows in GetDownloadProgress; AbortDownloadProcess stops it with WARNING_LEVEL.
  ''' </summary>
  Private Function ReadFile(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal FileName As String, ByVal Size As Long, ByVal Target As Stream) As eCode
    Try
      m_AbortDownload = False
      m_DownloadProgress = 0
      Dim Offset As Long = 0
      Do While Offset < Size
        If m_AbortDownload Then Return eCode.WARNING_LEVEL
        Dim Data() As Byte = FileNameBlock(FileName, 4)
        Link.PutLong(Offset, Data, 12)
        Dim Answer As BinaryProtocol.tsProtocol
        Dim Result As eCode = SendCommand(Settings, ID, Address, eCommand.ReadFile, 0, Data, Answer, 2000)
        If Result <> eCode.SUCCESS Then Return Result
        If Answer.Data.Length = 0 Then Return eCode.END_OF_FILE
        Dim Count As Integer = CInt(Math.Min(Answer.Data.Length, Size - Offset))
        Target.Write(Answer.Data, 0, Count)
        Offset += Count
        m_DownloadProgress = CInt(Offset * 100 \ Size)
      Loop
      m_DownloadProgress = 100
      Return eCode.SUCCESS
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>Downloads a file as text (system code page); DeleteAfterDownload removes it from the card.</summary>
  Public Function DownloadData(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal FileName As String, ByVal Size As Long, ByVal DeleteAfterDownload As Boolean, ByRef Text As String) As eCode
    Dim Data As New MemoryStream()
    Dim Result As eCode = DownloadData2(Settings, ID, Address, FileName, Size, DeleteAfterDownload, Data)
    If Result = eCode.SUCCESS Then Text = System.Text.Encoding.Default.GetString(Data.ToArray)
    Return Result
  End Function

  ''' <summary>Downloads a file into Data; DeleteAfterDownload removes it from the card.</summary>
  Public Function DownloadData2(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal FileName As String, ByVal Size As Long, ByVal DeleteAfterDownload As Boolean, ByVal Data As MemoryStream) As eCode
    Dim Result As eCode = ReadFile(Settings, ID, Address, FileName, Size, Data)
    If Result = eCode.SUCCESS AndAlso DeleteAfterDownload Then Result = DeleteFile(Settings, ID, Address, FileName, Size)
    Return Result
  End Function

  ''' <summary>Percent of the running download.</summary>
  Public Function GetDownloadProgress() As Integer
    Return m_DownloadProgress
  End Function

  Public Sub AbortDownloadProcess()
    m_AbortDownload = True
  End Sub

  ''' <summary>Deletes a file; its size (4 bytes after the name) guards against a file of the same name.</summary>
  Public Function DeleteFile(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal FileName As String, ByVal Size As Long) As eCode
    Try
      Dim Data() As Byte = FileNameBlock(FileName, 4)
      Link.PutLong(Size, Data, 12)
      Dim Answer As BinaryProtocol.tsProtocol
      Return SendCommand(Settings, ID, Address, eCommand.DeleteFile, 0, Data, Answer, 3000)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

#End Region

#Region "Event memory (FDA)"

  ''' <summary>
  ''' Reads the event memory: sub-code 0 gives the events, 6 bytes each as in the FDA files (code,
  ''' info, time in 5-second steps since 1 Jan 2000), sub-code 1 the users of the last changes,
  ''' 33 bytes each (time 4, HW4 ID 9, user name 20).
  ''' </summary>
  Public Function ReadFDA(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef FDA() As Command.tsFDA, ByRef UserID() As Command.tsUserID) As eCode
    Return ReadEvents(Settings, ID, Address, eCommand.ReadFDA, FDA, UserID)
  End Function

  Private Function ReadEvents(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Command As Byte, ByRef FDA() As Command.tsFDA, ByRef UserID() As Command.tsUserID) As eCode
    Try
      Dim Answer As BinaryProtocol.tsProtocol
      Dim Result As eCode = SendCommand(Settings, ID, Address, Command, 0, Nothing, Answer, 3000)
      If Result <> eCode.SUCCESS Then Return Result
      FDA = DecodeFDA(Answer.Data, Answer.Data.Length)
      Result = SendCommand(Settings, ID, Address, Command, 1, Nothing, Answer, 3000)
      If Result <> eCode.SUCCESS Then Return Result
      ReDim UserID(Answer.Data.Length \ 33 - 1)
      For i As Integer = 0 To UserID.Length - 1
        UserID(i).TimeStamp = Link.GetTime(Answer.Data, i * 33)
        UserID(i).HW4ID = Link.GetID(Answer.Data, i * 33 + 4)
        UserID(i).UserName = Link.Text(Answer.Data, i * 33 + 13, 20)
      Next
      Return eCode.SUCCESS
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>
  ''' After Test 27 (SaveFDA) the instrument has written its event memory to the card as its
  ''' event file, the .EV2 file that the directory lists beside the logs; that file holds the same
  ''' 6-byte records. The users are read as in ReadFDA.
  ''' </summary>
  Public Function ReadFDAFromFlash(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef FDA() As Command.tsFDA, ByRef UserID() As Command.tsUserID) As eCode
    Dim Directory() As Command.DirectoryEntry = Nothing
    Dim Result As eCode = ReadDirectory(Settings, ID, Address, Directory)
    If Result <> eCode.SUCCESS Then Return Result
    Dim Info As Command.DirectoryEntry = Directory.FirstOrDefault(Function(Entry) Entry.FileName.EndsWith(".EV2", StringComparison.OrdinalIgnoreCase))
    If Info Is Nothing Then Return eCode.FILE_NOT_FOUND
    Dim Data As New MemoryStream()
    Result = ReadFile(Settings, ID, Address, Info.FileName, Info.Size, Data)
    If Result <> eCode.SUCCESS Then Return Result
    Dim Events() As Command.tsFDA = DecodeFDA(Data.ToArray, CInt(Data.Length))
    Result = ReadFDA(Settings, ID, Address, FDA, UserID)
    FDA = Events
    Return Result
  End Function

  Private Function DecodeFDA(ByVal Data() As Byte, ByVal Length As Integer) As Command.tsFDA()
    Dim FDA(Length \ 6 - 1) As Command.tsFDA
    For i As Integer = 0 To FDA.Length - 1
      FDA(i).Code = CType(Data(i * 6), eFDA)
      FDA(i).Info = Data(i * 6 + 1)
      FDA(i).TimeStamp = New Date(2000, 1, 1).AddSeconds(BitConverter.ToUInt32(Data, i * 6 + 2) * 5.0)
    Next
    Return FDA
  End Function

#End Region

#Region "Configuration files"

  ''' <summary>
  ''' Saves a configuration structure (alarm card, HygroStat, digital interface) as XML: the
  ''' fields of the structure by name.
  ''' </summary>
  Private Function SaveConfig(Of T)(ByVal FileName As String, ByVal Data As T) As Boolean
    Try
      IniFile.SaveToXML(FileName, Data)
      Return True
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return False
    End Try
  End Function

  ''' <summary>Loads a configuration saved by SaveConfig; False when the file is missing or not one.</summary>
  Private Function LoadConfig(Of T)(ByVal FileName As String, ByRef Data As T) As Boolean
    Dim Loaded As Object = IniFile.LoadFromXML(FileName, GetType(T))
    If Loaded Is Nothing Then Return False
    Data = DirectCast(Loaded, T)
    Return True
  End Function

  Public Function ReadAlarmConfigFromFile(ByVal FileName As String, ByRef Config As frmAlarmCard2.tsAlarmConfig) As Boolean
    Return LoadConfig(FileName, Config)
  End Function

  Public Function WriteAlarmConfigToFile(ByVal FileName As String, ByVal Config As frmAlarmCard2.tsAlarmConfig) As Boolean
    Return SaveConfig(FileName, Config)
  End Function

  Public Function LoadHygroStat(ByVal FileName As String, ByRef Config As frmHygroStat.tsIM_Config) As Boolean
    Return LoadConfig(FileName, Config)
  End Function

  Public Function SaveHygroStat(ByVal FileName As String, ByVal Config As frmHygroStat.tsIM_Config) As Boolean
    Return SaveConfig(FileName, Config)
  End Function

  Public Function LoadDigiInterface(ByVal FileName As String, ByRef Properties As frmDigiInterface.tsProperties) As Boolean
    Return LoadConfig(FileName, Properties)
  End Function

  Public Function SaveDigiInterface(ByVal FileName As String, ByVal Properties As frmDigiInterface.tsProperties) As Boolean
    Return SaveConfig(FileName, Properties)
  End Function

#End Region

#Region "Configuration blocks"

  ''' <summary>
  ''' The block of a configuration structure as the HygroStat and the alarm card exchange it:
  ''' the fields in their order of declaration, low byte first; Boolean, Byte, Char and enums
  ''' 1 byte, Short 2, Integer, Long and Single 4, Date 4 (seconds since 1 Jan 1980), String 16
  ''' bytes, structures in place, arrays as a count word (2 bytes: the alarm card's logic has 1720)
  ''' followed by the elements.
  ''' </summary>
  Friend Sub EncodeBlock(ByVal Value As Object, ByVal Block As List(Of Byte))
    Dim Kind As Type = Value.GetType
    If Kind.IsEnum OrElse Kind Is GetType(Boolean) OrElse Kind Is GetType(Byte) Then
      Block.Add(CByte(System.Convert.ToInt64(Value) And &HFF))
    ElseIf Kind Is GetType(Char) Then
      Block.Add(CByte(AscW(CChar(Value)) And &HFF))
    ElseIf Kind Is GetType(Short) Then
      Block.AddRange(BitConverter.GetBytes(CShort(Value)))
    ElseIf Kind Is GetType(Integer) OrElse Kind Is GetType(Long) Then
      Block.AddRange(BitConverter.GetBytes(CInt(Value)))
    ElseIf Kind Is GetType(Single) Then
      Block.AddRange(BitConverter.GetBytes(CSng(Value)))
    ElseIf Kind Is GetType(Date) Then
      Block.AddRange(BitConverter.GetBytes(CUInt(Math.Max(0, (CDate(Value) - New Date(1980, 1, 1)).TotalSeconds))))
    ElseIf Kind Is GetType(String) Then
      Dim Text(15) As Byte
      Link.PutText(CStr(Value), Text, 0, 16)
      Block.AddRange(Text)
    ElseIf Kind.IsArray Then
      Dim Items As Array = DirectCast(Value, Array)
      Block.AddRange(BitConverter.GetBytes(CUShort(Items.Length)))
      For Each Item As Object In Items
        EncodeBlock(If(Item, Activator.CreateInstance(Kind.GetElementType)), Block)
      Next
    Else
      For Each Field As FieldInfo In BlockFields(Kind)
        Dim Item As Object = Field.GetValue(Value)
        If Item Is Nothing Then
          If Field.FieldType.IsArray Then
            Block.AddRange(New Byte() {0, 0})
            Continue For
          End If
          Item = If(Field.FieldType Is GetType(String), "", Activator.CreateInstance(Field.FieldType))
        End If
        EncodeBlock(Item, Block)
      Next
    End If
  End Sub

  ''' <summary>Reads a value of type Target from Data at Index (see EncodeBlock) and moves Index on.</summary>
  Friend Function DecodeBlock(ByVal Data() As Byte, ByRef Index As Integer, ByVal Target As Type) As Object
    Dim Value As Object
    If Target.IsEnum Then
      Value = [Enum].ToObject(Target, Data(Index)) : Index += 1
    ElseIf Target Is GetType(Boolean) Then
      Value = Data(Index) <> 0 : Index += 1
    ElseIf Target Is GetType(Byte) Then
      Value = Data(Index) : Index += 1
    ElseIf Target Is GetType(Char) Then
      Value = ChrW(Data(Index)) : Index += 1
    ElseIf Target Is GetType(Short) Then
      Value = BitConverter.ToInt16(Data, Index) : Index += 2
    ElseIf Target Is GetType(Integer) Then
      Value = BitConverter.ToInt32(Data, Index) : Index += 4
    ElseIf Target Is GetType(Long) Then
      Value = CLng(BitConverter.ToInt32(Data, Index)) : Index += 4
    ElseIf Target Is GetType(Single) Then
      Value = BitConverter.ToSingle(Data, Index) : Index += 4
    ElseIf Target Is GetType(Date) Then
      Value = New Date(1980, 1, 1).AddSeconds(BitConverter.ToUInt32(Data, Index)) : Index += 4
    ElseIf Target Is GetType(String) Then
      Value = Link.Text(Data, Index, 16) : Index += 16
    ElseIf Target.IsArray Then
      Dim Items As Array = Array.CreateInstance(Target.GetElementType, BitConverter.ToUInt16(Data, Index))
      Index += 2
      For i As Integer = 0 To Items.Length - 1
        Items.SetValue(DecodeBlock(Data, Index, Target.GetElementType), i)
      Next
      Value = Items
    Else
      Dim Box As ValueType = DirectCast(Activator.CreateInstance(Target), ValueType)
      For Each Field As FieldInfo In BlockFields(Target)
        Field.SetValue(Box, DecodeBlock(Data, Index, Field.FieldType))
      Next
      Value = Box
    End If
    Return Value
  End Function

  Private Function BlockFields(ByVal Kind As Type) As IEnumerable(Of FieldInfo)
    Return Kind.GetFields(BindingFlags.Public Or BindingFlags.Instance).OrderBy(Function(f) f.MetadataToken)
  End Function

  Private Function ReadBlock(Of T)(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Command As Byte, ByRef Value As T) As eCode
    Try
      Dim Answer As BinaryProtocol.tsProtocol
      Dim Result As eCode = SendCommand(Settings, ID, Address, Command, 0, Nothing, Answer, 2000)
      If Result = eCode.SUCCESS Then Value = DirectCast(DecodeBlock(Answer.Data, 0, GetType(T)), T)
      Return Result
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.DATA_ERROR
    End Try
  End Function

  Private Function WriteBlock(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Command As Byte, ByVal Value As Object) As eCode
    Try
      Dim Block As New List(Of Byte)
      EncodeBlock(Value, Block)
      Dim Answer As BinaryProtocol.tsProtocol
      Return SendCommand(Settings, ID, Address, Command, 0, Block.ToArray, Answer, 2000)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>The configuration of a HygroStat (IM config, command 64).</summary>
  Public Function ReadHygroStat(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef Config As frmHygroStat.tsIM_Config) As eCode
    Return ReadBlock(Settings, ID, Address, eCommand.ReadIMConfig, Config)
  End Function

  Public Function WriteHygroStat(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Config As frmHygroStat.tsIM_Config) As eCode
    Return WriteBlock(Settings, ID, Address, eCommand.WriteIMConfig, Config)
  End Function

  ''' <summary>The configuration of the alarm card (command 51).</summary>
  Public Function ReadAlarmConfig(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef Config As frmAlarmCard2.tsAlarmConfig) As eCode
    Return ReadBlock(Settings, ID, Address, eCommand.ReadAlarmCard, Config)
  End Function

  Public Function WriteAlarmConfig(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Config As frmAlarmCard2.tsAlarmConfig) As eCode
    Return WriteBlock(Settings, ID, Address, eCommand.WriteAlarmCard, Config)
  End Function

#End Region

#Region "Digital interface"

  ''' <summary>Reads properties and status of a digital interface (IxlaVia.HygroClipDI).</summary>
  Public Function ReadDigiInterface(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef Properties As frmDigiInterface.tsProperties, ByRef Status As frmDigiInterface.tsStatus) As eCode
    Try
      Dim Probe As Link = Connect(Settings, ID, Address)
      Dim Device As New HygroClipDI(Probe.PortType, Probe.PortAddress, ID, Probe.DeviceBaudrate, Address, Probe.Slave)
      Dim Config As HygroClipDI.tsProperties
      Dim SysStatus As HygroClipDI.tsStatus
      Dim Result As eCode = Run(Settings, Function() Device.ReadProperties(Config, SysStatus))
      If Result = eCode.SUCCESS Then
        Properties = DirectCast(CopyAs(Config, GetType(frmDigiInterface.tsProperties)), frmDigiInterface.tsProperties)
        Status = DirectCast(CopyAs(SysStatus, GetType(frmDigiInterface.tsStatus)), frmDigiInterface.tsStatus)
      End If
      Return Result
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>
  ''' Writes the properties of a digital interface (command 24) in the 240-byte block that
  ''' IxlaVia.HygroClipDI.ReadProperties reads: interval, baud rate, units, the two 60-byte probe
  ''' blocks from 10, user text at 130, the kept bytes 160..211, HW4 user, ID and programming
  ''' date. The limits go back to the metric units the instrument keeps.
  ''' </summary>
  Public Function WriteDigiInterface(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Properties As frmDigiInterface.tsProperties) As eCode
    Try
      Dim Data(239) As Byte
      With Properties
        Data(0) = .Interval
        Data(1) = .UartBaudrate
        Data(2) = CByte(.UnitTemperature)
        Data(3) = CByte(.UnitHumidity)
        Link.PutText(.UnitHumidityString, Data, 4, 2)
        Data(6) = CByte(.UnitPressure)
        Data(7) = CByte(.UnitEnthalpie)
        Data(8) = CByte(.UnitConcentration)
        Data(9) = CByte(.UnitAbsHumi)
        For i As Integer = 0 To Math.Min(1, If(.Probe Is Nothing, -1, .Probe.Length - 1))
          Dim p As Integer = 10 + i * 60
          Dim Probe As frmDigiInterface.tsProbeSettings = .Probe(i)
          Data(p) = CByte(Probe.ProbeType)
          Link.PutText(Probe.Description, Data, p + 1, 12)
          Data(p + 13) = CByte(If(Probe.Alert1Enable, 1, 0) Or If(Probe.Alert2Enable, 2, 0) Or If(Probe.Alert3Enable, 4, 0))
          Dim Unit1 As eUnit = .UnitHumidity
          Dim Unit2 As eUnit = .UnitTemperature
          Dim Unit3 As eUnit = Alert3Unit(Probe.Calc, .UnitTemperature, .UnitPressure, .UnitEnthalpie, .UnitConcentration, .UnitAbsHumi)
          Dim Limits() As Single = {ToMetric(Probe.Alert1Low, Unit1, False), ToMetric(Probe.Alert1High, Unit1, False), ToMetric(Probe.Alert1Hysterese, Unit1, True),
                                    ToMetric(Probe.Alert2Low, Unit2, False), ToMetric(Probe.Alert2High, Unit2, False), ToMetric(Probe.Alert2Hysterese, Unit2, True),
                                    ToMetric(Probe.Alert3Low, Unit3, False), ToMetric(Probe.Alert3High, Unit3, False), ToMetric(Probe.Alert3Hysterese, Unit3, True)}
          For n As Integer = 0 To 8
            Array.Copy(BitConverter.GetBytes(Limits(n)), 0, Data, p + 14 + n * 4, 4)
          Next
          Data(p + 50) = CByte(Probe.Calc)
          Data(p + 51) = Probe.Unused1
          Array.Copy(BitConverter.GetBytes(ToMetric(Probe.PressureConst, .UnitPressure, False)), 0, Data, p + 52, 4)
          Data(p + 56) = Probe.Unused2
          Data(p + 57) = Probe.Unused3
          Data(p + 58) = Probe.Unused4
          Data(p + 59) = Probe.Unused5
        Next
        Link.PutText(.Usertext, Data, 130, 30)
        If .Unused IsNot Nothing Then Array.Copy(.Unused, 0, Data, 160, Math.Min(52, .Unused.Length))
        Link.PutText(.HW4UserName, Data, 212, 15)
        Link.PutID(.HW4ID, Data, 227)
        Link.PutTime(.ProgramingDate, Data, 236)
      End With
      Dim Answer As BinaryProtocol.tsProtocol
      Return SendCommand(Settings, ID, Address, eCommand.WriteDigiInt, 0, Data, Answer, 2000)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>
  ''' The unit of alert 3, which follows the calculation as in HygroClipDI: dew point, frost point
  ''' and wet bulb the temperature; enthalpy, pressure, concentration and absolute humidity their
  ''' own units.
  ''' </summary>
  Private Function Alert3Unit(ByVal Calc As eCalculations, ByVal Temperature As eUnit, ByVal Pressure As eUnit, ByVal Enthalpie As eUnit, ByVal Concentration As eUnit, ByVal AbsHumi As eUnit) As eUnit
    Select Case Calc
      Case eCalculations.CALC_DEWPOINT_DP, eCalculations.CALC_FROSTPOINT_FP, eCalculations.CALC_WETBULB_Tw
        Return Temperature
      Case eCalculations.CALC_ENTHALPY_H
        Return Enthalpie
      Case eCalculations.CALC_PARTIAL_PR_E, eCalculations.CALC_SATURATION_PR_Ew
        Return If(Pressure = eUnit.UNIT_InHG OrElse Pressure = eUnit.UNIT_PSI, Pressure, eUnit.UNIT_NONE)
      Case eCalculations.CALC_VAPOR_CONC_Dv, eCalculations.CALC_CONC_AT_SAT_Dvs
        Return If(Concentration = eUnit.UNIT_grft3, Concentration, eUnit.UNIT_NONE)
      Case eCalculations.CALC_SPEC_HUMI_Q, eCalculations.CALC_MIXING_RATIO_R
        Return If(AbsHumi = eUnit.UNIT_grlb, AbsHumi, eUnit.UNIT_NONE)
      Case Else
        Return eUnit.UNIT_NONE
    End Select
  End Function

  ''' <summary>
  ''' A value shown in Unit back in the metric unit the instrument keeps (the inverse of ToUnit);
  ''' a hysteresis is a difference and takes no offset.
  ''' </summary>
  Private Function ToMetric(ByVal Value As Single, ByVal Unit As eUnit, ByVal Difference As Boolean) As Single
    Select Case Unit
      Case eUnit.UNIT_HUMI_AW : Return Value * 100
      Case eUnit.UNIT_F : Return CSng(If(Difference, Value / 1.8, (Value - 32) / 1.8))
      Case eUnit.UNIT_InHG : Return CSng(Value * 33.8638)
      Case eUnit.UNIT_PSI : Return CSng(Value / 0.0145037)
      Case eUnit.UNIT_BTUlb : Return CSng(If(Difference, Value / 0.4299, (Value - 7.68) / 0.4299))
      Case eUnit.UNIT_grft3 : Return CSng(Value / 0.437)
      Case eUnit.UNIT_grlb : Return Value / 7
      Case Else : Return Value
    End Select
  End Function

#End Region

#Region "Alarm card"

  ''' <summary>Presses virtual key KeyNumber of the alarm card (the key is the sub-code).</summary>
  Public Function SetVirtualKey(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal KeyNumber As Integer) As eCode
    Try
      Dim Answer As BinaryProtocol.tsProtocol
      Return SendCommand(Settings, ID, Address, eCommand.SetVirtualKey, CByte(KeyNumber), Nothing, Answer, 1000)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>Sets the clock of the alarm card to now (4 bytes, seconds since 1 Jan 1980).</summary>
  Public Function WriteAlarmTime(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte) As eCode
    Try
      Dim Data(3) As Byte
      Link.PutTime(Now, Data, 0)
      Dim Answer As BinaryProtocol.tsProtocol
      Return SendCommand(Settings, ID, Address, eCommand.AlarmCardSetTime, 0, Data, Answer, 1000)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

  ''' <summary>The event memory of the alarm card, in the records of ReadFDA.</summary>
  Public Function ReadAlarmEvents(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef Events() As Command.tsFDA, ByRef UserIDs() As Command.tsUserID) As eCode
    Return ReadEvents(Settings, ID, Address, eCommand.AlarmReadEvent, Events, UserIDs)
  End Function

#End Region

#Region "Modem"

  ''' <summary>Sends one AT command to the modem and waits for an answer that holds Expected.</summary>
  Private Function ModemCommand(ByVal Settings As Protocol.tsCommSettings, ByVal Text As String, ByVal Expected As String, ByVal Timeout As Integer) As Boolean
    Dim Probe As Link = Connect(Settings, " "c, 0)
    Dim Handle As Integer = Communication.Open(Probe.PortType, Probe.PortAddress, 1000)
    If Handle <= 0 Then Return False
    Try
      Communication.Config(Handle, CStr(Probe.DeviceBaudrate))
      Dim Data() As Byte = System.Text.Encoding.ASCII.GetBytes(Text)
      Communication.Write(Handle, Data)
      Dim Deadline As Date = Now.AddMilliseconds(Timeout)
      Dim Answer As String = ""
      Do
        Answer &= Communication.ReadString(Handle, ChrW(10), Timeout)
        If Answer.Contains(Expected) Then Return True
        If Answer.Contains("ERROR") OrElse Answer.Contains("NO CARRIER") OrElse Answer.Contains("BUSY") Then Return False
      Loop While Now < Deadline
      Return False
    Finally
      Communication.Close(Handle)
    End Try
  End Function

  ''' <summary>True when a modem on the port answers "AT" with OK.</summary>
  Public Function ModemDetect(ByVal Settings As Protocol.tsCommSettings) As Boolean
    Return ModemCommand(Settings, "AT" & vbCr, "OK", 1000)
  End Function

  ''' <summary>Dials Number and waits up to a minute for CONNECT.</summary>
  Public Function ModemDial(ByVal Settings As Protocol.tsCommSettings, ByVal Number As String) As Boolean
    Return ModemCommand(Settings, "ATD" & Number & vbCr, "CONNECT", 60000)
  End Function

  ''' <summary>Leaves the data mode ("+++" after a pause) and hangs up.</summary>
  Public Function ModemDisconnect(ByVal Settings As Protocol.tsCommSettings) As Boolean
    Threading.Thread.Sleep(1000)
    ModemCommand(Settings, "+++", "OK", 2000)
    Return ModemCommand(Settings, "ATH" & vbCr, "OK", 2000)
  End Function

  ''' <summary>
  ''' Sets up the modem at the instrument for calls: factory settings, no echo, answer on the
  ''' first ring, store. Returns the number of commands the modem acknowledged, 4 when all did.
  ''' </summary>
  Public Function ModemConfig(ByVal Settings As Protocol.tsCommSettings) As Integer
    Dim Count As Integer = 0
    For Each Text As String In New String() {"AT&F", "ATE0", "ATS0=1", "AT&W"}
      If ModemCommand(Settings, Text & vbCr, "OK", 2000) Then Count += 1
    Next
    Return Count
  End Function

#End Region

#Region "Log files"

  ''' <summary>
  ''' Turns one 21-byte record of a binary log file into text: Text(0) the date, Text(1) the time,
  ''' then one value for each channel whose unit is set, in channel order. The record holds the
  ''' time in 5-second steps since 1 Jan 2000 (bytes 0-3), three Singles (4, 8, 12), a flag per
  ''' value (16-18, 3 = no value, shown as "-.-") and the CRC16 of bytes 0-18 (19-20, low byte
  ''' first). The device logs metric values; they are shown in the units of the file header.
  ''' False for a record whose CRC does not match.
  ''' </summary>
  Public Function BinaryEntryToText(ByVal Entry() As Byte, ByRef Text() As String, ByVal Unit1 As eUnit, ByVal Unit2 As eUnit, ByVal Unit3 As eUnit) As Boolean
    Try
      If Protocol.CRC16(Entry, 19) <> Entry(19) + Entry(20) * 256 Then Return False
      Dim Time As Date = New Date(2000, 1, 1).AddSeconds(BitConverter.ToUInt32(Entry, 0) * 5.0)
      Text(0) = Time.ToShortDateString
      Text(1) = Time.ToLongTimeString
      Dim Column As Integer = 2
      Dim Units() As eUnit = {Unit1, Unit2, Unit3}
      For Channel As Integer = 0 To 2
        If Units(Channel) <> eUnit.UNIT_NONE Then
          If Entry(16 + Channel) = 3 Then
            Text(Column) = "-.-"
          Else
            Text(Column) = Format(ToUnit(BitConverter.ToSingle(Entry, 4 + Channel * 4), Units(Channel)), "0.00")
          End If
          Column += 1
        End If
      Next
      Return True
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return False
    End Try
  End Function

  ''' <summary>A metric value in the given unit, with the factors of HygroLogNT.ConvertToEnglish.</summary>
  Private Function ToUnit(ByVal Value As Single, ByVal Unit As eUnit) As Double
    Select Case Unit
      Case eUnit.UNIT_HUMI_AW : Return Value / 100
      Case eUnit.UNIT_F : Return Value * 1.8 + 32
      Case eUnit.UNIT_InHG : Return Value / 33.8638
      Case eUnit.UNIT_PSI : Return Value * 0.0145037
      Case eUnit.UNIT_BTUlb : Return Value * 0.4299 + 7.68
      Case eUnit.UNIT_grft3 : Return Value * 0.437
      Case eUnit.UNIT_grlb : Return Value * 7
      Case Else : Return Value
    End Select
  End Function

#End Region

End Module

Imports System.Threading
Imports JaldaTro

''' <summary>
''' First-generation wireless loggers (unit ID "G", interface DalreFen) behind a LAN interface or
''' the USB dongle, whose local server (gp_winserv) listens on 127.0.0.1. The interfaces are hosts
''' on the network: every session goes through JaldaTro's FG2 client on port 8766, one at a time
''' under _Lock, as DalreFenFG2 does for the second generation. The monitoring thread of frmMain
''' (MonitoringDalrefen) calls ReadAllDevices and DoAutoDownload; the dialogs call AbortMonitoring
''' before they use a device.
''' </summary>
Public Class DalreFen

    ''' <summary>
    ''' Radio band of the interface in use; firmware files are named after it (433 or 915).
    ''' </summary>
    Public Enum Frequency
        Unknown
        EU433
        US915
    End Enum

    ''' <summary>
    ''' Values and settings of one logger. The alarm limits, hysteresis, calculation and pressure
    ''' are kept in the unit's settings string (GetSettings) as well, in the same order as
    ''' DalreFenFG2.DeviceInfo keeps them.
    ''' </summary>
    Public Class DeviceInfo
        ''' <summary>
        ''' Probe of the logger. CO2 loggers carry a second probe (DeviceSettings: ID "G", type 4).
        ''' </summary>
        Public Enum DeviceType
            Unknown = 0
            HC2 = 1
            PT1000 = 2
            CO2 = 4
        End Enum

        Public Property Serial As UInteger
        Public Property Typ As DeviceType
        Public Property Version As Single
        Public Property Description As String = ""
        Public Property LiveMode As Integer
        Public Property WriteProtection As Boolean
        ''' <summary>
        ''' Signal strength 0..255 of the last announcement.
        ''' </summary>
        Public Property Rssi As Integer
        ''' <summary>
        ''' Battery voltage in millivolts, 0 while unknown.
        ''' </summary>
        Public Property Battery As Integer
        ''' <summary>
        ''' Seconds the device clock is ahead of the PC clock (device time = now + TimeDeviation).
        ''' </summary>
        Public Property TimeDeviation As Integer
        ''' <summary>
        ''' Logging interval in seconds.
        ''' </summary>
        Public Property Interval As Integer = 600
        ''' <summary>
        ''' 123 means logging is stopped, 0 that it runs.
        ''' </summary>
        Public Property StopMode As Integer
        Public Property FlashSize As UInteger
        Public Property FlashUsed As UInteger
        Public Property Humi As Single = Single.NaN
        Public Property Temp As Single = Single.NaN
        Public Property CO2 As Single = Single.NaN
        Public Property TempOffset As Single
        Public Property LastSeen As Date = Date.MinValue
        Public Property InterfaceIp As String = ""
        Public Property NetId As UInteger
        Public Property Cookie As UInteger

        Public Property AlarmHumiEnable As Boolean
        Public Property AlarmHumiLo As Single
        Public Property AlarmHumiHi As Single = 100.0F
        Public Property AlarmHumiHyst As Single
        Public Property AlarmTempEnable As Boolean
        Public Property AlarmTempLo As Single
        Public Property AlarmTempHi As Single = 100.0F
        Public Property AlarmTempHyst As Single
        Public Property AlarmCalcEnable As Boolean
        Public Property AlarmCalcLo As Single
        Public Property AlarmCalcHi As Single = 100.0F
        Public Property AlarmCalcHyst As Single
        Public Property AlarmCO2Enable As Boolean
        Public Property AlarmCO2Lo As Single
        Public Property AlarmCO2Hi As Single = 100.0F
        Public Property AlarmCO2Hyst As Single
        Public Property PressureConst As Single = 1013.25F
        Public Property Calculation As Integer

        Public Property ChannelCount As Integer
        Public Property TempChannelIndex As Integer = -1
        Public Property HumiChannelIndex As Integer = -1
        Public Property CO2ChannelIndex As Integer = -1
        ''' <summary>
        ''' The parameter block last read, so that a write keeps the fields this class does not model.
        ''' </summary>
        Public Property SavedParamsBase64 As String = ""

        Public ReadOnly Property Name As String
            Get
                Return GetDeviceName(Serial)
            End Get
        End Property

        Public Sub New(ByVal ser As UInteger)
            Serial = ser
            Typ = GetDeviceType(ser)
            Description = Name
        End Sub

        ''' <summary>
        ''' A unit of the database: serial and the settings string stored with it.
        ''' </summary>
        Public Sub New(ByVal settings As String, ByVal ser As UInteger)
            Me.New(ser)
            SetSettings(settings)
        End Sub

        Public Function GetSettings() As String
            Dim sb As New System.Text.StringBuilder
            sb.Append(IIf(AlarmHumiEnable, "1", "0") & "|")
            sb.Append(AlarmHumiLo & "|")
            sb.Append(AlarmHumiHi & "|")
            sb.Append(AlarmHumiHyst & "|")
            sb.Append(IIf(AlarmTempEnable, "1", "0") & "|")
            sb.Append(AlarmTempLo & "|")
            sb.Append(AlarmTempHi & "|")
            sb.Append(AlarmTempHyst & "|")
            sb.Append(IIf(AlarmCalcEnable, "1", "0") & "|")
            sb.Append(AlarmCalcLo & "|")
            sb.Append(AlarmCalcHi & "|")
            sb.Append(AlarmCalcHyst & "|")
            sb.Append(PressureConst & "|")
            sb.Append(Calculation & "|")
            sb.Append(Description & "|")
            sb.Append(IIf(AlarmCO2Enable, "1", "0") & "|")
            sb.Append(AlarmCO2Lo & "|")
            sb.Append(AlarmCO2Hi & "|")
            sb.Append(AlarmCO2Hyst & "|")
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Reads a string of GetSettings. Fewer than 15 fields leave the defaults; the CO2 limits
        ''' need 19.
        ''' </summary>
        Public Sub SetSettings(ByVal settings As String)
            If String.IsNullOrEmpty(settings) Then Exit Sub
            Dim values() As String = settings.Split("|"c)
            If values.Length < 15 Then Exit Sub
            AlarmHumiEnable = values(0) = "1"
            AlarmHumiLo = Var.RoVal(values(1))
            AlarmHumiHi = Var.RoVal(values(2))
            AlarmHumiHyst = Var.RoVal(values(3))
            AlarmTempEnable = values(4) = "1"
            AlarmTempLo = Var.RoVal(values(5))
            AlarmTempHi = Var.RoVal(values(6))
            AlarmTempHyst = Var.RoVal(values(7))
            AlarmCalcEnable = values(8) = "1"
            AlarmCalcLo = Var.RoVal(values(9))
            AlarmCalcHi = Var.RoVal(values(10))
            AlarmCalcHyst = Var.RoVal(values(11))
            PressureConst = Var.RoVal(values(12))
            Calculation = CInt(Val(values(13)))
            Description = values(14)
            If values.Length >= 19 Then
                AlarmCO2Enable = values(15) = "1"
                AlarmCO2Lo = Var.RoVal(values(16))
                AlarmCO2Hi = Var.RoVal(values(17))
                AlarmCO2Hyst = Var.RoVal(values(18))
            End If
        End Sub

        ''' <summary>
        ''' Takes the identification answer: version, flash size and use, cookie and the offset of
        ''' the device clock. Missing fields keep their values.
        ''' </summary>
        Public Sub TakeIdentify(ByVal id As Model.IdentifyEntry)
            If id.Version.HasValue Then Version = id.Version.Value
            If id.MemMax.HasValue Then FlashSize = id.MemMax.Value
            If id.MemPos.HasValue Then FlashUsed = id.MemPos.Value
            If id.Cookie.HasValue Then Cookie = id.Cookie.Value
            If id.DeviceTime.HasValue Then TimeDeviation = CInt((id.DeviceTime.Value - Date.Now).TotalSeconds)
        End Sub

        ''' <summary>
        ''' Takes the parameter block: description, live mode, write protection, stop mode,
        ''' interval and, per channel, the alarm limits and the temperature offset.
        ''' </summary>
        Public Sub TakeParams(ByVal params As Model.DeviceParameters)
            Description = params.Description
            LiveMode = params.LiveMode
            WriteProtection = params.LoggerPin <> 0
            StopMode = params.StopMode
            ' LogPeriode2Sec counts 2-second units.
            Interval = params.LogPeriode2Sec * 2
            TempChannelIndex = -1
            HumiChannelIndex = -1
            CO2ChannelIndex = -1
            ChannelCount = params.Channels.Count
            For i As Integer = 0 To ChannelCount - 1
                Dim channel As Model.DeviceParameters.ChannelParameter = params.Channels(i)
                ' Action 5 means the alarm of the channel is on.
                If channel.IsTemp() Then
                    TempChannelIndex = i
                    TempOffset = channel.Offset
                    AlarmTempEnable = channel.Action = 5
                    AlarmTempLo = channel.AlarmLow
                    AlarmTempHi = channel.AlarmHi
                ElseIf channel.IsHumi() Then
                    HumiChannelIndex = i
                    AlarmHumiEnable = channel.Action = 5
                    AlarmHumiLo = channel.AlarmLow
                    AlarmHumiHi = channel.AlarmHi
                ElseIf channel.IsCO2() Then
                    CO2ChannelIndex = i
                    AlarmCO2Enable = channel.Action = 5
                    AlarmCO2Lo = channel.AlarmLow
                    AlarmCO2Hi = channel.AlarmHi
                End If
            Next
            SavedParamsBase64 = Convert.ToBase64String(params.GetParamBytes())
        End Sub

        ''' <summary>
        ''' Writes the modelled fields into a parameter block (the inverse of TakeParams).
        ''' </summary>
        Public Sub PutParams(ByVal params As Model.DeviceParameters)
            params.Description = Description
            params.LiveMode = CByte(LiveMode)
            params.LoggerPin = CUShort(IIf(WriteProtection, 1, 0))
            params.StopMode = CByte(StopMode)
            params.LogPeriode2Sec = CUShort(Interval \ 2)
            For i As Integer = 0 To Math.Min(ChannelCount, params.Channels.Count) - 1
                Dim channel As Model.DeviceParameters.ChannelParameter = params.Channels(i)
                If channel.IsTemp() Then
                    channel.Offset = TempOffset
                    channel.Action = CByte(IIf(AlarmTempEnable, 5, 1))
                    channel.AlarmLow = AlarmTempLo
                    channel.AlarmHi = AlarmTempHi
                ElseIf channel.IsHumi() Then
                    channel.Action = CByte(IIf(AlarmHumiEnable, 5, 1))
                    channel.AlarmLow = AlarmHumiLo
                    channel.AlarmHi = AlarmHumiHi
                ElseIf channel.IsCO2() Then
                    channel.Action = CByte(IIf(AlarmCO2Enable, 5, 1))
                    channel.AlarmLow = AlarmCO2Lo
                    channel.AlarmHi = AlarmCO2Hi
                End If
            Next
        End Sub

        ''' <summary>
        ''' Takes an announcement with live values: signal, battery and the readings of the
        ''' channels whose kind is known from the parameters. Invalid readings keep the last value.
        ''' </summary>
        Public Sub TakeHello(ByVal hello As Model.HelloLiveEntry)
            If hello.NetId.HasValue Then NetId = hello.NetId.Value
            If hello.Signal.HasValue Then Rssi = CInt(Math.Min(hello.Signal.Value, 255UI))
            ' AGE_ND is the age of the announcement in seconds; without it the logger was heard now.
            LastSeen = Date.Now.AddSeconds(-CLng(hello.AGE_ND.GetValueOrDefault))
            If hello.Voltage.HasValue Then Battery = CInt(hello.Voltage.Value * 1000)
            Dim values() As Single? = {hello.Value0, hello.Value1, hello.Value2}
            If HumiChannelIndex >= 0 AndAlso HumiChannelIndex < 3 AndAlso IsValid(values(HumiChannelIndex)) Then Humi = values(HumiChannelIndex).Value
            If TempChannelIndex >= 0 AndAlso TempChannelIndex < 3 AndAlso IsValid(values(TempChannelIndex)) Then Temp = values(TempChannelIndex).Value
            If CO2ChannelIndex >= 0 AndAlso CO2ChannelIndex < 3 AndAlso IsValid(values(CO2ChannelIndex)) Then CO2 = values(CO2ChannelIndex).Value
        End Sub

        Private Shared Function IsValid(ByVal value As Single?) As Boolean
            Return value.HasValue AndAlso Not Single.IsNaN(value.Value) AndAlso Not Single.IsInfinity(value.Value)
        End Function

        ''' <summary>
        ''' Date on which the flash is full at the current interval. Each record takes five bytes
        ''' per channel plus a five-byte time stamp.
        ''' </summary>
        Public Function CalcFlashFullTime() As Date
            Dim bytesPerRecord As Integer = Math.Max(ChannelCount, 1) * 5 + 5
            Dim flashLeft As Double = Math.Max(0.0, CDbl(FlashSize) - CDbl(FlashUsed))
            Dim seconds As Double = Math.Floor(flashLeft / bytesPerRecord) * Math.Max(Interval, 1)
            Return Date.Now.AddSeconds(Math.Min(seconds, (Date.MaxValue - Date.Now).TotalSeconds - 1))
        End Function

        ''' <summary>
        ''' The probe follows from the first two hex digits of the serial, with the same prefixes as
        ''' DalreFenFG2.DeviceInfo.GetDeviceTypeBySerial: C1/C2 humidity probe, C3..C6
        ''' temperature probe, CA/CD/CF the logger with CO2 probe.
        ''' </summary>
        Public Shared Function GetDeviceType(ByVal serial As UInteger) As DeviceType
            Dim prefix As String = Left(Format(serial, "X"), 2)
            Select Case prefix
                Case "C1", "C2"
                    Return DeviceType.HC2
                Case "C3", "C4", "C5", "C6"
                    Return DeviceType.PT1000
                Case "CA", "CD", "CF"
                    Return DeviceType.CO2
                Case Else
                    Return DeviceType.Unknown
            End Select
        End Function

        Public Shared Function GetDeviceName(ByVal serial As UInteger) As String
            Select Case GetDeviceType(serial)
                Case DeviceType.HC2
                    Return "HL-RC-B"
                Case DeviceType.PT1000
                    Return "HL-RC-T"
                Case DeviceType.CO2
                    Return "HL-RC-CO2"
                Case Else
                    Return "HL-RC-?"
            End Select
        End Function
    End Class

    ''' <summary>
    ''' One logged record of a download, as frmGplLog.GenerateData writes it. A channel the logger
    ''' lacks is NaN.
    ''' </summary>
    Public Class DateHumiTempCO2
        Public Property DateStamp As Date
        Public Property Humi As Single = Single.NaN
        Public Property Temp As Single = Single.NaN
        Public Property CO2 As Single = Single.NaN
    End Class

    ''' <summary>
    ''' A LAN interface or the USB dongle (address 127.0.0.1), as the wireless search lists it. The
    ''' stored form is "name-selected-flexgate2", e.g. "192.168.1.20-1-0".
    ''' </summary>
    Public Class InterfaceInfo
        Public Property NetName As String = ""
        Public Property Selected As Boolean
        Public Property FlexGate2 As Boolean
        Public Property IpAdress As Net.IPAddress = Net.IPAddress.None
        Public Property SubNetMask As Net.IPAddress = Net.IPAddress.Any
        Public Property GateWay As Net.IPAddress = Net.IPAddress.Any
        Public Property DNS As Net.IPAddress = Net.IPAddress.Any
        Public Property DHCP As Boolean
        Public Property MAC As String = "00-00-00-00-00-00"
        Public Property FirmwareVersion As String = ""
        Public Property ServerVersion As String = ""
        Public Property SocketPort As Integer = FG2.DEFAULT_PORT
        Public Property Status As String = ""

        Public Sub New(ByVal storedEntry As String)
            Dim parts() As String = storedEntry.Split("-"c)
            NetName = parts(0).Trim
            Selected = parts.Length < 2 OrElse parts(1) = "1"
            FlexGate2 = parts.Length > 2 AndAlso parts(2) = "1"
            IpAdress = ResolveAddress(NetName)
        End Sub

        Public Sub New(ByVal address As String, ByVal version As String)
            NetName = address
            IpAdress = ResolveAddress(address)
            FirmwareVersion = version
            Selected = True
        End Sub

        Public Sub SetMac(ByVal address As Net.NetworkInformation.PhysicalAddress)
            Dim parts As New List(Of String)
            For Each b As Byte In address.GetAddressBytes()
                parts.Add(b.ToString("X2"))
            Next
            MAC = String.Join("-", parts.ToArray())
        End Sub

        ''' <summary>
        ''' An IP address as it is, a host name through DNS; an unknown name gives IPAddress.None.
        ''' </summary>
        Private Shared Function ResolveAddress(ByVal name As String) As Net.IPAddress
            Dim ip As Net.IPAddress = Nothing
            If Net.IPAddress.TryParse(name, ip) Then Return ip
            Try
                For Each candidate As Net.IPAddress In Net.Dns.GetHostAddresses(name)
                    If candidate.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then Return candidate
                Next
            Catch ex As Exception
            End Try
            Return Net.IPAddress.None
        End Function
    End Class

    Public Const LocalServerAddress As String = "127.0.0.1"

    ''' <summary>
    ''' All sessions with the interfaces run under this lock, one at a time.
    ''' </summary>
    Private Shared _Lock As New Object
    Private Shared _AbortEvent As New ManualResetEvent(False)
    Private Shared _AbortRssi As New ManualResetEvent(False)
    Private Shared _Busy As Boolean
    Private Shared _Interfaces As New Dictionary(Of String, FG2)
    Private Shared _InterfaceNames As New List(Of String)
    Private Shared _Devices As New Dictionary(Of UInteger, DeviceInfo)
    Private Shared _RssiData As New SortedDictionary(Of UInteger, Integer)
    Private Shared _dongleDbootVersion As String = ""
    Private Shared _GPWinServ As Process

    ''' <summary>
    ''' When set, errors of the polling, which is otherwise quiet, go to the event log.
    ''' </summary>
    Public Shared DebugMode As Boolean
    Public Shared FrequencyType As Frequency = Frequency.Unknown

    Public Shared ReadOnly Property Devices As Dictionary(Of UInteger, DeviceInfo)
        Get
            Return _Devices
        End Get
    End Property

    ''' <summary>
    ''' Addresses of the interfaces in use, set by InitInterface.
    ''' </summary>
    Public Shared ReadOnly Property InterfaceNames As List(Of String)
        Get
            Return _InterfaceNames
        End Get
    End Property

    Public Shared ReadOnly Property RssiData As SortedDictionary(Of UInteger, Integer)
        Get
            Return _RssiData
        End Get
    End Property

    ''' <summary>
    ''' Boot text of the USB dongle read by DetectUsbDongle, e.g. "DBOOT V1.2 433MHz".
    ''' </summary>
    Public Shared ReadOnly Property dongleDbootVersion As String
        Get
            Return _dongleDbootVersion
        End Get
    End Property

    ''' <summary>
    ''' True while AbortMonitoring waits for the running session to end.
    ''' </summary>
    Public Shared ReadOnly Property AbortRequested As Boolean
        Get
            Return _AbortEvent.WaitOne(0)
        End Get
    End Property

    ''' <summary>
    ''' True while a session with an interface runs.
    ''' </summary>
    Public Shared Function IsBusy() As Boolean
        Return _Busy
    End Function

    ''' <summary>
    ''' Clears a busy state that a stopped thread left behind (frmMain's 15-minute check).
    ''' </summary>
    Public Shared Sub ResetBusy()
        _Busy = False
    End Sub

    ''' <summary>
    ''' Asks the running cycle to stop and waits until it has left, as DalreFenFG2.AbortMonitoring.
    ''' </summary>
    Public Shared Sub AbortMonitoring()
        _AbortEvent.Set()
        Monitor.Enter(_Lock)
        _AbortEvent.Reset()
        Monitor.Exit(_Lock)
    End Sub

    ''' <summary>
    ''' Takes the interfaces of the first generation from the stored list ("address-1-0" entries:
    ''' selected, not FlexGate2). Entries of six characters or fewer are skipped, as in
    ''' DalreFenFG2.InitInterfaces.
    ''' </summary>
    Public Shared Sub InitInterface(ByVal interfaceString As String)
        Monitor.Enter(_Lock)
        Try
            _Interfaces.Clear()
            _InterfaceNames.Clear()
            If String.IsNullOrEmpty(interfaceString) Then Exit Sub
            For Each entry As String In interfaceString.Split(New Char() {Chr(10), Chr(13), ","c, ";"c})
                If entry.Length > 6 Then
                    Dim parts() As String = entry.Split("-"c)
                    Dim address As String = parts(0).Trim
                    Dim selected As Boolean = parts.Length < 2 OrElse parts(1) = "1"
                    Dim flexGate2 As Boolean = parts.Length > 2 AndAlso parts(2) = "1"
                    If selected AndAlso Not flexGate2 AndAlso Not _Interfaces.ContainsKey(address) Then
                        _Interfaces.Add(address, New FG2(address, FG2.DEFAULT_PORT))
                        _InterfaceNames.Add(address)
                    End If
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            Monitor.Exit(_Lock)
        End Try
    End Sub

    ''' <summary>
    ''' One monitoring cycle: every interface is asked for the announcements it heard; each known
    ''' logger takes its signal, battery and live values, and a logger not yet read gets its
    ''' identification and parameters first. A cycle already running, or an abort, skips it.
    ''' </summary>
    Public Shared Sub ReadAllDevices()
        If Not Monitor.TryEnter(_Lock) Then Exit Sub
        _Busy = True
        Try
            For Each pair As KeyValuePair(Of String, FG2) In _Interfaces
                If _AbortEvent.WaitOne(0) Then Exit For
                If pair.Key = LocalServerAddress Then StartGPWinService()
                Dim interf As FG2 = pair.Value
                Try
                    If interf.Connect() Then
                        TakeFrequency(interf.InterfaceInfos)
                        Dim helloList As List(Of Model.HelloLiveEntry) = interf.ReadHelloLiveList()
                        If helloList Is Nothing Then Continue For
                        For Each hello As Model.HelloLiveEntry In helloList
                            If _AbortEvent.WaitOne(0) Then Exit For
                            If Not hello.Serial.HasValue OrElse Not _Devices.ContainsKey(hello.Serial.Value) Then Continue For
                            Dim dev As DeviceInfo = _Devices(hello.Serial.Value)
                            dev.InterfaceIp = pair.Key
                            dev.TakeHello(hello)
                            If dev.Cookie = 0 Then
                                ReadIdentifyAndParams(interf, dev)
                                dev.TakeHello(hello)
                            End If
                        Next
                    End If
                Catch ex As Exception
                    If DebugMode Then Var.Event_Logg(ex.Message, ex.StackTrace)
                Finally
                    interf.Disconnect()
                End Try
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            _Busy = False
            Monitor.Exit(_Lock)
        End Try
    End Sub

    ''' <summary>
    ''' Loggers heard by all interfaces, serial and signal strength. Each is added to Devices.
    ''' </summary>
    Public Shared Function SearchDevices() As SortedDictionary(Of UInteger, Integer)
        Dim result As New SortedDictionary(Of UInteger, Integer)
        Monitor.Enter(_Lock)
        _Busy = True
        Try
            For Each pair As KeyValuePair(Of String, FG2) In _Interfaces
                If pair.Key = LocalServerAddress Then StartGPWinService()
                Try
                    If pair.Value.Connect() Then
                        TakeFrequency(pair.Value.InterfaceInfos)
                        Dim helloList As List(Of Model.HelloEntry) = pair.Value.ReadHelloList()
                        If helloList Is Nothing Then Continue For
                        For Each hello As Model.HelloEntry In helloList
                            If Not hello.Serial.HasValue Then Continue For
                            Dim serial As UInteger = hello.Serial.Value
                            If Not _Devices.ContainsKey(serial) Then _Devices.Add(serial, New DeviceInfo(serial))
                            _Devices(serial).InterfaceIp = pair.Key
                            If hello.NetId.HasValue Then _Devices(serial).NetId = hello.NetId.Value
                            Dim signal As Integer = CInt(Math.Min(hello.Signal.GetValueOrDefault, 255UI))
                            _Devices(serial).Rssi = signal
                            ' A logger heard by several interfaces keeps the best signal.
                            If Not result.ContainsKey(serial) OrElse result(serial) < signal Then result(serial) = signal
                        Next
                    End If
                Catch ex As Exception
                    If DebugMode Then Var.Event_Logg(ex.Message, ex.StackTrace)
                Finally
                    pair.Value.Disconnect()
                End Try
            Next
        Finally
            _Busy = False
            Monitor.Exit(_Lock)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' LAN interfaces of the first generation on the local networks. The search of
    ''' JaldaTro.Discovery is repeated the given number of times; boxes that report a FlexGate2
    ''' interface type (InterfaceEntry.EInterfaceType) are left to DalreFenFG2.SearchInterfaces.
    ''' </summary>
    Public Shared Function SearchInterfaces(ByVal rounds As Integer) As List(Of InterfaceInfo)
        Dim result As New List(Of InterfaceInfo)
        Try
            For round As Integer = 1 To Math.Max(rounds, 1)
                For Each res As Discovery.DiscoveryResult In Discovery.Discover()
                    If [Enum].IsDefined(GetType(Model.InterfaceEntry.EInterfaceType), res.DeviceType) AndAlso res.DeviceType <> Model.InterfaceEntry.EInterfaceType.Unknow Then Continue For
                    Dim newIp As New InterfaceInfo(res.IP.ToString, String.Format("V{0:0.0}", res.HFVersion))
                    newIp.SetMac(res.MAC)
                    If result.Exists(Function(i) i.MAC = newIp.MAC) Then Continue For
                    newIp.ServerVersion = res.FirmwareVersion
                    newIp.SocketPort = res.Socket
                    newIp.DHCP = res.DHCP
                    newIp.SubNetMask = res.Netmask
                    newIp.GateWay = res.Gateway
                    newIp.DNS = res.DNS
                    newIp.NetName = res.IP.ToString
                    newIp.FlexGate2 = False
                    result.Add(newIp)
                Next
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Starts the local server of the first-generation USB dongle (ND\gp_winserv.exe in the INI
    ''' folder, where DalreFenFG2.CopyNetDongleFiles puts the server files) unless it runs (the one
    ''' started here is known also where its name is not, as under Mono).
    ''' </summary>
    Public Shared Sub StartGPWinService()
        Try
            If Process.GetProcessesByName("gp_winserv").Length > 0 OrElse (_GPWinServ IsNot Nothing AndAlso Not _GPWinServ.HasExited) Then Exit Sub
            Dim path As String = IO.Path.Combine(IO.Path.Combine(IniFile.StrHW4Set.sDefaultPathINI, "ND"), "gp_winserv.exe")
            If Not IO.File.Exists(path) Then Exit Sub
            _GPWinServ = Process.Start(New ProcessStartInfo() With {.FileName = path, .CreateNoWindow = True, .UseShellExecute = False, .WorkingDirectory = IO.Path.GetDirectoryName(path)})
            ' The server needs a moment before it accepts connections.
            Thread.Sleep(2000)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' True when the local dongle server answers with its interface information; its version and
    ''' band are kept in dongleDbootVersion and FrequencyType.
    ''' </summary>
    Public Shared Function DetectUsbDongle() As Boolean
        Dim info As Model.InterfaceEntry = ReadLocalInterface()
        If info Is Nothing Then Return False
        _dongleDbootVersion = String.Format(Globalization.CultureInfo.InvariantCulture, "DBOOT V{0:0.0} {1}", info.Version, IIf(info.Frequency = Model.InterfaceEntry.EInterfaceFreq.F915MHz, "915MHz", "433MHz"))
        Return True
    End Function

    ''' <summary>
    ''' True when the local dongle server answers.
    ''' </summary>
    Public Shared Function DongleEchoTest() As Boolean
        Return ReadLocalInterface() IsNot Nothing
    End Function

    Private Shared Function ReadLocalInterface() As Model.InterfaceEntry
        Monitor.Enter(_Lock)
        _Busy = True
        Dim interf As New FG2(LocalServerAddress, FG2.DEFAULT_PORT)
        Try
            If interf.Connect() Then
                Dim info As Model.InterfaceEntry = interf.ReadInterfaceInfos()
                TakeFrequency(info)
                Return info
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            interf.Disconnect()
            _Busy = False
            Monitor.Exit(_Lock)
        End Try
        Return Nothing
    End Function

    Private Shared Sub TakeFrequency(ByVal info As Model.InterfaceEntry)
        If info Is Nothing Then Exit Sub
        FrequencyType = IIf(info.Frequency = Model.InterfaceEntry.EInterfaceFreq.F915MHz, Frequency.US915, Frequency.EU433)
    End Sub

    ''' <summary>
    ''' Writes the network settings held in iface (address, mask, gateway, DHCP, name) into the LAN
    ''' interface, through the same settings file that DalreFenFG2.UpdateProBoxNetSettings writes.
    ''' The interface is reached under its MAC through a new search, as it may still answer under
    ''' its old address.
    ''' </summary>
    Public Shared Function ProgramInterface(ByVal iface As InterfaceInfo) As Boolean
        Try
            For Each res As Discovery.DiscoveryResult In Discovery.Discover()
                Dim found As New InterfaceInfo(res.IP.ToString, "")
                found.SetMac(res.MAC)
                If found.MAC = iface.MAC Then
                    Dim settings As New Discovery.DiscoveryResult With {.Name = iface.NetName, .DHCP = iface.DHCP, .IP = iface.IpAdress, .Netmask = iface.SubNetMask, .Gateway = iface.GateWay}
                    AbortMonitoring()
                    Return DalreFenFG2.UpdateProBoxNetSettings(res.IP, settings)
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reads identification and parameters of a logger. False when the logger or its interface is
    ''' unknown or does not answer.
    ''' </summary>
    Public Shared Function ReadParameter(ByVal serial As UInteger) As Boolean
        Return WithDevice(serial, Function(interf, dev) ReadIdentifyAndParams(interf, dev))
    End Function

    ''' <summary>
    ''' Writes the settings held in Devices(serial) into the logger, starting from the parameter
    ''' block last read so that the fields this class does not model are kept.
    ''' </summary>
    Public Shared Function ProgramParameter(ByVal serial As UInteger) As Boolean
        Return WithDevice(serial, Function(interf, dev)
                                      If String.IsNullOrEmpty(dev.SavedParamsBase64) Then
                                          If Not ReadIdentifyAndParams(interf, dev) Then Return False
                                      End If
                                      Dim params As New Model.DeviceParameters(Convert.FromBase64String(dev.SavedParamsBase64))
                                      dev.PutParams(params)
                                      params.Cookie = Convert.ToUInt32((Date.Now - New Date(1998, 1, 1)).TotalSeconds)
                                      If Not interf.WriteParameters(serial, dev.NetId, params) Then Return False
                                      dev.Cookie = params.Cookie
                                      ' Keeps the written block, with the settings the device now holds.
                                      dev.SavedParamsBase64 = Convert.ToBase64String(params.GetParamBytes())
                                      Return True
                                  End Function)
    End Function

    Public Shared Function UpdateTime(ByVal serial As UInteger) As Boolean
        Return WithDevice(serial, Function(interf, dev) interf.WriteDeviceTime(serial, dev.NetId, Date.Now))
    End Function

    Public Shared Function ClearFlash(ByVal serial As UInteger) As Boolean
        Return WithDevice(serial, Function(interf, dev) interf.ClearFlash(serial, dev.NetId))
    End Function

    Public Shared Function AdjustCO2(ByVal serial As UInteger, ByVal refValue As Integer) As Boolean
        Return WithDevice(serial, Function(interf, dev) interf.AdjustCO2(serial, dev.NetId, refValue))
    End Function

    ''' <summary>
    ''' Loads a firmware file into the logger. 1 on success, 0 on failure.
    ''' </summary>
    Public Shared Function UpdateProbe(ByVal serial As UInteger, ByVal fileName As String) As Integer
        Return IIf(WithDevice(serial, Function(interf, dev) interf.UpdateFirmware(serial, dev.NetId, fileName)), 1, 0)
    End Function

    ''' <summary>
    ''' Loads a firmware file into the USB dongle behind the local server. 1 on success, 0 on failure.
    ''' </summary>
    Public Shared Function UpdateDongle(ByVal fileName As String) As Integer
        Monitor.Enter(_Lock)
        _Busy = True
        Dim interf As New FG2(LocalServerAddress, FG2.DEFAULT_PORT)
        Try
            If interf.Connect() AndAlso interf.InterfaceInfos IsNot Nothing Then
                Return IIf(interf.UpdateFirmware(interf.InterfaceInfos.Serial, 0, fileName), 1, 0)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            interf.Disconnect()
            _Busy = False
            Monitor.Exit(_Lock)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Reads the logged data of a logger. Nothing when the download fails.
    ''' </summary>
    Public Shared Function DownloadData(ByVal serial As UInteger) As List(Of DateHumiTempCO2)
        Dim result As List(Of DateHumiTempCO2) = Nothing
        WithDevice(serial, Function(interf, dev)
                               Dim log As Model.LogFile = Nothing
                               If Not interf.ReadLogFile(serial, dev.NetId, log) OrElse log Is Nothing Then Return False
                               result = ConvertLog(log, dev)
                               Return True
                           End Function)
        Return result
    End Function

    ''' <summary>
    ''' Turns the decoded log into records; the channel indexes of the logger's parameters tell
    ''' which value is humidity, temperature and CO2.
    ''' </summary>
    Public Shared Function ConvertLog(ByVal log As Model.LogFile, ByVal dev As DeviceInfo) As List(Of DateHumiTempCO2)
        Dim result As New List(Of DateHumiTempCO2)
        For Each item As Model.LogItem In log.LogEntries
            Dim rec As New DateHumiTempCO2 With {.DateStamp = item.TimeStamp}
            If item.Values IsNot Nothing Then
                If dev.HumiChannelIndex >= 0 AndAlso dev.HumiChannelIndex < item.Values.Length Then rec.Humi = item.Values(dev.HumiChannelIndex)
                If dev.TempChannelIndex >= 0 AndAlso dev.TempChannelIndex < item.Values.Length Then rec.Temp = item.Values(dev.TempChannelIndex)
                If dev.CO2ChannelIndex >= 0 AndAlso dev.CO2ChannelIndex < item.Values.Length Then rec.CO2 = item.Values(dev.CO2ChannelIndex)
            End If
            result.Add(rec)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Current values of a logger for the monitoring of frmMain, which reads the units of interface
    ''' DalreFen through Cmd.ReadMeasurementData with the serial as address. Probe 0 holds humidity
    ''' (Value1), temperature (Value2) and the calculation of the logger; a CO2 logger has the CO2
    ''' value as Value1 of probe 1. A logger not heard for ten minutes gives False.
    ''' </summary>
    Public Shared Function ReadMeasurement(ByVal serial As UInteger, ByRef measurement As Command.tsMeasurement) As Boolean
        Dim dev As DeviceInfo = Nothing
        If Not _Devices.TryGetValue(serial, dev) Then Return False
        If dev.LastSeen < Date.Now.AddMinutes(-10) Then Return False
        ' The views show the battery in percent; the first generation gives only its voltage (frmGpl
        ' shows it), so its level stays unknown (NaN), as in frmFastConfLogger.
        FillMeasurement(measurement, serial, "G"c, dev.Typ, dev.Name, dev.Version, dev.Rssi, Single.NaN, dev.Description,
                        dev.Typ <> DeviceInfo.DeviceType.PT1000, dev.Humi, dev.Temp, dev.Typ = DeviceInfo.DeviceType.CO2, dev.CO2, dev.Calculation, dev.PressureConst)
        Return True
    End Function

    ''' <summary>
    ''' The same for a FlexGate2 logger (unit ID "g", interface FlexGate2) from the values that
    ''' DalreFenFG2's polling keeps; its battery is in percent. A logger read here is polled from
    ''' now on (MonitoringEnabled).
    ''' </summary>
    Public Shared Function ReadMeasurementFG2(ByVal serial As UInteger, ByRef measurement As Command.tsMeasurement) As Boolean
        Dim dev As DalreFenFG2.DeviceInfo = Nothing
        If Not DalreFenFG2.Devices.TryGetValue(serial, dev) Then Return False
        dev.MonitoringEnabled.Set()
        If dev.LastSeen < Date.Now.AddMinutes(-10) Then Return False
        FillMeasurement(measurement, serial, "g"c, dev.Type, dev.DeviceName, dev.Version, CInt(Math.Min(dev.Signal, 255UI)), dev.Battery, dev.Description,
                        dev.HumiChannelIndex >= 0, dev.Humi, dev.Temp, dev.CO2ChannelIndex >= 0, dev.CO2, dev.Calculation, dev.PressureConst)
        Return True
    End Function

    ''' <summary>
    ''' Signal in percent of the 0..255 scale.
    ''' </summary>
    Private Shared Sub FillMeasurement(ByRef measurement As Command.tsMeasurement, ByVal serial As UInteger, ByVal id As Char, ByVal type As Integer,
                                       ByVal name As String, ByVal version As Single, ByVal rssi As Integer, ByVal battery As Single, ByVal description As String,
                                       ByVal hasHumi As Boolean, ByVal humi As Single, ByVal temp As Single, ByVal hasCO2 As Boolean, ByVal co2 As Single,
                                       ByVal calculation As Integer, ByVal pressure As Single)
        Dim fahrenheit As Boolean = IniFile.StrHW4Set.bUnitTemperature = 1
        measurement.SerialNumber = serial.ToString()
        measurement.DeviceID = id
        measurement.DeviceType = type
        measurement.InstrumentName = name
        measurement.FirmwareVersion = version.ToString("0.0", Globalization.CultureInfo.InvariantCulture)
        measurement.Signal = CSng(rssi * 100.0 / 255.0)
        measurement.Battery = battery
        ' Nine probes as every measurement has (the monitoring compares them with the stored ones).
        ReDim measurement.Probe(8)
        For i As Integer = IIf(hasCO2, 2, 1) To 8
            With measurement.Probe(i)
                .Type = Command.eProbeType.NO_PROBE_CONNECTED
                .Value1 = Single.NaN : .Value2 = Single.NaN : .CalcValue = Single.NaN
                .Value1Status.Value = Command.eValueStatus.NOT_VISIBLE
                .Value2Status.Value = Command.eValueStatus.NOT_VISIBLE
                .CalcStatus.Value = Command.eValueStatus.NOT_VISIBLE
            End With
        Next
        With measurement.Probe(0)
            .ProbeId = id
            .Description = description
            .SerialNumber = serial.ToString()
            .Type = IIf(hasHumi, Command.eProbeType.HYGROCLIP, Command.eProbeType.PT100)
            .Value1 = humi
            .HumiMetric = humi
            .Value1Unit = "%" & IniFile.StrHW4Set.sUnitH
            .Value1Status.Value = MeasureStatus(humi, hasHumi)
            .TempMetric = temp
            .Value2 = IIf(fahrenheit, temp * 1.8F + 32, temp)
            .Value2Unit = IIf(fahrenheit, "°F", "°C")
            .Value2Status.Value = MeasureStatus(temp, True)
            .Calculation = calculation
            If calculation <> Command.eCalculations.CALC_NONE AndAlso hasHumi Then
                .CalcMetric = frmViewData.DoCalc(calculation, humi, temp, pressure)
                .CalcValue = frmViewData.ConvertToEnglish(calculation, .CalcMetric, fahrenheit)
                .CalcUnit = frmViewData.GetCalcUnit(calculation)
                .CalcStatus.Value = MeasureStatus(.CalcMetric, True)
            Else
                .CalcValue = Single.NaN
                .CalcStatus.Value = Command.eValueStatus.NOT_VISIBLE
            End If
        End With
        If hasCO2 Then
            With measurement.Probe(1)
                .ProbeId = id
                .Description = description
                .SerialNumber = serial.ToString()
                .Type = Command.eProbeType.GP_CO2
                .Value1 = co2
                .Value1Unit = "ppm"
                .Value1Status.Value = MeasureStatus(co2, True)
                .Value2 = Single.NaN
                .Value2Status.Value = Command.eValueStatus.NOT_VISIBLE
                .CalcValue = Single.NaN
                .CalcStatus.Value = Command.eValueStatus.NOT_VISIBLE
            End With
        End If
    End Sub

    Private Shared Function MeasureStatus(ByVal value As Single, ByVal present As Boolean) As Command.eValueStatus
        If Not present Then Return Command.eValueStatus.NOT_VISIBLE
        Return IIf(Single.IsNaN(value), Command.eValueStatus.NOT_VALID, Command.eValueStatus.VALID)
    End Function

    ''' <summary>
    ''' Same code rule as the second generation.
    ''' </summary>
    Public Shared Function CheckAccessCode(ByVal serial As UInteger, ByVal code As String) As Boolean
        Return DalreFenFG2.CheckAccessCode(serial, code)
    End Function

    ''' <summary>
    ''' Fills RssiData with the signal of every logger the interface hears, every second, until
    ''' StopReadRssi. Runs on its own thread (frmWirelessSearch).
    ''' </summary>
    Public Shared Sub ReadRssiLoop(ByVal addr As String)
        _AbortRssi.Reset()
        SyncLock _RssiData
            _RssiData.Clear()
        End SyncLock
        Do
            Monitor.Enter(_Lock)
            _Busy = True
            Dim interf As New FG2(addr, FG2.DEFAULT_PORT)
            Try
                If interf.Connect() Then
                    Dim helloList As List(Of Model.HelloEntry) = interf.ReadHelloList()
                    If helloList IsNot Nothing Then
                        SyncLock _RssiData
                            For Each hello As Model.HelloEntry In helloList
                                If hello.Serial.HasValue Then _RssiData(hello.Serial.Value) = CInt(Math.Min(hello.Signal.GetValueOrDefault, 255UI))
                            Next
                        End SyncLock
                    End If
                End If
            Catch ex As Exception
                If DebugMode Then Var.Event_Logg(ex.Message, ex.StackTrace)
            Finally
                interf.Disconnect()
                _Busy = False
                Monitor.Exit(_Lock)
            End Try
        Loop While Not _AbortRssi.WaitOne(TimeSpan.FromSeconds(1))
    End Sub

    Public Shared Sub StopReadRssi()
        _AbortRssi.Set()
    End Sub

    ''' <summary>
    ''' Automatic download of the units with ID "G" whose next download time has come: at most one
    ''' per call, as DalreFenFG2.DoAutoDownload does for "g". The file is written by frmGplLog; after
    ''' three failures in a row the slot is given up.
    ''' </summary>
    Public Shared Sub DoAutoDownload()
        Try
            If Var.INI.ReadOnlyMode Then Exit Sub
            For i As Integer = 1 To IniFile.StrUnit.Length - 1
                If IniFile.StrUnit(i).sUnitID <> "G" Then Continue For
                Dim setting As AutoDownloadSetting = IniFile.StrUnit(i).AutoDownload
                If setting Is Nothing OrElse Not setting.Enable Then Continue For
                Dim startTime As Date = New Date(2000, 1, 1).AddDays(setting.NextDownloadDate).AddHours(IniFile.StrHW4Set.AutoDownloadStartHour)
                If Date.Now <= startTime OrElse Not IniFile.StrUnit(i).bAvailable Then Continue For
                Dim serial As UInteger = CUInt(IniFile.StrUnit(i).sUnitSerialNumber)
                If Not _Devices.ContainsKey(serial) Then Continue For

                Dim fileName As String = DalreFenFG2.GetAutoDownloadFileName(i)
                Dim data As List(Of DateHumiTempCO2) = Nothing
                If ReadParameter(serial) Then data = DownloadData(serial)
                If data IsNot Nothing AndAlso frmGplLog.GenerateHeader(serial, fileName) AndAlso frmGplLog.GenerateData(serial, fileName, data) Then
                    Var.INI.WriteUserEvt(Date.Now, 315, String.Format("{0} {1}", IniFile.StrUnit(i).sUnitSerialNumber, IO.Path.GetFileName(fileName)))
                    Var.INI.WriteUserEvt(Date.Now, 314, fileName)
                    If setting.DeleteFileOnFlash AndAlso ClearFlash(serial) Then
                        Var.INI.WriteUserEvt(Date.Now, 348, IniFile.StrUnit(i).sUnitSerialNumber)
                    End If
                    If setting.CreatePDF Then
                        OnlineRecording.CreatePDF(fileName, setting.MailPDF, setting.MailAddresses, Nothing)
                    End If
                    setting.FailedCount = 0
                    DalreFenFG2.SetNextDownloadTime(i)
                Else
                    setting.FailedCount += 1
                    If setting.FailedCount >= 3 Then
                        DalreFenFG2.SetNextDownloadTime(i)
                        setting.FailedCount = 0
                    End If
                End If
                Exit For
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs work for one logger on the interface it was last heard on, under the lock. False when
    ''' the logger or its interface is unknown, the connection fails or the work fails.
    ''' </summary>
    Private Shared Function WithDevice(ByVal serial As UInteger, ByVal work As Func(Of FG2, DeviceInfo, Boolean)) As Boolean
        Monitor.Enter(_Lock)
        _Busy = True
        Dim interf As FG2 = Nothing
        Try
            If Not _Devices.ContainsKey(serial) Then Return False
            Dim dev As DeviceInfo = _Devices(serial)
            If _Interfaces.ContainsKey(dev.InterfaceIp) Then
                interf = _Interfaces(dev.InterfaceIp)
            ElseIf Not String.IsNullOrEmpty(dev.InterfaceIp) Then
                ' The unit's stored interface, before a search or poll has heard it.
                interf = New FG2(dev.InterfaceIp, FG2.DEFAULT_PORT)
            Else
                Return False
            End If
            If dev.InterfaceIp = LocalServerAddress Then StartGPWinService()
            If interf.Connect() Then
                TakeFrequency(interf.InterfaceInfos)
                Return work(interf, dev)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            If interf IsNot Nothing Then interf.Disconnect()
            _Busy = False
            Monitor.Exit(_Lock)
        End Try
        Return False
    End Function

    Private Shared Function ReadIdentifyAndParams(ByVal interf As FG2, ByVal dev As DeviceInfo) As Boolean
        Dim ident As Model.IdentifyEntry = interf.ReadIdentifyDevice(dev.Serial, dev.NetId)
        If ident Is Nothing Then Return False
        dev.TakeIdentify(ident)
        Dim params As Model.DeviceParameters = interf.ReadDeviceParameters(dev.Serial, dev.NetId)
        If params Is Nothing Then Return False
        dev.TakeParams(params)
        Return True
    End Function

End Class

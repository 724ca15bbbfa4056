' Keeps a process-wide cache of wireless measuring devices reached through network interfaces, and
' carries out every exchange with them. A nested per-device record holds identify data, decoded
' parameters, live readings and alarm settings, and round-trips part of that state through a
' pipe-delimited settings string stored in the INI unit table. Shared methods poll all configured
' interfaces, search for devices, and perform single-device actions such as reading or writing
' parameters, downloading logs, clearing flash or updating firmware; each of these actions takes
' the shared lock, connects, acts and disconnects in a Finally. A local helper server for the USB
' dongle is started, probed and shut down here, and a scheduled auto-download picks due units from
' the INI table.
Imports System.Threading
Imports JaldaTro

Public Class DalreFenFG2
    ''' <summary>
    ''' One device's cached state, keyed by serial in the shared Devices map and reused across
    ''' polls. Sentinels mark values not yet known: NaN readings, UInteger.MaxValue signal,
    ''' TimeSpan.MinValue deviation and -1 channel indices. TakeIdentify fills identify data,
    ''' TakeParams decodes a parameter block into the editable fields and keeps its raw bytes, and
    ''' PutParams writes those fields back into a block before it is programmed.
    ''' </summary>
    Public Class DeviceInfo
        ''' <summary>
        ''' Used as an on/off flag rather than for waiting: the poll tests it with WaitOne(0), which
        ''' returns at once. It starts unsignalled, so a newly registered device gets no live
        ''' updates and no identify or parameter reads in UpdateAllInterfaces until some caller sets
        ''' it.
        ''' </summary>
        Public Property MonitoringEnabled As New Threading.ManualResetEvent(False)
        'geändert 08.03.2015
        Public Property Serial As UInteger
        Public Property Type As Model.IdentifyEntry.DeviceType
        Public ReadOnly Property DeviceName As String
            Get
                ' Computed from Type on every read, so it follows the type that TakeIdentify
                ' reports rather than the one guessed from the serial.
                Return GetDeviceNameByType(Type)
            End Get
        End Property
        ''' <summary>
        ''' Cookie from the last identify read; 0 means identify has not been taken yet.
        ''' UpdateAllInterfaces and ReadParameters compare it with SavedCookie to decide whether the
        ''' cached parameter block is stale.
        ''' </summary>
        Public Property Cookie As UInteger = 0
        Public Property NetId As UShort
        Public Property Signal As UInteger
        ''' <summary>
        ''' Set during polling to now minus the age reported in the live entry; DoAutoDownload moves
        ''' it ten minutes back after a failed download.
        ''' </summary>
        Public Property LastSeen As Date
        Public Property LastMeasured As Date
        ''' <summary>
        ''' PC clock minus device clock, taken when identify is read; TimeSpan.MinValue stands for
        ''' unknown.
        ''' </summary>
        Public Property TimeDeviation As TimeSpan
        Public ReadOnly Property DeviceTime As Date
            Get
                ' Projects the device clock forward from the stored offset. Example: if identify
                ' at 12:00:00 reported 11:59:30, the deviation is 30 s, and at 12:10:00 this
                ' returns 12:09:30. Without an identify it returns Date.MinValue.
                If TimeDeviation = TimeSpan.MinValue Then
                    Return Date.MinValue
                Else
                    Return Date.Now - TimeDeviation
                End If
            End Get
        End Property

        ''' <summary>
        ''' Set only by TakeIdentify; the constructor clears it.
        ''' </summary>
        Public Property Identified As Boolean
        Public Property Version As Single
        Public Property Battery As Single
        Public Property Humi As Single
        Public Property Temp As Single
        Public Property CO2 As Single

        Public Property FlashSize As UInteger
        Public Property FlashUsed As UInteger

        ''' <summary>
        ''' Filled by TakeParams. Each index is a position in the parameter channel list and selects
        ''' Value0, Value1 or Value2 of a live entry during polling; -1 means the device has no such
        ''' channel.
        ''' </summary>
        Public Property ChannelCount As Integer
        Public Property TempChannelIndex As Integer = -1
        Public Property HumiChannelIndex As Integer = -1
        Public Property CO2ChannelIndex As Integer = -1
        'Neue Eigenschaft 28.01.2015
        Public Property LiveMode As Byte
        Public Property Description As String
        Public Property WriteProtection As Boolean
        ''' <summary>
        ''' TakeParams keeps only the low five bits, matching the five flag checks in
        ''' CalcFlashFullTime.
        ''' </summary>
        Public Property HkBits As Byte
        Public Property HkdReload As Byte
        Public Property LogginEnabled As Boolean
        ''' <summary>
        ''' Logging period as a TimeSpan; the device stores it in 2-second units, converted in
        ''' TakeParams and PutParams.
        ''' </summary>
        Public Property LogginInterval As TimeSpan

        Public Property TempOffset As Single
        Public Property InterfaceAddress As String

        ''' <summary>
        ''' Alarm settings per quantity. Enable, Lo and Hi for humidity, temperature and CO2 are
        ''' exchanged with the device's channel blocks; the Hyst values and the Calc group live only
        ''' in the settings string.
        ''' </summary>
        Public Property AlarmHumiEnable As Boolean
        Public Property AlarmHumiLo As Single
        ''' <summary>
        ''' Upper thresholds default to 100, so a fresh record has a range of 0 to 100 until
        ''' settings or parameters arrive.
        ''' </summary>
        Public Property AlarmHumiHi As Single = 100.0F
        Public Property AlarmHumiHyst As Single
        'Bugfix: 19.08.2015
        'Neu eingefügt
        Public Property AlarmTempEnable As Boolean
        Public Property AlarmTempLo As Single
        Public Property AlarmTempHi As Single = 100.0F
        Public Property AlarmTempHyst As Single
        Public Property AlarmCalcEnable As Boolean
        Public Property AlarmCalcLo As Single
        Public Property AlarmCalcHi As Single = 100.0F
        Public Property AlarmCalcHyst As Single
        'Neu eingefügt
        Public Property AlarmCO2Enable As Boolean
        Public Property AlarmCO2Lo As Single
        Public Property AlarmCO2Hi As Single = 100.0F
        Public Property AlarmCO2Hyst As Single
        'Neu eingefügt
        Public Property PressureConst As Single = 1013.25F
        Public Property Calculation As Integer
        'Neue Eigenschaften 23.06.2015
        Public Property AlarmHumi As Boolean
        Public Property AlarmTemp As Boolean
        'Neue Eigenschaften 22.10.2015
        Public Property AlarmCalc As Boolean
        Public Property AlarmCO2 As Boolean
        ''' <summary>
        ''' EnergyCounter comes from identify and the next four from the parameter block; all five
        ''' are passed unchanged to the battery-life calculation in CalcBattEmptySpan.
        ''' </summary>
        Public Property EnergyCounter As UInteger 'Identify:MemSlot
        Public Property BattTotal As UInteger 'Param:Battery_Total
        Public Property EnergyMeasure As UShort 'Param:Energy_Meas
        Public Property Sec2Sleep As UShort 'Param:Sec2_Sleep
        Public Property En3Zfp As UShort 'Param:En3_Zfp
        'Neue Eigenschaften 23.06.2016
        Public Property SavedCookie As UInteger
        Public Property SavedParamsBase64 As String
        'Geändert 08.03.2015
        Public Sub New(ser As UInteger)
            ' Seeds every reading with its unknown sentinel and guesses Type from the hex prefix
            ' of the serial; TakeIdentify later replaces the type with the one the device reports.
            ' Description starts as the type's display name, which is why TakeIdentify only fills
            ' it when empty.
            Serial = ser
            'Ab hier geändert 08.03.2015
            Battery = Single.NaN
            Signal = UInteger.MaxValue
            Humi = Single.NaN
            Temp = Single.NaN
            CO2 = Single.NaN
            TimeDeviation = TimeSpan.MinValue
            LastSeen = Date.MinValue
            Type = GetDeviceTypeBySerial(ser)
            Description = GetDeviceNameByType(Type)
            ChannelCount = 0
            'Neue Verarbeitung 04.02.2015
            Identified = False
            TempChannelIndex = -1
            HumiChannelIndex = -1
            CO2ChannelIndex = -1
            'Ab hier geändert 08.03.2015
            SavedCookie = 0
            SavedParamsBase64 = ""
        End Sub
        'Neue Methode 03.02.2015
        Public Sub New(settings As String, ser As UInteger)
            Me.New(ser)
            SetSettings(settings)
        End Sub
        'Neue Methode 03.02.2015
        Public Function GetSettings() As String
            Dim sb As New System.Text.StringBuilder
            sb.Append(IIf(AlarmHumiEnable, "1", "0") & "|")
            sb.Append(AlarmHumiLo & "|")
            sb.Append(AlarmHumiHi & "|")
            sb.Append(AlarmHumiHyst & "|")
            '15.07.2015
            sb.Append(IIf(AlarmTempEnable, "1", "0") & "|")
            sb.Append(AlarmTempLo & "|")
            sb.Append(AlarmTempHi & "|")
            sb.Append(AlarmTempHyst & "|")
            'Neu eingefügt 19.08.2015
            sb.Append(IIf(AlarmCalcEnable, "1", "0") & "|")
            sb.Append(AlarmCalcLo & "|")
            sb.Append(AlarmCalcHi & "|")
            sb.Append(AlarmCalcHyst & "|")
            '16.07.2015
            sb.Append(PressureConst & "|")
            sb.Append(Calculation & "|")
            'Geändert 08.03.2015
            sb.Append(Description & "|")
            sb.Append(IIf(AlarmCO2Enable, "1", "0") & "|")
            sb.Append(AlarmCO2Lo & "|")
            sb.Append(AlarmCO2Hi & "|")
            sb.Append(AlarmCO2Hyst & "|")
            sb.Append(SavedCookie & "|")
            sb.Append(SavedParamsBase64 & "|")
            Return sb.ToString
        End Function
        'Neue Methode 03.02.2015
        Public Sub SetSettings(settings As String)
            ' Null or empty input is ignored, as is any string with fewer than 15 fields, so
            ' older, shorter strings load as much as they contain.
            If Not String.IsNullOrEmpty(settings) Then
                Dim values() As String = settings.Split("|")
                If values.Length >= 15 Then
                    AlarmHumiEnable = values(0) = "1"
                    AlarmHumiLo = Var.RoVal(values(1))
                    AlarmHumiHi = Var.RoVal(values(2))
                    AlarmHumiHyst = Var.RoVal(values(3))
                    '15.07.2015
                    AlarmTempEnable = values(4) = "1"
                    AlarmTempLo = Var.RoVal(values(5))
                    AlarmTempHi = Var.RoVal(values(6))
                    AlarmTempHyst = Var.RoVal(values(7))
                    'Neu eingefügt 19.08.2015
                    AlarmCalcEnable = values(8) = "1"
                    AlarmCalcLo = Var.RoVal(values(9))
                    AlarmCalcHi = Var.RoVal(values(10))
                    AlarmCalcHyst = Var.RoVal(values(11))
                    '16.07.2015
                    PressureConst = Var.RoVal(values(12))
                    Calculation = Val(values(13))
                    'Geändert 08.03.2015
                    Description = values(14)
                    'Ab hier geändert 08.03.2015
                    If (values.Length >= 19) Then
                        AlarmCO2Enable = values(15) = "1"
                        AlarmCO2Lo = Var.RoVal(values(16))
                        AlarmCO2Hi = Var.RoVal(values(17))
                        AlarmCO2Hyst = Var.RoVal(values(18))
                    End If
                    ' With 21 or more fields the stored parameter block is decoded and passed to
                    ' TakeParams, which overwrites Description and the temperature, humidity and
                    ' CO2 enable, lo and hi values parsed above with those from the block.
                    ' TakeParams also sets SavedCookie to Cookie, which is still 0 on a new
                    ' record, so the stored cookie has to be assigned afterwards; swapping these
                    ' two lines would lose it.
                    If (values.Length >= 21) Then
                        TakeParams(New Model.DeviceParameters(Convert.FromBase64String(values(20))))
                        SavedCookie = Val(values(19))
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Adopts an identify record: the reported type overrides the serial-based guess, the
        ''' cookie is refreshed, flash size, flash position and the energy counter are copied, the
        ''' clock offset is recomputed, and the record is marked identified.
        ''' </summary>
        Public Sub TakeIdentify(id As Model.IdentifyEntry)
            Type = id.Type.Value
            Cookie = id.Cookie.Value
            ' Positive when the device clock lags the PC; DeviceTime subtracts it from the current
            ' time.
            TimeDeviation = Date.Now - id.DeviceTime.Value
            Version = id.Version.Value
            FlashSize = id.MemMax.Value
            FlashUsed = id.MemPos.Value
            EnergyCounter = id.EnergyCounter.GetValueOrDefault
            'Neue Verarbeitung 04.02.2015
            'Modification 03.02.2015 Begin
            If String.IsNullOrEmpty(Description) Then
                Description = GetDeviceNameByType(Type)
            End If
            Identified = True
            'Modification 03.02.2015 End
        End Sub
        ''' <summary>
        ''' Decodes a parameter block into the editable fields and records it as the cached
        ''' snapshot. Channel indices are rebuilt from scratch on every call; if several channels
        ''' report the same kind, the last one wins. Ends by copying Cookie into SavedCookie and
        ''' storing the raw bytes in Base64, so after this call the snapshot counts as current for
        ''' the cookie last read.
        ''' </summary>
        Public Sub TakeParams(params As Model.DeviceParameters)
            'Neue Verarbeitung 04.02.2015
            Description = params.Description
            LiveMode = params.LiveMode
            WriteProtection = params.LoggerPin <> 0
            ' A StopMode of &HEE reads as logging disabled and any other value as enabled;
            ' PutParams writes back 0 or &HEE.
            LogginEnabled = params.StopMode <> &HEE
            ' The device counts in 2-second units; 30 becomes 60 seconds.
            LogginInterval = New TimeSpan(0, 0, params.LogPeriode2Sec * 2)
            HkBits = params.HkBits And &H1F
            HkdReload = params.HkdReload
            'Bugfix: 12.08.2015
            'Verarbeitung für Temp-, Humi- und CO2-Kanal zugefügt
            'Geändert: 26.01.2015
            TempChannelIndex = -1
            HumiChannelIndex = -1
            CO2ChannelIndex = -1
            ChannelCount = params.Channels.Count
            For i As Integer = 0 To ChannelCount - 1
                Dim channel As Model.DeviceParameters.ChannelParameter = params.Channels(i)
                If (channel.IsTemp()) Then
                    TempChannelIndex = i
                    TempOffset = channel.Offset
                    'Neue Eigenschaft seit 28.08.2108
                    AlarmTempEnable = channel.Action = 5
                    'Neue Eigenschaften 15.07.2015
                    AlarmTempLo = channel.AlarmLow
                    AlarmTempHi = channel.AlarmHi
                ElseIf (channel.IsHumi()) Then
                    HumiChannelIndex = i
                    'Neue Eigenschaft seit 28.08.2108
                    AlarmHumiEnable = channel.Action = 5
                    'Neue Eigenschaften 15.07.2015
                    AlarmHumiLo = channel.AlarmLow
                    AlarmHumiHi = channel.AlarmHi
                ElseIf (channel.IsCO2()) Then
                    CO2ChannelIndex = i
                    'Neue Eigenschaften 15.07.2015
                    AlarmCO2Enable = channel.Action = 5
                    AlarmCO2Lo = channel.AlarmLow
                    AlarmCO2Hi = channel.AlarmHi
                End If
            Next
            'Neue Verarbeitung 06.02.2015
            BattTotal = params.Battery_Total
            EnergyMeasure = params.Energy_Meas
            Sec2Sleep = params.Sec2_Sleep
            En3Zfp = params.En3_Zfp
            'Neue Verarbeitung 23.06.2016
            SavedCookie = Cookie
            SavedParamsBase64 = Convert.ToBase64String(params.GetParamBytes())
        End Sub
        ''' <summary>
        ''' Inverse of TakeParams, writing into a block the caller supplies. It walks the first
        ''' ChannelCount channels, using the count from the last TakeParams, so the block should
        ''' have the same channel layout. Hysteresis, HkBits, HkdReload and the calculated-value
        ''' alarm are not written.
        ''' </summary>
        Public Sub PutParams(params As Model.DeviceParameters)
            params.Description = Description
            params.LiveMode = LiveMode
            ' Write protection maps to a LoggerPin of 1, otherwise 0; TakeParams treats any
            ' non-zero pin as protected.
            params.LoggerPin = IIf(WriteProtection, 1, 0)
            ' Converts seconds back to 2-second units, e.g. 60 s becomes 30.
            params.LogPeriode2Sec = LogginInterval.TotalSeconds / 2
            params.StopMode = IIf(LogginEnabled, &H0, &HEE)
            For i As Integer = 0 To ChannelCount - 1
                Dim channel As Model.DeviceParameters.ChannelParameter = params.Channels(i)
                If (channel.IsTemp()) Then
                    channel.Offset = TempOffset
                    channel.Action = IIf(AlarmTempEnable, 5, 1)
                    channel.AlarmLow = AlarmTempLo
                    channel.AlarmHi = AlarmTempHi
                ElseIf (channel.IsHumi()) Then
                    channel.Action = IIf(AlarmHumiEnable, 5, 1)
                    channel.AlarmLow = AlarmHumiLo
                    channel.AlarmHi = AlarmHumiHi
                ElseIf (channel.IsCO2()) Then
                    channel.Action = IIf(AlarmCO2Enable, 5, 1)
                    channel.AlarmLow = AlarmCO2Lo
                    channel.AlarmHi = AlarmCO2Hi
                End If
            Next
        End Sub
        'geändert seit 30.01.2015
        Public Function CalcFlashFullTime() As Date
            Dim HkdSize As Integer = ChannelCount * 5
            Dim HksSize As Integer = 5
            If (HkBits And &H1) > 0 Then HksSize += 3
            If (HkBits And &H2) > 0 Then HksSize += 3
            If (HkBits And &H4) > 0 Then HksSize += 3
            If (HkBits And &H8) > 0 Then HksSize += 3
            If (HkBits And &H10) > 0 Then HksSize += 3
            Dim BytesPerBurst As Double = (HkdSize + HksSize / HkdReload) * 1.1
            Dim FlashLeft As UInteger = FlashSize - FlashUsed
            ' Free space is clamped to 0..FlashSize before dividing.
            FlashLeft = Math.Max(0, FlashLeft)
            FlashLeft = Math.Min(FlashSize, FlashLeft)
            Dim BurstCount As Double = FlashLeft / BytesPerBurst
            Dim SecondCount As Double = BurstCount * LogginInterval.TotalSeconds
            Return Date.Now.AddSeconds(SecondCount)
        End Function
        ''' <summary>
        ''' Delegates to the shared battery-life calculation, passing the log interval in 2-second
        ''' units and the optional offset; any exception from it becomes TimeSpan.Zero.
        ''' </summary>
        Public Function CalcBattEmptySpan(Optional offset As Integer = 0) As TimeSpan
            Try
                Return Model.Tools.CalculateRemainingBatteryLife(EnergyCounter, BattTotal, EnergyMeasure, Sec2Sleep, En3Zfp, LogginInterval.TotalSeconds / 2, offset)
            Catch ex As Exception
                Return TimeSpan.Zero
            End Try
        End Function
        'Neue Funktion seit 23.01.2015
        Public Shared Function GetDeviceNameByType(type As Model.IdentifyEntry.DeviceType) As String
            Select Case type
                Case Model.IdentifyEntry.DeviceType.HLRCB
                    Return "HL-RC-B"
                Case Model.IdentifyEntry.DeviceType.HLRCT
                    Return "HL-RC-T"
                Case Model.IdentifyEntry.DeviceType.NEO_MINI_RHT,
                    Model.IdentifyEntry.DeviceType.NEO_MINI_T
                    Return "NeoCloud Mini"
                Case Model.IdentifyEntry.DeviceType.NEO_MIDI
                    Return "NeoCloud Midi"
                Case Model.IdentifyEntry.DeviceType.NEO_PROBOX
                    Return "NeoCloud ProBox"
                Case Else
                    Return "HL-RC-?"
            End Select
        End Function
        Public Shared Function GetDeviceTypeBySerial(serial As UInteger) As Model.IdentifyEntry.DeviceType
            ' Works on the serial's uppercase hexadecimal text without padding and checks its
            ' first two digits. Example: &HFB001234 formats as FB001234 and maps to NEO_MINI_RHT.
            ' A prefix not listed returns the enum value 0.
            Dim sSer As String = Format(serial, "X")
            If sSer.StartsWith("C1") Then
                Return Model.IdentifyEntry.DeviceType.HLRCB
            ElseIf sSer.StartsWith("C2") Then
                Return Model.IdentifyEntry.DeviceType.HLRCB
            ElseIf sSer.StartsWith("C3") Then
                Return Model.IdentifyEntry.DeviceType.HLRCT
            ElseIf sSer.StartsWith("C4") Then
                Return Model.IdentifyEntry.DeviceType.HLRCT
            ElseIf sSer.StartsWith("C5") Then
                Return Model.IdentifyEntry.DeviceType.HLRCT
            ElseIf sSer.StartsWith("C6") Then
                Return Model.IdentifyEntry.DeviceType.HLRCT
            ElseIf sSer.StartsWith("CA") Then
                Return Model.IdentifyEntry.DeviceType.NEO_MIDI 'Neocloud Midi
            ElseIf sSer.StartsWith("CD") Then
                Return Model.IdentifyEntry.DeviceType.NEO_MIDI 'Neocloud Midi
            ElseIf sSer.StartsWith("CF") Then
                Return Model.IdentifyEntry.DeviceType.NEO_MIDI 'Neocloud Midi
            ElseIf sSer.StartsWith("DA") Then
                Return Model.IdentifyEntry.DeviceType.NEO_PROBOX 'Neocloud ProBox
            ElseIf sSer.StartsWith("FA") Then
                Return Model.IdentifyEntry.DeviceType.NEO_MINI_T
            ElseIf sSer.StartsWith("FB") Then
                Return Model.IdentifyEntry.DeviceType.NEO_MINI_RHT
            Else
                Return 0
            End If
        End Function
    End Class
    ''' <summary>
    ''' Progress window and target file of the running auto-download; DoAutoDownload sets the file
    ''' name, UpdateDownloadProgress creates the window on the UI thread, and DoAutoDownload's
    ''' Finally closes and clears it.
    ''' </summary>
    Private Shared _AutoDownloadProgressForm As frmProgress
    Private Shared _AutoDownloadFileName As String
    ''' <summary>
    ''' Reflected polynomial for the CRC16 routine used by CheckAccessCode.
    ''' </summary>
    Private Const CC_POLY16 As UInt32 = &HA001

    ''' <summary>
    ''' Set by AbortMonitoring to make a running UpdateAllInterfaces stop at its next check; reset
    ''' again once that pass has released _Lock.
    ''' </summary>
    Private Shared _AbortEvent As New Threading.ManualResetEvent(False)
    ''' <summary>
    ''' Ends ReadRssiLoop; that loop resets it on entry.
    ''' </summary>
    Private Shared _AbortRssi As New Threading.ManualResetEvent(False)
    ''' <summary>
    ''' Held while polling, searching devices, running per-device actions, reading RSSI and updating
    ''' box net settings, so none of these talks to an interface while another does; AbortMonitoring
    ''' also enters it to wait for a running poll to finish.
    ''' </summary>
    Private Shared _Lock As New Object
    ''' <summary>
    ''' While true, UpdateAllInterfaces returns at once.
    ''' </summary>
    Private Shared _Searching As Boolean = False

    'Geändert 29.03.2015
    Private Shared _Interfaces As New Dictionary(Of String, FG2)
    ''' <summary>
    ''' Device cache keyed by serial, shared by polling, search and every per-device action; the
    ''' methods here only ever add entries.
    ''' </summary>
    Private Shared _Devices As New Dictionary(Of UInteger, DeviceInfo)

    ''' <summary>
    ''' Latest signal value per serial from ReadRssiLoop, sorted by serial; the loop writes it under
    ''' SyncLock on the dictionary itself.
    ''' </summary>
    Private Shared _RssiData As New SortedDictionary(Of UInteger, Integer)
    ''' <summary>
    ''' Interfaces keyed by the address text given to InitInterfaces; the per-device actions find a
    ''' device's interface through its InterfaceAddress in this map.
    ''' </summary>
    Public Shared ReadOnly Property Interfaces As Dictionary(Of String, FG2)
        Get
            Return _Interfaces
        End Get
    End Property
    Public Shared ReadOnly Property Devices As Dictionary(Of UInteger, DeviceInfo)
        Get
            Return _Devices
        End Get
    End Property
    Public Shared ReadOnly Property RssiData As SortedDictionary(Of UInteger, Integer)
        Get
            Return _RssiData
        End Get
    End Property
    ''' <summary>
    ''' Changing the search state also stops any running poll and the RSSI loop.
    ''' </summary>
    Public Shared Sub SetSearching(searching As Boolean)
        _Searching = searching
        AbortMonitoring()
        StopReadRssi()
    End Sub
    ''' <summary>
    ''' Signals the abort, then blocks on _Lock until whichever poll or action holds it has
    ''' finished, and only then clears the signal. Without that wait the reset could happen before
    ''' the running poll sees the signal. If a long action such as a download holds the lock, the
    ''' caller waits for it.
    ''' </summary>
    Public Shared Sub AbortMonitoring()
        _AbortEvent.Set()
        'Warte bis das Signal zurückgesetzt werden darf
        Monitor.Enter(_Lock)
        _AbortEvent.Reset()
        Monitor.Exit(_Lock)
    End Sub
    ''' <summary>
    ''' Polls each configured interface in two passes. The first pass registers unknown serials. For
    ''' monitored devices it also records address, age, signal and net id, reads identify while
    ''' either cookie is still 0, re-reads parameters when the cookie changed, and writes the
    ''' settings string into the device's INI unit. The second pass copies battery and channel
    ''' readings from the same live list. Non-local interfaces then get their clock resynchronised
    ''' when it drifts. Errors of one interface are swallowed so the others still run.
    ''' </summary>
    Public Shared Sub UpdateAllInterfaces()
        If _Searching Then Return
        ' Returns at once, without waiting, if another poll or action holds the lock, so
        ' overlapping calls are skipped rather than queued.
        If Not Monitor.TryEnter(_Lock) Then Return
        Try
            For Each pair In _Interfaces
                Dim interf As FG2
                Try
                    If _AbortEvent.WaitOne(0) Then Exit For
                    ' A local address means the USB dongle server; it is started on demand when
                    ' not running.
                    If (pair.Key = "127.0.0.1" Or pair.Key = "localhost") And _NetDongleProcess Is Nothing Then
                        StartNetDongleServer()
                    End If
                    interf = pair.Value

                    If interf.Connect() Then
                        'Baue eine Liste aller Geräte
                        'that's new in HF3
                        Dim helloList As List(Of Model.HelloLiveEntry) = interf.ReadHelloLiveList()
                        ' Without a live list this interface is skipped; Finally still disconnects
                        ' it.
                        If helloList Is Nothing Then Continue For
                        For Each hell As Model.HelloLiveEntry In helloList
                            If Not _Devices.ContainsKey(hell.Serial) Then
                                _Devices.Add(hell.Serial, New DeviceInfo(hell.Serial))
                            End If
                            'Sehe nach ob für das Gerät der Timer aktiv ist
                            If _Devices(hell.Serial).MonitoringEnabled.WaitOne(0) Then
                                If hell.AGE_ND.HasValue Then
                                    _Devices(hell.Serial).InterfaceAddress = pair.Key
                                    ' Example: an age of 45 puts LastSeen 45 seconds before now.
                                    _Devices(hell.Serial).LastSeen = Date.Now.AddSeconds(-CLng(hell.AGE_ND))
                                    _Devices(hell.Serial).Signal = hell.Signal
                                    _Devices(hell.Serial).NetId = hell.NetId
                                End If
                                'Hole Identify und Parameter falls nicht vorhanden
                                If _Devices(hell.Serial).Cookie = 0 Or _Devices(hell.Serial).SavedCookie = 0 Then
                                    ' Exit For here leaves only the device loop; the abort check
                                    ' after that loop then leaves the interface loop.
                                    If _AbortEvent.WaitOne(0) Then Exit For
                                    Dim ident As Model.IdentifyEntry = interf.ReadIdentifyDevice(hell.Serial, _Devices(hell.Serial).NetId)
                                    If (ident IsNot Nothing) Then
                                        _Devices(hell.Serial).TakeIdentify(ident)
                                        'Übernimm Identify und (bei geändertem Cookie auch Params)
                                        If _Devices(hell.Serial).Cookie <> _Devices(hell.Serial).SavedCookie Then
                                            Dim params As Model.DeviceParameters = interf.ReadDeviceParameters(hell.Serial, _Devices(hell.Serial).NetId)
                                            If params IsNot Nothing And ident IsNot Nothing Then
                                                _Devices(hell.Serial).TakeParams(params)
                                            End If
                                        End If
                                    End If
                                    'Aktualisiere Werte
                                    If _Devices(hell.Serial).Cookie <> 0 And _Devices(hell.Serial).SavedCookie <> 0 Then
                                        Dim nIndex As Integer = IniFile.GetINI_Index(hell.Serial)
                                        If nIndex <> -1 Then
                                            'einfügen am 01.07.2014 um den Einstellungen nur hier eintragen
                                            IniFile.StrUnit(nIndex).LogHc2RcSettings = _Devices(hell.Serial).GetSettings()
                                            'ende einfügen am 01.07.2014
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        ' Honours an abort raised during the first pass before any readings are
                        ' applied.
                        If _AbortEvent.WaitOne(0) Then Exit For
                        'Aktualisiere Werte aus neuen Messungen
                        For Each hell As Model.HelloLiveEntry In helloList
                            If _Devices.ContainsKey(hell.Serial) Then
                                If hell.UpdateDate IsNot Nothing Then
                                    If _Devices(hell.Serial).MonitoringEnabled.WaitOne(0) Then
                                        _Devices(hell.Serial).LastMeasured = hell.UpdateDate
                                        'Geändert 28.07.2014
                                        If hell.BatteryUsed IsNot Nothing Then
                                            ' Converts the used percentage into a remaining
                                            ' percentage, clamped and rounded to one decimal:
                                            ' 12.34 used gives 87.7, -5 gives 100, 120 gives 1, so
                                            ' the remaining value stays within 1..100.
                                            Dim devicePerc As Single = Math.Max(hell.BatteryUsed.Value, 0)
                                            devicePerc = Math.Min(devicePerc, 99)
                                            devicePerc = Math.Round(devicePerc, 1)
                                            _Devices(hell.Serial).Battery = 100 - devicePerc
                                        End If
                                        Dim iTempIndex As Integer = _Devices(hell.Serial).TempChannelIndex
                                        Dim iHumiIndex As Integer = _Devices(hell.Serial).HumiChannelIndex
                                        Dim iCO2Index As Integer = _Devices(hell.Serial).CO2ChannelIndex
                                        ' Each channel index picks Value0..Value2 of the live
                                        ' entry. An index above 2 leaves the value Nothing, which
                                        ' IsGPValueValid rejects, so the stored reading keeps its
                                        ' previous value; humidity and CO2 follow the same scheme.
                                        If iTempIndex <> -1 Then
                                            Dim fTemp As Single?
                                            If iTempIndex = 0 Then fTemp = hell.Value0
                                            If iTempIndex = 1 Then fTemp = hell.Value1
                                            If iTempIndex = 2 Then fTemp = hell.Value2
                                            If IsGPValueValid(fTemp) Then
                                                _Devices(hell.Serial).Temp = fTemp.Value
                                            End If
                                        End If
                                        If iHumiIndex <> -1 Then
                                            Dim fHumi As Single?
                                            If iHumiIndex = 0 Then fHumi = hell.Value0
                                            If iHumiIndex = 1 Then fHumi = hell.Value1
                                            If iHumiIndex = 2 Then fHumi = hell.Value2
                                            If IsGPValueValid(fHumi) Then
                                                _Devices(hell.Serial).Humi = fHumi.Value
                                            End If
                                        End If
                                        If iCO2Index <> -1 Then
                                            Dim fCO2 As Single?
                                            If iCO2Index = 0 Then fCO2 = hell.Value0
                                            If iCO2Index = 1 Then fCO2 = hell.Value1
                                            If iCO2Index = 2 Then fCO2 = hell.Value2
                                            If IsGPValueValid(fCO2) Then
                                                _Devices(hell.Serial).CO2 = fCO2.Value
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        'Gib das Fang-Interval frei
                        If pair.Key <> "127.0.0.1" And pair.Key <> "localhost" Then
                            'Hole die Zeit dieses Interfaces ab
                            If (interf.InterfaceInfos IsNot Nothing) AndAlso (interf.InterfaceInfos.InterfaceTime <> Date.MinValue) Then
                                'prüfe, ob die Zeit noch dieselbe wie die geschriebene Zeit ist
                                If Math.Abs((Date.Now - interf.InterfaceInfos.SWInterfaceTimeLive).TotalSeconds) > 60 Then
                                    'synchronisiere die Zeit
                                    If interf.WriteInterfaceTime(DateTime.Now) Then
                                        ' Clearing the stored difference records that the
                                        ' interface clock now matches the PC. The enclosing checks
                                        ' run only for non-local interfaces whose clock is known,
                                        ' and only when the live interface time is more than 60
                                        ' seconds away from the PC clock.
                                        interf.InterfaceInfos.SWInterfaceTimeDiff = TimeSpan.Zero
                                    End If
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                Finally
                    ' Disconnects even after an error; the empty Catch above keeps one failing
                    ' interface from stopping the rest.
                    If interf IsNot Nothing Then
                        interf.Disconnect()
                    End If
                End Try
            Next
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            ' Pairs with the successful TryEnter at the top.
            Monitor.Exit(_Lock)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the interface map from configuration text under the lock, so no poll sees a
    ''' half-built map. Entries are separated by line breaks, commas or semicolons and must read
    ''' address-flag-flag, with both flags 1.
    ''' </summary>
    Public Shared Sub InitInterfaces(interfaceString As String)
        Monitor.Enter(_Lock)
        Try
            _Interfaces.Clear()
            For Each sAddress As String In interfaceString.Split(New Char() {Chr(10), Chr(13), ",", ";"})
                ' Entries of six characters or fewer are skipped. Example: gate01-1-1 adds gate01;
                ' gate01-1-0 and gate01-0-1 are skipped, and gw-1-1 is skipped for its length.
                If sAddress.Length > 6 Then
                    Dim sSplit As String() = sAddress.Split(New Char() {"-"})
                    If sSplit.Length > 1 Then
                        If sSplit(1) = "1" Then
                            If sSplit.Length > 2 Then
                                If sSplit(2) = "1" Then
                                    Dim sAddress0 As String = sSplit(0)
                                    Dim newInterf As New FG2(sAddress0, FG2.DEFAULT_PORT)
                                    ' A repeated address makes Add throw; the Catch logs it, and
                                    ' the remaining entries are not added.
                                    _Interfaces.Add(sAddress0, newInterf)
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            Monitor.Exit(_Lock)
        End Try
    End Sub
    ''' <summary>
    ''' Runs network discovery and maps each found box to an InterfaceInfo with FlexGate2 and
    ''' Selected set. Does not take _Lock. On error it logs and returns the entries collected so
    ''' far.
    ''' </summary>
    Public Shared Function SearchInterfaces() As List(Of DalreFen.InterfaceInfo)
        'Einfügen am 29.07.2014
        Dim result As New List(Of DalreFen.InterfaceInfo)
        'Ende Einfügen am 29.07.2014
        Try
            Dim discoveryResults = Discovery.Discover()

            For Each res In discoveryResults
                ' Formats the version with one decimal, e.g. 3 becomes V3.0.
                Dim strHFVersion As String = String.Format("V{0:0.0}", res.HFVersion)
                Dim newIp As New DalreFen.InterfaceInfo(res.IP.ToString, strHFVersion)
                newIp.ServerVersion = res.FirmwareVersion
                newIp.SetMac(res.MAC)
                newIp.SocketPort = res.Socket
                newIp.DHCP = res.DHCP
                newIp.IpAdress = res.IP
                newIp.GateWay = res.Gateway
                newIp.SubNetMask = res.Netmask
                newIp.DNS = res.DNS
                'Einfügen am 11.08.2014
                newIp.NetName = res.Name
                'End
                newIp.FlexGate2 = True
                newIp.Selected = True
                result.Add(newIp)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
        'Einfügen am 29.07.2014
        Return result
        'Ende Einfügen am 29.07.2014
    End Function
    ''' <summary>
    ''' Reads the hello list of every interface, registering unknown serials and updating address,
    ''' signal and net id of each seen device, monitored or not. Returns the seen devices sorted by
    ''' serial; the values are the shared DeviceInfo objects from the cache.
    ''' </summary>
    Public Shared Function SearchDevices() As SortedDictionary(Of UInteger, DeviceInfo)
        Dim result As New SortedDictionary(Of UInteger, DeviceInfo)
        Monitor.Enter(_Lock)
        Try
            For Each interf As KeyValuePair(Of String, FG2) In _Interfaces
                If (interf.Key = "127.0.0.1" Or interf.Key = "localhost") And _NetDongleProcess Is Nothing Then
                    StartNetDongleServer()
                End If
                Try
                    If interf.Value.Connect() Then
                        'Baue eine Liste aller Geräte
                        Dim helloList As List(Of Model.HelloEntry) = interf.Value.ReadHelloList()
                        If helloList IsNot Nothing Then
                            For Each hell As Model.HelloEntry In helloList
                                If Not _Devices.ContainsKey(hell.Serial) Then
                                    Dim dev = New DeviceInfo(hell.Serial)
                                    _Devices.Add(hell.Serial, dev)
                                End If
                                ' A serial heard by several interfaces ends up with the values of
                                ' the last interface in the loop.
                                Devices(hell.Serial).InterfaceAddress = interf.Key
                                Devices(hell.Serial).Signal = hell.Signal
                                Devices(hell.Serial).NetId = hell.NetId
                                If Not result.ContainsKey(hell.Serial) Then
                                    result.Add(hell.Serial, _Devices(hell.Serial))
                                End If
                            Next
                        End If
                    End If
                Catch ex As Exception
                Finally
                    ' Disconnect runs whether Connect succeeded or not.
                    interf.Value.Disconnect()
                End Try
            Next
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            Monitor.Exit(_Lock)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Runs at most one due download per call. It walks the INI units whose unit id is g; the first
    ''' unit that is enabled, due, available and identified is attempted, and the loop stops after
    ''' that attempt whether it succeeds or fails. Success writes the log file, logs user events,
    ''' optionally clears flash and creates a PDF, and schedules the next run; failure counts up
    ''' and, after three failures, also moves the schedule on.
    ''' </summary>
    Public Shared Sub DoAutoDownload()
        Try
            If Var.INI.ReadOnlyMode Then Exit Sub
            ' Entry 0 of the unit table is not checked.
            For i As Integer = 1 To IniFile.StrUnit.Length - 1
                If IniFile.StrUnit(i).sUnitID = "g" Then 'rbFlexGate2_Click
                    Dim setting As AutoDownloadSetting = IniFile.StrUnit(i).AutoDownload
                    If setting IsNot Nothing Then
                        If setting.Enable Then
                            'Hole die nächste Downloadzeit
                            Dim NextDownloadDate As New Date(2000, 1, 1)
                            ' NextDownloadDate counts days from the base date; adding the
                            ' configured start hour gives the earliest start time, and nothing is
                            ' done before it.
                            NextDownloadDate = NextDownloadDate.AddDays(IniFile.StrUnit(i).AutoDownload.NextDownloadDate)
                            Dim startTime = NextDownloadDate.AddHours(IniFile.StrHW4Set.AutoDownloadStartHour)

                            'Starte den AutoDownload erst ab der geplanten Uhrzeit
                            '23.10.2015: hier geändert, weil nach Neustart des Programms sofort ein Download durchgeführt wird
                            If Date.Now > startTime Then
                                If IniFile.StrUnit(i).bAvailable = True Then
                                    Dim deviceSerial As UInteger = IniFile.StrUnit(i).sUnitSerialNumber
                                    ' Requires the device to have been found and identified by
                                    ' polling: a known net id and both cookies set.
                                    If _Devices(deviceSerial).NetId <> 0 Then
                                        If _Devices(deviceSerial).Cookie <> 0 And _Devices(deviceSerial).SavedCookie <> 0 Then
                                            ' Kept in a shared field so the progress callback can
                                            ' show the file name.
                                            _AutoDownloadFileName = GetAutoDownloadFileName(i)
                                            Dim logfile As Model.LogFile = DownloadData(deviceSerial, AddressOf UpdateDownloadProgress)
                                            ' AndAlso stops at the first failure: a missing log, a
                                            ' header failure or a data failure all lead to the
                                            ' failure branch.
                                            If logfile IsNot Nothing AndAlso frmGplLogFG2.GenerateHeader(deviceSerial, _AutoDownloadFileName) AndAlso frmGplLogFG2.GenerateData(deviceSerial, _AutoDownloadFileName, logfile) Then
                                                Var.INI.WriteUserEvt(Date.Now, 315, String.Format("{0} {1}", IniFile.StrUnit(i).sUnitSerialNumber, IO.Path.GetFileName(_AutoDownloadFileName)))
                                                Var.INI.WriteUserEvt(Date.Now, 314, _AutoDownloadFileName)
                                                ' Flash is cleared only after the file was written,
                                                ' and only when configured.
                                                If IniFile.StrUnit(i).AutoDownload.DeleteFileOnFlash AndAlso ClearFlash(deviceSerial) Then
                                                    Var.INI.WriteUserEvt(Date.Now, 348, IniFile.StrUnit(i).sUnitSerialNumber)
                                                End If
                                                If (IniFile.StrUnit(i).AutoDownload.CreatePDF) Then
                                                    OnlineRecording.CreatePDF(_AutoDownloadFileName, IniFile.StrUnit(i).AutoDownload.MailPDF, IniFile.StrUnit(i).AutoDownload.MailAddresses, Nothing)
                                                End If
                                                ' A success resets the failure counter.
                                                IniFile.StrUnit(i).AutoDownload.FailedCount = 0
                                                SetNextDownloadTime(i)
                                                Exit For
                                            Else   'Fehler Eintrag
                                                ' Failed attempts are retried on later calls until
                                                ' the third, which moves on to the next scheduled
                                                ' time.
                                                IniFile.StrUnit(i).AutoDownload.FailedCount += 1
                                                If IniFile.StrUnit(i).AutoDownload.FailedCount >= 3 Then
                                                    SetNextDownloadTime(i)
                                                    IniFile.StrUnit(i).AutoDownload.FailedCount = 0
                                                End If
                                                _Devices(deviceSerial).LastSeen = Date.Now.AddMinutes(-10)
                                                Exit For 'CW020 (31.03.2015)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As ApplicationException
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            ' The progress window belongs to the UI thread, so it is closed there through
            ' BeginInvoke, and the field is cleared inside that delegate.
            If _AutoDownloadProgressForm IsNot Nothing Then
                'geändert 01.10.2014 Begin
                frmMain.GetMainRef.BeginInvoke(Sub()
                                                   _AutoDownloadProgressForm.Close()
                                                   _AutoDownloadProgressForm = Nothing
                                               End Sub)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Joins the optional user name, the probe description or serial, and a time stamp with
    ''' underscores, then prefixes the unit's file path and adds the extension. Example: user name
    ''' Lab, probe serial 12345, day stamp and extension 0 give
    ''' &lt;FilePath&gt;\Lab_12345_&lt;yyyyMMdd&gt;.xls. Any error is logged and yields an empty
    ''' string.
    ''' </summary>
    Friend Shared Function GetAutoDownloadFileName(deviceIndex As Integer) As String
        Try
            Dim index As Integer = 0
            'Erzeuge den Dateinamen
            Dim setting As AutoDownloadSetting = IniFile.StrUnit(deviceIndex).AutoDownload
            Dim fileNameParts As New List(Of String)
            'Füge den Pfad und den Benutzerdefinierten Namen ein
            If Not String.IsNullOrEmpty(setting.UserFileName) Then
                'Geändert 04.02.2015
                fileNameParts.Add(setting.UserFileName)
            End If
            'Füge Probe-Namen bzw. Serial ein
            Select Case setting.AutoFileName
                Case AutoDownloadSetting.AutoName.ProbeDescription
                    ' Only the first probe of the unit is used; an empty description or serial is
                    ' replaced by DES or SER.
                    Dim sDes = Var.StrMyUnitDB(deviceIndex).MyData.Probe(index).Description
                    If (sDes = "") Then sDes = "DES"
                    fileNameParts.Add(sDes)
                Case AutoDownloadSetting.AutoName.ProbeSerial
                    Dim sSer = Var.StrMyUnitDB(deviceIndex).MyData.Probe(index).SerialNumber
                    If (sSer = "") Then sSer = "SER"
                    fileNameParts.Add(sSer)
            End Select
            Select Case setting.TimeStamp
                Case AutoDownloadSetting.TimeStampMode.Minute
                    fileNameParts.Add(Format(Date.Now, "yyyyMMdd_HHmm"))
                Case AutoDownloadSetting.TimeStampMode.Day
                    fileNameParts.Add(Format(Date.Now, "yyyyMMdd"))
                Case AutoDownloadSetting.TimeStampMode.Week
                    ' Week stamp: four-digit year plus two-digit week number, with weeks starting
                    ' on Monday and week 1 being the one that holds the year's first day; week 7
                    ' gives yyyy07.
                    fileNameParts.Add(Format(Date.Now, "yyyy") & Format(DatePart(DateInterval.WeekOfYear, Date.Now, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1), "00"))
                Case AutoDownloadSetting.TimeStampMode.Month
                    fileNameParts.Add(Format(Date.Now, "yyyyMM"))
            End Select
            ' Extension setting 0 means .xls; any other value means .log.
            Dim sExtension As String = IIf(setting.Extension = 0, ".xls", ".log")
            Dim fileName As String = String.Join("_", fileNameParts.ToArray)
            fileName = IniFile.StrUnit(deviceIndex).AutoDownload.FilePath & "\" & fileName & sExtension
            Return fileName
        Catch ex As Exception
            'Geändert (CW022)
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Records now as the last download, in minutes since the base date, sets the next download
    ''' day, in days since that date, and then saves the INI file. Daily moves to tomorrow, weekly
    ''' to the next Monday, monthly to the first of next month; any other interval value leaves the
    ''' next date unchanged.
    ''' </summary>
    Friend Shared Sub SetNextDownloadTime(Index As Integer)
        Try
            'Number of Days vom 01.01.2000
            Dim NumberOfDaysInt1() As Integer = {1, 7, 6, 5, 4, 3, 2}
            IniFile.StrUnit(Index).AutoDownload.LastDownloadDate = CInt(DateDiff(DateInterval.Minute, #1/1/2000#, Now))

            If (IniFile.StrUnit(Index).AutoDownload.Intervall = 0) Then
                IniFile.StrUnit(Index).AutoDownload.NextDownloadDate =
                CInt((DateDiff(DateInterval.Day, #1/1/2000#, Now) + 1))
            ElseIf (IniFile.StrUnit(Index).AutoDownload.Intervall = AutoDownloadSetting.DownloadInterval.Weekly) Then
                ' The day table is indexed by DayOfWeek, Sunday being 0: Sunday adds 1, Monday 7,
                ' Tuesday 6, down to Saturday 2, so the result is always the following Monday.
                IniFile.StrUnit(Index).AutoDownload.NextDownloadDate =
                CInt((DateDiff(DateInterval.Day, #1/1/2000#, Now) + NumberOfDaysInt1(Now.DayOfWeek)))
            ElseIf (IniFile.StrUnit(Index).AutoDownload.Intervall = AutoDownloadSetting.DownloadInterval.Monthly) Then
                ' Days left in the month plus one lands on the 1st of next month: on day 10 of a
                ' 31-day month it adds 22, reaching day 32, i.e. the 1st.
                IniFile.StrUnit(Index).AutoDownload.NextDownloadDate =
                CInt((DateDiff(DateInterval.Day, #1/1/2000#, Now) + (System.DateTime.DaysInMonth(Now.Year, Now.Month) - Now.Day + 1)))
            End If
            Var.INI.WriteIniFile()
        Catch ex As Exception
            'Geändert (CW022)
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' May be called off the UI thread; it then re-posts itself there through BeginInvoke. On the
    ''' UI thread it creates the progress window on first use, then sets the bar and pumps messages
    ''' so the window repaints during the download.
    ''' </summary>
    Private Shared Sub UpdateDownloadProgress(percent As Integer)
        Try
            If frmMain.GetMainRef.InvokeRequired Then
                frmMain.GetMainRef.BeginInvoke(Sub() UpdateDownloadProgress(percent))
            Else
                If _AutoDownloadProgressForm Is Nothing Then
                    _AutoDownloadProgressForm = New frmProgress
                    _AutoDownloadProgressForm.TopMost = True
                    _AutoDownloadProgressForm.ShowInTaskbar = False
                    _AutoDownloadProgressForm.ProgressBar1.Maximum = 100
                    _AutoDownloadProgressForm.Text = Var.INI.ReadLanguageFile("[form.AutoDownload]", "000001")
                    _AutoDownloadProgressForm.btnCancel.Visible = False
                    _AutoDownloadProgressForm.lblText.Text = IO.Path.GetFileName(_AutoDownloadFileName)
                    _AutoDownloadProgressForm.Show()
                    _AutoDownloadProgressForm.Refresh()
                    _AutoDownloadProgressForm.BringToFront()
                    Application.DoEvents()
                End If
                _AutoDownloadProgressForm.SetProgressBar(percent)
                _AutoDownloadProgressForm.Refresh()
                Application.DoEvents()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads identify and, when the device's cookie differs from the one stored with the cached
    ''' block, the parameter block as well. Returns True when identify succeeded and the parameters
    ''' are current. Returns False for an unknown device, an address not in the interface map, a
    ''' failed connect or failed reads.
    ''' </summary>
    Public Shared Function ReadParameters(serial As UInteger) As Boolean
        Monitor.Enter(_Lock)
        Dim interf As FG2 = Nothing
        Try
            If _Devices.ContainsKey(serial) AndAlso _Interfaces.ContainsKey(_Devices(serial).InterfaceAddress) Then
                interf = _Interfaces(_Devices(serial).InterfaceAddress)
                If interf.Connect() Then
                    Dim ident As Model.IdentifyEntry = interf.ReadIdentifyDevice(serial, _Devices(serial).NetId)
                    If (ident IsNot Nothing) Then
                        _Devices(serial).TakeIdentify(ident)
                        ' The same cookie means the cached parameters still match the device, so
                        ' no second read is needed.
                        If Devices(serial).Cookie = Devices(serial).SavedCookie Then
                            Return True
                        End If
                        Dim params As Model.DeviceParameters = interf.ReadDeviceParameters(serial, _Devices(serial).NetId)
                        If params IsNot Nothing And ident IsNot Nothing Then
                            _Devices(serial).TakeParams(params)
                            Return True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            If (interf IsNot Nothing) Then
                interf.Disconnect()
            End If
            Monitor.Exit(_Lock)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Writes the edited fields to the device: a parameter block is rebuilt from the cached Base64
    ''' bytes, the fields are applied with PutParams, and a new cookie is set before writing. Needs
    ''' an earlier TakeParams to have stored those bytes.
    ''' </summary>
    Public Shared Function ProgramParameters(serial As UInteger) As Boolean
        Monitor.Enter(_Lock)
        Dim interf As FG2 = Nothing
        Try
            If _Devices.ContainsKey(serial) AndAlso _Interfaces.ContainsKey(_Devices(serial).InterfaceAddress) Then
                interf = _Interfaces(_Devices(serial).InterfaceAddress)
                If interf.Connect() Then
                    Dim params As Model.DeviceParameters = New Model.DeviceParameters(Convert.FromBase64String(_Devices(serial).SavedParamsBase64))
                    ' The new cookie is the number of seconds elapsed since the fixed epoch in the
                    ' code, so a later write carries a larger cookie.
                    _Devices(serial).PutParams(params)
                    'Neues Cookie erstellen
                    params.Cookie = Convert.ToUInt32((DateTime.Now - New DateTime(1998, 1, 1)).TotalSeconds)
                    Dim result = interf.WriteParameters(serial, _Devices(serial).NetId, params)
                    If result Then
                        ' On success the cache adopts the written cookie, and TakeParams
                        ' re-derives the fields and the snapshot from the block just written, so
                        ' Cookie and SavedCookie match without re-reading the device.
                        _Devices(serial).Cookie = params.Cookie
                        _Devices(serial).TakeParams(params)
                    End If
                    Return result
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            If (interf IsNot Nothing) Then
                interf.Disconnect()
            End If
            Monitor.Exit(_Lock)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' This and the following thin actions share one pattern: hold the lock, find the device's
    ''' interface through InterfaceAddress, connect, run one command with the cached net id, and
    ''' disconnect in Finally. They return False, or Nothing, for unknown devices, missing
    ''' interfaces, failed connects and exceptions, which are logged.
    ''' </summary>
    Public Shared Function UpdateTime(serial As UInteger) As Boolean
        Monitor.Enter(_Lock)
        Dim interf As FG2 = Nothing
        Try
            If _Devices.ContainsKey(serial) AndAlso _Interfaces.ContainsKey(_Devices(serial).InterfaceAddress) Then
                interf = _Interfaces(_Devices(serial).InterfaceAddress)
                If interf.Connect() Then
                    ' Sends the PC's current time to the device.
                    Return interf.WriteDeviceTime(serial, _Devices(serial).NetId, Date.Now)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            If (interf IsNot Nothing) Then
                interf.Disconnect()
            End If
            Monitor.Exit(_Lock)
        End Try
        Return False
    End Function
    Public Shared Function ClearFlash(serial As UInteger) As Boolean
        Monitor.Enter(_Lock)
        Dim interf As FG2 = Nothing
        Try
            If _Devices.ContainsKey(serial) AndAlso _Interfaces.ContainsKey(_Devices(serial).InterfaceAddress) Then
                interf = _Interfaces(_Devices(serial).InterfaceAddress)
                If interf.Connect() Then
                    Return interf.ClearFlash(serial, _Devices(serial).NetId)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            If (interf IsNot Nothing) Then
                interf.Disconnect()
            End If
            Monitor.Exit(_Lock)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' The log comes back through the ByRef argument of ReadLogFile and is returned only when that
    ''' call reports success; the optional callback receives progress values.
    ''' </summary>
    Public Shared Function DownloadData(serial As UInteger, Optional progressCallback As Action(Of Integer) = Nothing) As Model.LogFile
        Monitor.Enter(_Lock)
        Dim interf As FG2 = Nothing
        Try
            If _Devices.ContainsKey(serial) AndAlso _Interfaces.ContainsKey(_Devices(serial).InterfaceAddress) Then
                interf = _Interfaces(_Devices(serial).InterfaceAddress)
                If interf.Connect() Then
                    Dim result As Model.LogFile = Nothing
                    If interf.ReadLogFile(serial, _Devices(serial).NetId, result, progressCallback) Then
                        Return result
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            If (interf IsNot Nothing) Then
                interf.Disconnect()
            End If
            Monitor.Exit(_Lock)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Resets the battery record on the device: the cached block gets its 16 battery bytes set to
    ''' &amp;HFF, the change time set to now and a new cookie, and is then written. On success the
    ''' cache adopts the block and shows the battery as 100.
    ''' </summary>
    Public Shared Function ChangeBattery(serial As UInteger) As Boolean
        Monitor.Enter(_Lock)
        Dim interf As FG2 = Nothing
        Try
            If _Devices.ContainsKey(serial) AndAlso _Interfaces.ContainsKey(_Devices(serial).InterfaceAddress) Then
                interf = _Interfaces(_Devices(serial).InterfaceAddress)
                If interf.Connect() Then
                    Dim params As Model.DeviceParameters = New Model.DeviceParameters(Convert.FromBase64String(_Devices(serial).SavedParamsBase64))
                    params.BatBytes = New Byte(15) {255, 255, 255, 255, 255, 255, 255, 255, 255, 255, 255, 255, 255, 255, 255, 255} '31.08.2016
                    params.LastBatteryChange = Date.Now
                    params.Cookie = Convert.ToUInt32((DateTime.Now - New DateTime(1998, 1, 1)).TotalSeconds)
                    Dim result = interf.WriteParameters(serial, _Devices(serial).NetId, params)
                    If result Then
                        _Devices(serial).Cookie = params.Cookie
                        _Devices(serial).TakeParams(params)
                        _Devices(serial).Battery = 100
                    End If
                    Return result
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            If (interf IsNot Nothing) Then
                interf.Disconnect()
            End If
            Monitor.Exit(_Lock)
        End Try
        Return False
    End Function
    Public Shared Function UpdateDeviceFirmware(serial As UInteger, fileName As String) As Boolean
        Monitor.Enter(_Lock)
        Dim interf As FG2 = Nothing
        Try
            If _Devices.ContainsKey(serial) AndAlso _Interfaces.ContainsKey(_Devices(serial).InterfaceAddress) Then
                interf = _Interfaces(_Devices(serial).InterfaceAddress)
                If interf.Connect() Then
                    Return interf.UpdateFirmware(serial, _Devices(serial).NetId, fileName)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            If (interf IsNot Nothing) Then
                interf.Disconnect()
            End If
            Monitor.Exit(_Lock)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Passes the reference value unchanged to the interface's CO2 adjustment.
    ''' </summary>
    Public Shared Function AdjustCO2(serial As UInteger, refValue As Integer) As Boolean
        Monitor.Enter(_Lock)
        Dim interf As FG2 = Nothing
        Try
            If _Devices.ContainsKey(serial) AndAlso _Interfaces.ContainsKey(_Devices(serial).InterfaceAddress) Then
                interf = _Interfaces(_Devices(serial).InterfaceAddress)
                If interf.Connect() Then
                    Return interf.AdjustCO2(serial, _Devices(serial).NetId, refValue)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            If (interf IsNot Nothing) Then
                interf.Disconnect()
            End If
            Monitor.Exit(_Lock)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Interface information read from the local dongle server by DetectUsbDongle; Nothing until a
    ''' successful read.
    ''' </summary>
    Private Shared _NetDongleInfo As Model.InterfaceEntry
    Public Shared ReadOnly Property NetDongleInfo As Model.InterfaceEntry
        Get
            Return _NetDongleInfo
        End Get
    End Property
    ''' <summary>
    ''' Handle of the dongle server started by StartNetDongleServer; ShutdownNetDongleServer clears
    ''' it. Polling and SearchDevices start the server when a local address is configured and this
    ''' is Nothing.
    ''' </summary>
    Private Shared _NetDongleProcess As Process
    ''' <summary>
    ''' Starts the NetDongle server
    ''' </summary>
    Public Shared Sub StartNetDongleServer()
        ' An instance found by process name is shut down first; the executable is then started
        ' hidden from the ND folder under the INI path, with its standard output captured.
        ShutdownNetDongleServer()
        'Ersetzt am 24.02.2015
        Dim sNetDonglePath As String = IO.Path.Combine(IniFile.StrHW4Set.sDefaultPathINI, "ND")
        sNetDonglePath = IO.Path.Combine(sNetDonglePath, "NetDongle.exe")
        _NetDongleProcess = Process.Start(New ProcessStartInfo() With {.CreateNoWindow = True, .RedirectStandardOutput = True, .FileName = sNetDonglePath, .UseShellExecute = False})
        AddHandler _NetDongleProcess.OutputDataReceived, Sub(ss, ee) _NetDongleProcessOutput &= ee.Data & Environment.NewLine
        ' The buffer is cleared after the handler is attached but before reading begins, so it
        ' holds only this process's output; FreqFromUSBDongle scans it.
        _NetDongleProcessOutput = ""
        _NetDongleProcess.BeginOutputReadLine()
    End Sub
    Private Shared _NetDongleProcessOutput As String
    ''' <summary>
    ''' True when the server is running and answers an interface-info request on the local port; the
    ''' answer is kept in NetDongleInfo. Does not take _Lock.
    ''' </summary>
    Public Shared Function DetectUsbDongle() As Boolean
        If _NetDongleProcess Is Nothing Then Return False
        Dim interf As New FG2("127.0.0.1", FG2.DEFAULT_PORT)
        If interf.Connect() Then
            _NetDongleInfo = interf.ReadInterfaceInfos()
            interf.Disconnect()
            Return _NetDongleInfo IsNot Nothing
        End If
        Return False
    End Function
    Public Enum DongleDetectResult
        NoDongleFound
        FlexGate1Dongle
        FlexGate2Dongle
    End Enum
    ''' <summary>
    ''' Determines the dongle kind by starting the server up to three times and reading its console
    ''' output. Each try waits until a setup line appears or 5 seconds have passed since start, then
    ''' stops the server. Setup OK together with the compatibility notice gives FlexGate1Dongle,
    ''' setup OK without it gives FlexGate2Dongle; otherwise it waits 500 ms and tries again.
    ''' </summary>
    Public Shared Function DetectUsbDongleType() As DongleDetectResult
        'Suche alle NetDongle.exe Instancen
        For Each netDongle In Process.GetProcessesByName("gp_winserv")
            ' Processes with the listed name are killed first, with a two-second wait after each
            ' kill.
            netDongle.Kill()
            Threading.Thread.Sleep(2000)
        Next

        ShutdownNetDongleServer()

        'Nur 3 Versuche
        For i = 0 To 2
            'Starte die NetDongle.exe Instanz
            Dim currentOutput As String = ""
            Dim sNetDonglePath As String = IO.Path.Combine(IniFile.StrHW4Set.sDefaultPathINI, "ND")
            sNetDonglePath = IO.Path.Combine(sNetDonglePath, "NetDongle.exe")
            Dim psi As New ProcessStartInfo
            psi.CreateNoWindow = True
            psi.RedirectStandardOutput = True
            psi.FileName = sNetDonglePath
            psi.UseShellExecute = False
            Dim proc As New Process
            proc.StartInfo = psi
            ' The handler appends each output line to a local buffer that the wait loop below
            ' polls.
            AddHandler proc.OutputDataReceived, Sub(ss, ee) currentOutput &= ee.Data & Environment.NewLine
            proc.Start()
            proc.BeginOutputReadLine()

            ' Polls every 100 ms; the loop ends when the output contains the setup line, OK or
            ' not, or 5 seconds after the process started.
            Do
                Threading.Thread.Sleep(100)
            Loop While (Not currentOutput.Contains("Dongle Global Setup") And (Date.Now - proc.StartTime).TotalSeconds < 5)

            'Stoppe die NetDongle.exe Instanz
            ShutdownNetDongleServer()
            If currentOutput.Contains("Dongle Global Setup OK") Then
                If currentOutput.Contains("No Interface 'FlexGate2 Dongle' found, but compatible 'Wireless Dongle'!") Then
                    'FlexGate1 gefunden
                    Return DongleDetectResult.FlexGate1Dongle
                Else
                    'FlexGate2 gefunden
                    Return DongleDetectResult.FlexGate2Dongle
                End If
            End If
            'Kurz warten für nächsten Versuch
            Threading.Thread.Sleep(500)
        Next

        Return DongleDetectResult.NoDongleFound
    End Function
    ''' <summary>
    ''' Stops only the first process found with the server's name. It asks the server to quit over
    ''' the local socket, polls every 100 ms for up to 10 seconds, and kills the process if it is
    ''' still running, ignoring errors such as the process exiting in between. The stored handle is
    ''' cleared in every case.
    ''' </summary>
    Public Shared Sub ShutdownNetDongleServer()
        'Stoppe den bestehenden Prozess falls er noch existiert
        Dim procs = Process.GetProcessesByName("NetDongle")
        If procs.Length > 0 Then
            Dim proc As Process = procs(0)
            If Not proc.HasExited Then
                'Starte die Shutdown Prozedur mit TCP/IP Socket
                Dim startTime As Date = Date.Now
                SendNetDongleShutdownSignal()
                'Warte darauf, dass das NetDongle darauf reagiert
                While Not proc.HasExited And (Date.Now - startTime).TotalSeconds < 10
                    Threading.Thread.Sleep(100)
                End While
                If Not proc.HasExited Then
                    'Ganz brutal, aber wirksam!
                    Try
                        proc.Kill()
                        'Geändert (08.03.2018)
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
        _NetDongleProcess = Nothing
    End Sub
    ''' <summary>
    ''' Connects to the local server port, sends Q followed by two line feeds, then reads until the
    ''' server closes the connection or the 5-second receive timeout throws. Every error, such as no
    ''' server listening, is swallowed.
    ''' </summary>
    Private Shared Sub SendNetDongleShutdownSignal()
        'Einfügen am 07.02.2014
        Try
            Using sock As New System.Net.Sockets.TcpClient("127.0.0.1", FG2.DEFAULT_PORT)
                Dim pushData As Byte() = System.Text.Encoding.UTF8.GetBytes(String.Format("Q{0}{0}", Chr(10)))
                sock.GetStream.Write(pushData, 0, pushData.Length)
                sock.ReceiveTimeout = 5000
                Do
                    Dim l = sock.GetStream.ReadByte()
                    If l = -1 Then Exit Do
                Loop
                sock.Close()
            End Using
        Catch ex As Exception
            Dim s As String = ex.Message
        End Try
        'Ende Einfügen am 07.02.2014
    End Sub
    ''' <summary>
    ''' Reads the band only from the output captured by StartNetDongleServer: either of the two
    ''' listed markers yields F915MHz, and anything else, including no output, yields NOTDEFINED.
    ''' </summary>
    Public Shared Function FreqFromUSBDongle() As Model.InterfaceEntry.EInterfaceFreq
        If String.IsNullOrEmpty(_NetDongleProcessOutput) Then
            Return Model.InterfaceEntry.EInterfaceFreq.NOTDEFINED
        ElseIf _NetDongleProcessOutput.Contains("DBOOT_868_915") Or _NetDongleProcessOutput.Contains("$DUSER 905MHz") Then
            Return Model.InterfaceEntry.EInterfaceFreq.F915MHz
        Else
            Return Model.InterfaceEntry.EInterfaceFreq.NOTDEFINED
        End If
    End Function
    ''' <summary>
    ''' Changes a box's network settings. It checks that the box answers an interface-info request,
    ''' reads its current net parameter block, overwrites DHCP, IP, netmask and gateway from the
    ''' given values, sets a new cookie and writes the block back. A failed connect falls through to
    ''' the end and returns False, the Function default.
    ''' </summary>
    Public Shared Function UpdateProBoxNetSettings(ipAdress As Net.IPAddress, setSettings As Discovery.DiscoveryResult) As Boolean
        Monitor.Enter(_Lock)
        Dim interf As New FG2(ipAdress.ToString(), FG2.DEFAULT_PORT)
        Try
            If (interf.Connect()) Then
                Dim info As Model.InterfaceEntry = interf.ReadInterfaceInfos()
                If info Is Nothing Then
                    Return False
                End If
                Dim params As Model.ProBoxFileParameters = interf.ReadProBoxNetParameters()
                If params Is Nothing Then
                    Return False
                End If
                params.DHCP = setSettings.DHCP
                params.IP = setSettings.IP
                params.Netmask = setSettings.Netmask
                params.Gateway = setSettings.Gateway
                params.Cookie = Convert.ToUInt32((DateTime.Now - New DateTime(1998, 1, 1)).TotalSeconds)
                'Geändert 21.12.2015
                Return interf.WriteProBoxNetParameters(params)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
            Return False
        Finally
            interf.Disconnect()
            Monitor.Exit(_Lock)
        End Try
    End Function
    ''' <summary>
    ''' Copies the bundled ND folder from the program folder into the INI path and points the
    ''' decoder at that copy, so StartNetDongleServer and DetectUsbDongleType find the executable
    ''' there.
    ''' </summary>
    Public Shared Sub CopyNetDongleFiles()
        'Ersetze am 01.02.2015
        Dim netDonglePath As String = IO.Path.Combine(IniFile.StrHW4Set.sDefaultPathINI, "ND")
        DirectoryCopy(IO.Path.Combine(Application.StartupPath, "ND"), netDonglePath)
        Model.Decode.DecoderPath = netDonglePath
        Model.Decode.DecoderExecutable = "decoder3.exe"
    End Sub
    ''' <summary>
    ''' Copies files and then subfolders recursively, overwriting existing targets and creating
    ''' missing folders; files that fail to copy are skipped silently.
    ''' </summary>
    Private Shared Sub DirectoryCopy(source As String, target As String)
        Dim dirInfo As New IO.DirectoryInfo(source)
        'Stelle sicher, dass der Zielpfad existiert
        If Not IO.Directory.Exists(target) Then
            IO.Directory.CreateDirectory(target)
        End If
        'Kopiere alle Dateien an die Stelle
        For Each file In dirInfo.GetFiles()
            Dim targetFileName As String = IO.Path.Combine(target, file.Name)
            Try
                ' A file is not copied onto itself (INI folder = program folder), which Mono empties.
                If file.FullName <> IO.Path.GetFullPath(targetFileName) Then file.CopyTo(targetFileName, True)
            Catch ex As Exception
                'Überspringe die gesperrten Dateien
            End Try
        Next
        'Wiederhole den Vorgang rekursiv für alle Unterordner
        For Each sourceSubDir In dirInfo.GetDirectories()
            Dim targetSubDir As String = IO.Path.Combine(target, sourceSubDir.Name)
            DirectoryCopy(sourceSubDir.FullName, targetSubDir)
        Next
    End Sub
    ''' <summary>
    ''' Blocks its caller. It resets the stop signal, then about once a second takes _Lock, reads
    ''' the hello list from the given address and stores each serial's signal, until StopReadRssi
    ''' sets the signal. WaitOne with a one-second timeout serves as the pause and returns at once
    ''' when stopped.
    ''' </summary>
    Public Shared Sub ReadRssiLoop(addr As String)
        _AbortRssi.Reset()
        Do
            Monitor.Enter(_Lock)
            Dim interf As New FG2(addr, FG2.DEFAULT_PORT)
            Try
                If interf.Connect() Then
                    Dim helloList As List(Of Model.HelloEntry) = interf.ReadHelloList()
                    ' Entries are added and updated under a lock on the dictionary itself, which
                    ' is separate from _Lock.
                    SyncLock _RssiData
                        For Each hell As Model.HelloEntry In helloList
                            If Not _RssiData.ContainsKey(hell.Serial) Then
                                _RssiData.Add(hell.Serial, 0)
                            End If
                            _RssiData(hell.Serial) = hell.Signal
                        Next
                    End SyncLock
                End If
            Catch ex As Exception
                Var.Event_Logg(ex)
            Finally
                interf.Disconnect()
                Monitor.Exit(_Lock)
            End Try
        Loop While Not _AbortRssi.WaitOne(TimeSpan.FromSeconds(1))
    End Sub
    Public Shared Sub StopReadRssi()
        _AbortRssi.Set()
    End Sub
    ''' <summary>
    ''' Bitwise CRC-16 over the first len bytes: start value &amp;HFFFF, each byte XORed into the
    ''' low end, then eight right shifts with the polynomial XORed in whenever the bit shifted out
    ''' was 1, and no final XOR.
    ''' </summary>
    Private Shared Function CRC16(ByVal pb As Byte(), len As Integer) As UInt32
        Dim uTmp As UInt32 = &HFFFF
        Dim uPos As Integer = 0
        Do While uPos < len
            uTmp = uTmp Xor pb(uPos)
            For nBit As Integer = 0 To 7
                If (uTmp And &H1) = &H1 Then
                    uTmp = uTmp >> 1
                    uTmp = uTmp Xor CC_POLY16
                Else
                    uTmp = uTmp >> 1
                End If
            Next
            uPos += 1
        Loop
        Return uTmp
    End Function
    ''' <summary>
    ''' Checks a hex access code against the CRC of the serial's lower three bytes, most significant
    ''' first. Example: serial &amp;HC1234567 gives bytes &amp;H23, &amp;H45, &amp;H67, and the top
    ''' byte is ignored. Codes longer than six characters are cut to six, so ABCDEF12 is read as
    ''' &amp;HABCDEF. Non-hex text or Nothing throws inside the Try and yields False.
    ''' </summary>
    Public Shared Function CheckAccessCode(serial As UInteger, code As String) As Boolean
        Try
            Dim ac_arr As Byte() = New Byte(2) {}
            ac_arr(0) = CByte((serial >> 16) And &HFF)
            ac_arr(1) = CByte((serial >> 8) And &HFF)
            ac_arr(2) = CByte(serial And &HFF)
            Dim computedCrc = CRC16(ac_arr, 3)
            If code.Length > 6 Then code = code.Substring(0, 6)
            Dim providedCrc = Convert.ToUInt32(code, 16)
            Return providedCrc = computedCrc
        Catch ex As Exception
            'Geändert (CW022)
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' A reading counts as valid only when it is present, not NaN, finite, and its most significant
    ''' byte is not &amp;HFD.
    ''' </summary>
    Private Shared Function IsGPValueValid(gpval As Single?) As Boolean
        If gpval.HasValue Then
            'Geändert 11.04.2014
            Dim content As Single = CSng(gpval)
            If Single.IsNaN(content) Then Return False
            If Single.IsInfinity(content) Then Return False
            ' BitConverter returns bytes in machine order; on little-endian machines index 3 is
            ' the high byte, holding the sign and the top exponent bits.
            Dim bytes As Byte() = BitConverter.GetBytes(content)
            If bytes(3) = &HFD Then Return False
            Return True
        Else
            Return False
        End If
    End Function
End Class

''' <summary>
''' The alarm engine. After each measurement the monitoring loop hands the measured data of a
''' device to Check/CheckAvailable; the schema that the device is allocated to says which alarms
''' (device alarms, user alarms with own limits) count, with which priority, time profile and
''' event profile. A reported alarm is written to the alarm file, raises NewAlarm and runs the
''' actions of its event profile (mail/SMS, sound, printout, program, relays); its end is written
''' to the file too. The first schema (ID 0) holds the alarms of HW4 itself: software error,
''' storage path error, run control, test alarm and debug messages.
''' </summary>
Partial Public Class Alarm

#Region "Types"
    ''' <summary>
    ''' Same numbers as the priorities of the options page: HIGH is 4.
    ''' </summary>
    Public Enum eAlarmLevel
        NO_LEVEL = 0
        LOW = 1
        MEDIUM = 2
        HIGH = 4
    End Enum

    ''' <summary>
    ''' Kind of an alarm; the values are the alarm IDs of the schema lines (user alarms: 101 and
    ''' up, all as User).
    ''' </summary>
    Public Enum AlarmType
        Software = 1
        Path = 2
        RunControl = 3
        AWEnd = 4
        Communication = 11
        Measure = 12
        Battery = 13
        PowerSupply = 14
        SensorError = 15
        Simulator = 16
        FlashCard = 17
        Debug = 79
        Test = 80
        User = 100
    End Enum

    ''' <summary>
    ''' One alarm whose condition holds: reported once its time profile lets it, ended when the
    ''' condition is gone.
    ''' </summary>
    Private Class ActiveAlarm
        Public Entry As AlarmFileEntry
        Public SchemaLine As AlarmEntry
        Public FirstSeen As Date
        Public Count As Integer
        Public Reported As Boolean
        Public LastReport As Date
        Public Repeats As Integer
        Public Seen As Boolean
    End Class
#End Region

#Region "Declarations"
    Public Event NewAlarm(ByVal sender As Object, ByVal args As NewAlarmEventArgs)
    Public Event ReadProbeSerialNumber(ByVal ID As Char, ByVal Serial As String)

    Private m_Settings As AlarmSettings
    Private ReadOnly m_Lock As New Object
    Private ReadOnly m_Active As New Dictionary(Of String, ActiveAlarm)
    Private ReadOnly m_RunControl As New Dictionary(Of String, Date)
    Private ReadOnly m_ProbeSerials As New Dictionary(Of String, String())
    Private m_LastTestAlarm As Date = Now
    Private m_LastArchive As Date = Date.MinValue
    Private Shared ReadOnly RelaisLock As New Object
    ' Events and alarm actions wait here until the lock is released: handlers may Invoke the UI
    ' thread, which itself calls into the engine.
    Private ReadOnly m_Pending As New Queue(Of Action)
#End Region

#Region "Constructor, settings"
    Public Sub New(ByVal settings As AlarmSettings)
        m_Settings = settings
    End Sub

    Public Property Settings As AlarmSettings
        Get
            Return m_Settings
        End Get
        Set(ByVal value As AlarmSettings)
            m_Settings = value
        End Set
    End Property

    ''' <summary>
    ''' One schema, the HW4 schema (ID 0) for the alarms of HW4 itself, and the "-" time and event
    ''' profiles (ID 0) that schema lines without a profile point to.
    ''' </summary>
    Public Shared Function CreateDefaultAlarmSettings() As AlarmSettings
        Dim s As New AlarmSettings
        Dim hw4 As New AlarmSchema("HW4", 0)
        hw4.Alarms.Add(New AlarmEntry With {.EntryID = 1, .AlarmID = AlarmType.Software, .AlarmPriority = eAlarmLevel.HIGH})
        hw4.Alarms.Add(New AlarmEntry With {.EntryID = 2, .AlarmID = AlarmType.Path, .AlarmPriority = eAlarmLevel.HIGH})
        hw4.Alarms.Add(New AlarmEntry With {.EntryID = 3, .AlarmID = AlarmType.RunControl, .AlarmPriority = eAlarmLevel.HIGH})
        s.AlarmSchemas.Add(hw4)
        s.TimeProfiles.Add(New TimeProfil("-", 0))
        s.EventProfiles.Add(New EventProfil("-", 0))
        Return s
    End Function

    ''' <summary>
    ''' Whether an alarm of this kind shows the "+n Alarm" notice, as set on the options page.
    ''' </summary>
    Public Function NeedsNotification(ByVal type As AlarmType) As Boolean
        Select Case type
            Case AlarmType.Measure, AlarmType.User, AlarmType.AWEnd : Return m_Settings.ShowMeasureAlarmNotifications
            Case AlarmType.Communication : Return m_Settings.ShowCommunicationAlarmNotifications
            Case AlarmType.Battery : Return m_Settings.ShowBatteryAlarmNotifications
            Case AlarmType.PowerSupply : Return m_Settings.ShowPowerSupplyAlarmNotifications
            Case AlarmType.SensorError : Return m_Settings.ShowSensorErrorAlarmNotifications
            Case AlarmType.Simulator : Return m_Settings.ShowSimulatorAlarmNotifications
            Case AlarmType.FlashCard : Return m_Settings.ShowFlashCardAlarmNotifications
            Case AlarmType.Test : Return m_Settings.ShowTestAlarmNotifications
            Case AlarmType.RunControl : Return m_Settings.ShowRunControlAlarmNotifications
            Case AlarmType.Path : Return m_Settings.ShowPathAlarmNotifications
            Case AlarmType.Software : Return m_Settings.ShowSoftwareAlarmNotifications
        End Select
        Return False
    End Function
#End Region

#Region "Levels for charts and OPC"
    ''' <summary>
    ''' The limits that the user alarms of a schema set for value valueNr (0 humidity, 1
    ''' temperature, 2 calculation) of probe probeIdx, by priority; several alarms of one
    ''' priority are narrowed to one band.
    ''' </summary>
    Public Function GetUserAlarmLevels(ByVal schemaID As Integer, ByVal probeIdx As Integer, ByVal valueNr As Integer) As Dictionary(Of eAlarmLevel, AlarmPairValue)
        Dim result As New Dictionary(Of eAlarmLevel, AlarmPairValue)
        Dim schema As AlarmSchema = FindDeviceSchema(schemaID)
        If schema Is Nothing Then Return result
        For Each line As AlarmEntry In schema.Alarms
            If line.AlarmID <= AlarmType.User OrElse line.AlarmPriority <= 0 Then Continue For
            Dim ua As UserAlarm = m_Settings.UserAlarms.Find(Function(u) u.ID = line.AlarmID)
            If ua Is Nothing OrElse probeIdx < 0 OrElse ua.ProbeAlarms.Count <= probeIdx Then Continue For
            Dim low, high, hyst As Single
            If ua.ProbeAlarms(probeIdx).GetLimits(valueNr, low, high, hyst) Then
                Dim level As eAlarmLevel = CType(line.AlarmPriority, eAlarmLevel)
                If result.ContainsKey(level) Then
                    result(level).Combine(low, high)
                Else
                    result.Add(level, New AlarmPairValue(low, high))
                End If
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' The highest priority under which the schema lists the measure alarms of the device itself.
    ''' </summary>
    Public Function GetDeviceMeasureAlarm(ByVal schemaID As Integer) As eAlarmLevel
        Dim level As eAlarmLevel = eAlarmLevel.NO_LEVEL
        Dim schema As AlarmSchema = FindDeviceSchema(schemaID)
        If schema Is Nothing Then Return level
        For Each line As AlarmEntry In schema.Alarms
            If line.AlarmID = AlarmType.Measure AndAlso line.AlarmPriority > level Then level = CType(line.AlarmPriority, eAlarmLevel)
        Next
        Return level
    End Function
#End Region

#Region "Device alarms"
    ''' <summary>
    ''' Evaluates one measurement of a device against its schema and sets the alert status of the
    ''' values that are in a reported alarm (tree colours, charts, OPC).
    ''' </summary>
    Public Sub Check(ByRef data As Command.tsMeasurement, ByVal schemaID As Integer)
        Try
            SyncLock m_Lock
                ResetRunControl(data.SerialNumber)
                CheckProbeSerials(data)
                Dim prefix As String = DevicePrefix(data)
                For Each a As ActiveAlarm In m_Active.Values
                    a.Seen = False
                Next

                Dim schema As AlarmSchema = FindDeviceSchema(schemaID)
                If schema IsNot Nothing Then
                    For Each line As AlarmEntry In schema.Alarms
                        If line.AlarmPriority <= 0 Then Continue For
                        Dim level As eAlarmLevel = CType(line.AlarmPriority, eAlarmLevel)
                        Select Case line.AlarmID
                            Case AlarmType.Measure
                                CheckDeviceMeasureAlarms(data, schema, line, level)
                            Case AlarmType.Battery
                                If DeviceAlarm(data, schema, line, data.Alert.DeviceLowBattAlert, AlarmType.Battery, "$212Batterie Fehler") Then data.Alert.LowBattAlertStatus.Update(level, True)
                            Case AlarmType.PowerSupply
                                If DeviceAlarm(data, schema, line, data.Alert.DevicePowerSupplyAlert, AlarmType.PowerSupply, "$213Netzteil Fehler") Then data.Alert.PowerSupplyAlertStatus.Update(level, True)
                            Case AlarmType.FlashCard
                                If DeviceAlarm(data, schema, line, data.Alert.DeviceFlashAlert, AlarmType.FlashCard, "$216Compact Flash Fehler") Then data.Alert.FlashAlertStatus.Update(level, True)
                            Case AlarmType.SensorError
                                Dim sensor As Boolean = data.Alert.DeviceSensorQuality
                                If data.Probe IsNot Nothing Then sensor = sensor Or Array.Exists(data.Probe, Function(p) p.SensorQualityAlarm)
                                If DeviceAlarm(data, schema, line, sensor, AlarmType.SensorError, "$214Sensor Fehler") Then data.Alert.SensorQualityAlertStatus.Update(level, True)
                            Case AlarmType.Simulator
                                Dim humi As Boolean = data.Alert.DeviceHumiSimulator
                                Dim temp As Boolean = data.Alert.DeviceTempSimulator
                                If data.Probe IsNot Nothing Then
                                    humi = humi Or Array.Exists(data.Probe, Function(p) p.HumiSimulator)
                                    temp = temp Or Array.Exists(data.Probe, Function(p) p.TempSimulator)
                                End If
                                If DeviceAlarm(data, schema, line, humi Or temp, AlarmType.Simulator, "$215Simulator Alarm") Then
                                    data.Alert.HumiSimulatorAlertStatus.Update(level, humi)
                                    data.Alert.TempSimulatorAlertStatus.Update(level, temp)
                                End If
                            Case Is > AlarmType.User
                                CheckUserAlarm(data, schema, line, level)
                        End Select
                    Next
                End If

                ' Alarms of this device that no line of its schema holds any more have ended.
                For Each key As String In New List(Of String)(m_Active.Keys)
                    Dim a As ActiveAlarm = m_Active(key)
                    If key.StartsWith(prefix) AndAlso Not a.Seen AndAlso a.Entry.Type <> AlarmType.Communication Then EndAlarm(key)
                Next
            End SyncLock
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Flush()
    End Sub

    ''' <summary>
    ''' Communication alarm of a device that did not answer.
    ''' </summary>
    Public Sub CheckAvailable(ByRef data As Command.tsMeasurement, ByVal available As Boolean, ByVal schemaID As Integer)
        Try
            SyncLock m_Lock
                data.Alert.CommunicationAlertStatus = New Command.tsAlarmValueStatus
                Dim schema As AlarmSchema = FindDeviceSchema(schemaID)
                If schema Is Nothing Then
                    EndAlarms(DevicePrefix(data), AlarmType.Communication)
                    Exit Sub
                End If
                For Each line As AlarmEntry In schema.Alarms
                    If line.AlarmID <> AlarmType.Communication OrElse line.AlarmPriority <= 0 Then Continue For
                    If DeviceAlarm(data, schema, line, Not available, AlarmType.Communication, "$210Kommunikationsfehler") Then
                        data.Alert.CommunicationAlertStatus.Update(CType(line.AlarmPriority, eAlarmLevel), True)
                    End If
                Next
            End SyncLock
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Flush()
    End Sub

    ''' <summary>
    ''' Measure alarms that the device itself reports, per probe value; a device alert that no
    ''' value carries is reported for the device as a whole.
    ''' </summary>
    Private Sub CheckDeviceMeasureAlarms(ByRef data As Command.tsMeasurement, ByVal schema As AlarmSchema, ByVal line As AlarmEntry, ByVal level As eAlarmLevel)
        Dim anyProbe As Boolean = False
        If data.Probe IsNot Nothing Then
            For i As Integer = 0 To data.Probe.Length - 1
                For v As Integer = 0 To 2
                    Dim st As Command.tsValueStatus = GetValueStatus(data.Probe(i), v)
                    If Not st.DeviceAlert Then Continue For
                    anyProbe = True
                    Dim key As String = String.Format("{0}{1}|{2}|{3}|{4}", DevicePrefix(data), line.AlarmID, line.EntryID, i, v)
                    Dim value As Single = GetValue(data.Probe(i), v)
                    Dim entry As AlarmFileEntry = NewDeviceEntry(data, schema, line, AlarmType.Measure, uCtrlAlarmConfig.LNG("$211Messwert Alarm"))
                    FillProbe(entry, data, i, v, value)
                    If SetAlarm(key, True, line, entry, value) Then
                        Select Case v
                            Case 0 : data.Probe(i).Value1Status.AlertStatus.Update(level, True)
                            Case 1 : data.Probe(i).Value2Status.AlertStatus.Update(level, True)
                            Case 2 : data.Probe(i).CalcStatus.AlertStatus.Update(level, True)
                        End Select
                    End If
                Next
            Next
        End If
        If data.Relais IsNot Nothing Then
            For r As Integer = 0 To data.Relais.Length - 1
                If data.Relais(r).DeviceAlarm Then data.Relais(r).AlarmStatus.Update(level, True)
            Next
        End If
        Dim deviceOnly As Boolean = (data.Alert.DeviceMeasureAlert Or data.Alert.DeviceOptionMeasureAlert) AndAlso Not anyProbe
        If DeviceAlarm(data, schema, line, deviceOnly, AlarmType.Measure, "$211Messwert Alarm") Then
            data.Alert.MeasureAlertStatus.Update(level, data.Alert.DeviceMeasureAlert)
            data.Alert.OptionMeasureAlertStatus.Update(level, data.Alert.DeviceOptionMeasureAlert)
        End If
    End Sub

    ''' <summary>
    ''' A user alarm: the limits of each probe value, with hysteresis, and its condition.
    ''' </summary>
    Private Sub CheckUserAlarm(ByRef data As Command.tsMeasurement, ByVal schema As AlarmSchema, ByVal line As AlarmEntry, ByVal level As eAlarmLevel)
        Dim ua As UserAlarm = m_Settings.UserAlarms.Find(Function(u) u.ID = line.AlarmID)
        If ua Is Nothing OrElse data.Probe Is Nothing Then Exit Sub
        Dim conditionMet As Boolean = IsConditionMet(ua.Condition)

        For i As Integer = 0 To Math.Min(data.Probe.Length, ua.ProbeAlarms.Count) - 1
            If data.Probe(i).Type = Command.eProbeType.NO_PROBE_CONNECTED Then Continue For
            For v As Integer = 0 To 2
                Dim low, high, hyst As Single
                If Not ua.ProbeAlarms(i).GetLimits(v, low, high, hyst) Then Continue For
                Dim st As Command.tsValueStatus = GetValueStatus(data.Probe(i), v)
                Dim value As Single = GetValue(data.Probe(i), v)
                Dim valid As Boolean = conditionMet AndAlso (CInt(st.Value) And &H3F) = Command.eValueStatus.VALID AndAlso Not Single.IsNaN(value)

                Dim baseKey As String = String.Format("{0}{1}|{2}|{3}|{4}", DevicePrefix(data), line.AlarmID, line.EntryID, i, v)
                Dim highActive As Boolean = valid AndAlso (value > high OrElse (m_Active.ContainsKey(baseKey & "|H") AndAlso value > high - hyst))
                Dim lowActive As Boolean = valid AndAlso (value < low OrElse (m_Active.ContainsKey(baseKey & "|L") AndAlso value < low + hyst))

                Dim reported As Boolean = False
                For Each isHigh As Boolean In {True, False}
                    Dim entry As AlarmFileEntry = NewDeviceEntry(data, schema, line, AlarmType.User, ua.Name)
                    FillProbe(entry, data, i, v, value)
                    entry.AlarmLimit = If(isHigh, high, low)
                    entry.Details = ValueName(v) & " " & uCtrlAlarmConfig.LNG(If(isHigh, "$077Hi", "$076Lo"))
                    reported = reported Or SetAlarm(baseKey & If(isHigh, "|H", "|L"), If(isHigh, highActive, lowActive), line, entry, value)
                Next
                If reported Then
                    Select Case v
                        Case 0 : data.Probe(i).Value1Status.AlertStatus.Update(level, True)
                        Case 1 : data.Probe(i).Value2Status.AlertStatus.Update(level, True)
                        Case 2 : data.Probe(i).CalcStatus.AlertStatus.Update(level, True)
                    End Select
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' The digital input InputIndex of device DeviceSerial, as the relay/input states of its last
    ''' measurement, must equal TriggerValue. Without a condition always True; a device that is
    ''' not known fails it.
    ''' </summary>
    Private Function IsConditionMet(ByVal c As Condition) As Boolean
        If c Is Nothing OrElse Not c.Enable Then Return True
        If Var.StrMyUnitDB Is Nothing Then Return False
        For i As Integer = 1 To Var.StrMyUnitDB.Length - 1
            Dim d As Command.tsMeasurement = Var.StrMyUnitDB(i).MyData
            If d.SerialNumber = c.DeviceSerial Then
                If d.Relais Is Nothing OrElse c.InputIndex < 0 OrElse c.InputIndex >= d.Relais.Length Then Return False
                Return d.Relais(c.InputIndex).Value = c.TriggerValue
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' A device-wide alarm (no probe). True while it is reported.
    ''' </summary>
    Private Function DeviceAlarm(ByVal data As Command.tsMeasurement, ByVal schema As AlarmSchema, ByVal line As AlarmEntry, ByVal active As Boolean, ByVal type As AlarmType, ByVal textConst As String) As Boolean
        Dim key As String = String.Format("{0}{1}|{2}", DevicePrefix(data), line.AlarmID, line.EntryID)
        Return SetAlarm(key, active, line, NewDeviceEntry(data, schema, line, type, uCtrlAlarmConfig.LNG(textConst)), Single.NaN)
    End Function

    ''' <summary>
    ''' A probe whose serial number differs from the last measurement was exchanged: its alarm
    ''' settings must be read again.
    ''' </summary>
    Private Sub CheckProbeSerials(ByVal data As Command.tsMeasurement)
        If data.Probe Is Nothing OrElse String.IsNullOrEmpty(data.SerialNumber) Then Exit Sub
        Dim serials(data.Probe.Length - 1) As String
        For i As Integer = 0 To data.Probe.Length - 1
            serials(i) = data.Probe(i).SerialNumber
        Next
        Dim key As String = DevicePrefix(data)
        Dim changed As Boolean = False
        If m_ProbeSerials.ContainsKey(key) Then
            Dim old() As String = m_ProbeSerials(key)
            For i As Integer = 0 To Math.Min(old.Length, serials.Length) - 1
                If old(i) <> serials(i) Then changed = True
            Next
        End If
        m_ProbeSerials(key) = serials
        Dim id As Char = data.DeviceID
        Dim serial As String = data.SerialNumber
        If changed Then m_Pending.Enqueue(Sub() RaiseEvent ReadProbeSerialNumber(id, serial))
    End Sub

    ''' <summary>
    ''' An AW measurement of probe probeIndex of device deviceIndex has ended.
    ''' </summary>
    Public Sub AWEnded(ByVal deviceIndex As Integer, ByVal probeIndex As Integer)
        Try
            SyncLock m_Lock
                Dim schema As AlarmSchema = FindDeviceSchema(IniFile.StrUnit(deviceIndex).AlarmSchema)
                If schema Is Nothing Then Exit Sub
                Dim data As Command.tsMeasurement = Var.StrMyUnitDB(deviceIndex).MyData
                For Each line As AlarmEntry In schema.Alarms
                    If line.AlarmID <> AlarmType.AWEnd OrElse line.AlarmPriority <= 0 Then Continue For
                    Dim entry As AlarmFileEntry = NewDeviceEntry(data, schema, line, AlarmType.AWEnd, uCtrlAlarmConfig.LNG("$225AWEnd"))
                    If data.Probe IsNot Nothing AndAlso probeIndex >= 0 AndAlso probeIndex < data.Probe.Length Then FillProbe(entry, data, probeIndex, 0, Single.NaN)
                    ReportEvent(line, entry)
                Next
            End SyncLock
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Flush()
    End Sub
#End Region

#Region "HW4 alarms"
    Public Sub NewException(ByVal message As String, ByVal stackTrace As String)
        SystemEvent(AlarmType.Software, "$220Softwarefehler", message)
    End Sub

    Public Sub NewDebugMessage(ByVal message As String)
        SystemEvent(AlarmType.Debug, "$224Debug", message)
    End Sub

    ''' <summary>
    ''' Test alarm, once every TestAlarmInterval hours (called every second).
    ''' </summary>
    Public Sub TestAlarm()
        If m_Settings.TestAlarmInterval <= 0 Then Exit Sub
        If Now - m_LastTestAlarm >= TimeSpan.FromHours(m_Settings.TestAlarmInterval) Then ManualTestAlarm()
    End Sub

    Public Sub ManualTestAlarm()
        m_LastTestAlarm = Now
        SystemEvent(AlarmType.Test, "$223Test Alarm", "")
    End Sub

    ''' <summary>
    ''' A storage path of the online recording is lost (status True) or back (False).
    ''' </summary>
    Public Sub RecordError(ByVal status As Boolean, ByVal path As String)
        Try
            SyncLock m_Lock
                Dim schema As AlarmSchema = SystemSchema()
                If schema Is Nothing Then Exit Sub
                For Each line As AlarmEntry In schema.Alarms
                    If line.AlarmID <> AlarmType.Path OrElse line.AlarmPriority <= 0 Then Continue For
                    Dim entry As AlarmFileEntry = NewSystemEntry(schema, line, AlarmType.Path, uCtrlAlarmConfig.LNG("$221Speicher Pfad fehler"))
                    entry.Details = path
                    SetAlarm(String.Format("HW4|{0}|{1}|{2}", line.AlarmID, line.EntryID, path), status, line, entry, Single.NaN)
                Next
            End SyncLock
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Flush()
    End Sub

    ''' <summary>
    ''' Run control: an alarm when key ("HW4" for the monitoring cycle, else a device serial) was
    ''' not reset for RunControlTimeout minutes. The clock of a key starts at its first check.
    ''' </summary>
    Public Sub CheckRunControl(ByVal key As String, ByVal schemaID As Integer)
        Try
            SyncLock m_Lock
                Dim schema As AlarmSchema = If(key = "HW4", SystemSchema(), FindDeviceSchema(schemaID))
                If schema Is Nothing OrElse m_Settings.RunControlTimeout <= 0 Then Exit Sub
                If Not m_RunControl.ContainsKey(key) Then m_RunControl(key) = Now
                Dim late As Boolean = Now - m_RunControl(key) > TimeSpan.FromMinutes(m_Settings.RunControlTimeout)
                For Each line As AlarmEntry In schema.Alarms
                    If line.AlarmID <> AlarmType.RunControl OrElse line.AlarmPriority <= 0 Then Continue For
                    Dim entry As AlarmFileEntry = NewSystemEntry(schema, line, AlarmType.RunControl, uCtrlAlarmConfig.LNG("$217Run Control"))
                    If key <> "HW4" AndAlso Var.StrMyUnitDB IsNot Nothing Then
                        For i As Integer = 1 To Var.StrMyUnitDB.Length - 1
                            If Var.StrMyUnitDB(i).MyData.SerialNumber = key Then
                                entry = NewDeviceEntry(Var.StrMyUnitDB(i).MyData, schema, line, AlarmType.RunControl, entry.Text)
                                Exit For
                            End If
                        Next
                        entry.SerialNumber = key
                    End If
                    SetAlarm(RunControlKey(key, line), late, line, entry, Single.NaN)
                Next
            End SyncLock
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Flush()
    End Sub

    Public Sub ResetRunControl(ByVal key As String)
        If String.IsNullOrEmpty(key) Then Exit Sub
        SyncLock m_Lock
            m_RunControl(key) = Now
            For Each k As String In New List(Of String)(m_Active.Keys)
                If k.StartsWith("RC|" & key & "|") Then EndAlarm(k)
            Next
        End SyncLock
        Flush()
    End Sub

    Private Shared Function RunControlKey(ByVal key As String, ByVal line As AlarmEntry) As String
        Return String.Format("RC|{0}|{1}", key, line.EntryID)
    End Function

    ''' <summary>
    ''' An alarm of HW4 that has no duration (exception, debug message, test alarm).
    ''' </summary>
    Private Sub SystemEvent(ByVal type As AlarmType, ByVal textConst As String, ByVal details As String)
        Try
            SyncLock m_Lock
                Dim schema As AlarmSchema = SystemSchema()
                If schema Is Nothing Then Exit Sub
                For Each line As AlarmEntry In schema.Alarms
                    If line.AlarmID <> type OrElse line.AlarmPriority <= 0 Then Continue For
                    Dim entry As AlarmFileEntry = NewSystemEntry(schema, line, type, uCtrlAlarmConfig.LNG(textConst))
                    entry.Details = details
                    ReportEvent(line, entry)
                Next
            End SyncLock
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Flush()
    End Sub
#End Region

#Region "Time profiles, confirmation, end"
    ''' <summary>
    ''' Reports delayed alarms whose delay has passed or whose time window has opened, and
    ''' repeats reported ones (called every 5 s). Once an hour old entries go to the archive.
    ''' </summary>
    Public Sub CheckAllTimeProfiles()
        Try
            SyncLock m_Lock
                For Each a As ActiveAlarm In New List(Of ActiveAlarm)(m_Active.Values)
                    TryReport(a)
                Next
                If Now - m_LastArchive > TimeSpan.FromHours(1) Then
                    m_LastArchive = Now
                    If IO.File.Exists(AlarmFile.DefaultFileName) Then AlarmFile.Archive(AlarmFile.DefaultFileName, m_Settings.MonthsBeforeArchive, m_Settings.ArchiveMaxAlarmCount)
                End If
            End SyncLock
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Flush()
    End Sub

    ''' <summary>
    ''' An alarm was acknowledged in the alarm list: the running alarm takes the acknowledgement,
    ''' which stops its repetitions unless the time profile repeats acknowledged alarms.
    ''' </summary>
    Public Sub AlarmConfirmed(ByVal sender As Object, ByVal e As AlarmInfoEventArgs)
        SyncLock m_Lock
            For Each a As ActiveAlarm In m_Active.Values
                If a.Entry.IsSameAlarm(e.Entry) Then
                    a.Entry.Canceled = True
                    a.Entry.CancelTime = Now
                    a.Entry.CancelName = Var.sMeName
                End If
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Ends every running alarm (HW4 is closing).
    ''' </summary>
    Public Sub EndUnusedAlarms()
        Try
            SyncLock m_Lock
                For Each key As String In New List(Of String)(m_Active.Keys)
                    EndAlarm(key)
                Next
            End SyncLock
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Flush()
    End Sub
#End Region

#Region "Core"
    ''' <summary>
    ''' Starts, continues or ends the alarm key. entry describes the alarm should it start now;
    ''' value goes into the minimum and maximum. True while the alarm is active and reported.
    ''' </summary>
    Private Function SetAlarm(ByVal key As String, ByVal active As Boolean, ByVal line As AlarmEntry, ByVal entry As AlarmFileEntry, ByVal value As Single) As Boolean
        Dim a As ActiveAlarm = Nothing
        m_Active.TryGetValue(key, a)
        If Not active Then
            If a IsNot Nothing Then EndAlarm(key)
            Return False
        End If
        If a Is Nothing Then
            a = New ActiveAlarm With {.Entry = entry, .SchemaLine = line, .FirstSeen = entry.StartTime}
            m_Active.Add(key, a)
        ElseIf Not a.Reported Then
            a.Entry.MeasureValue = entry.MeasureValue
        End If
        a.Count += 1
        a.Seen = True
        a.Entry.AddValue(value)
        TryReport(a)
        Return a.Reported
    End Function

    ''' <summary>
    ''' Reports the alarm once its time profile allows it, and repeats it.
    ''' </summary>
    Private Sub TryReport(ByVal a As ActiveAlarm)
        Dim tp As TimeProfil = m_Settings.TimeProfiles.Find(Function(p) p.ID = a.SchemaLine.TimeProfil)
        Dim t As Date = Now
        If tp IsNot Nothing AndAlso Not tp.IsInTimeWindow(t) Then Exit Sub
        If Not a.Reported Then
            If tp IsNot Nothing AndAlso Not tp.DelayElapsed(a.FirstSeen, a.Count, t) Then Exit Sub
            a.Reported = True
            a.LastReport = t
            Report(a.SchemaLine, a.Entry)
        ElseIf tp IsNot Nothing AndAlso tp.RepeatEnable AndAlso a.Repeats < tp.RepeatMaxCount AndAlso
               tp.RepeatInterval.TimeOfDay > TimeSpan.Zero AndAlso t - a.LastReport >= tp.RepeatInterval.TimeOfDay AndAlso
               (tp.RepeatConfirmed OrElse Not a.Entry.Canceled) Then
            a.Repeats += 1
            a.LastReport = t
            RunActions(a.SchemaLine, a.Entry, True)
        End If
    End Sub

    ''' <summary>
    ''' Writes the new alarm to the alarm file, raises NewAlarm and runs the start actions.
    ''' </summary>
    Private Sub Report(ByVal line As AlarmEntry, ByVal entry As AlarmFileEntry)
        Try
            entry.OrigListIndex = AlarmFile.AppendEntry(AlarmFile.DefaultFileName, entry)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Dim type As AlarmType = entry.Type
        m_Pending.Enqueue(Sub() RaiseEvent NewAlarm(Me, New NewAlarmEventArgs(type)))
        RunActions(line, entry, True)
    End Sub

    ''' <summary>
    ''' An alarm without duration: reported and ended at once, if its time window allows it.
    ''' </summary>
    Private Sub ReportEvent(ByVal line As AlarmEntry, ByVal entry As AlarmFileEntry)
        Dim tp As TimeProfil = m_Settings.TimeProfiles.Find(Function(p) p.ID = line.TimeProfil)
        If tp IsNot Nothing AndAlso Not tp.IsInTimeWindow(entry.StartTime) Then Exit Sub
        entry.Ended = True
        entry.EndTime = entry.StartTime
        Report(line, entry)
    End Sub

    Private Sub EndAlarm(ByVal key As String)
        Dim a As ActiveAlarm = m_Active(key)
        m_Active.Remove(key)
        If Not a.Reported Then Exit Sub
        a.Entry.Ended = True
        a.Entry.EndTime = Now
        Try
            AlarmFile.UpdateEntry(AlarmFile.DefaultFileName, a.Entry)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        RunActions(a.SchemaLine, a.Entry, False)
    End Sub

    Private Sub EndAlarms(ByVal prefix As String, ByVal type As AlarmType)
        For Each key As String In New List(Of String)(m_Active.Keys)
            If key.StartsWith(prefix) AndAlso m_Active(key).Entry.Type = type Then EndAlarm(key)
        Next
    End Sub

    ''' <summary>
    ''' The actions of the event profile of a schema line, at the start (and each repetition) or
    ''' at the end of an alarm.
    ''' </summary>
    Private Sub RunActions(ByVal line As AlarmEntry, ByVal entry As AlarmFileEntry, ByVal start As Boolean)
        m_Pending.Enqueue(Sub() DoActions(line, entry, start))
    End Sub

    Private Sub DoActions(ByVal line As AlarmEntry, ByVal entry As AlarmFileEntry, ByVal start As Boolean)
        Dim ep As EventProfil = m_Settings.EventProfiles.Find(Function(p) p.ID = line.EventProfil)
        If ep Is Nothing OrElse ep.ID = 0 Then Exit Sub
        Try
            Dim mail As New AlarmMail(m_Settings.EmailSettings)
            If start Then
                If ep.SendMail Then
                    If ep.SmsMode Then mail.SendSmsMail(entry, ep.MailAdresses) Else mail.SendMail(entry, ep.MailAdresses)
                End If
                If ep.PlaySound AndAlso Not String.IsNullOrEmpty(ep.SoundFile) Then
                    Dim sound As New SoundClass
                    sound.PlaySoundFile(ep.SoundFile)
                End If
                If ep.PrintProtocoll Then
                    Dim printer As New AlarmPrint
                    printer.PrintAlarm(ep.PrinterName, entry)
                End If
                If ep.ExecuteApplication AndAlso Not String.IsNullOrEmpty(ep.ApplicationName) Then
                    Dim psi As New ProcessStartInfo(ep.ApplicationName)
                    If ep.ApplicationName.ToLowerInvariant().EndsWith("bat") Then psi.WindowStyle = ProcessWindowStyle.Hidden
                    Process.Start(psi)
                End If
            ElseIf ep.SendMailEnd Then
                If ep.SmsMode Then mail.SendSmsMailEnd(entry, ep.MailAdresses) Else mail.SendMailEnd(entry, ep.MailAdresses)
            End If
            ' Relays are switched on while the alarm lasts.
            If ep.SwitchRelais AndAlso Not String.IsNullOrEmpty(ep.RelaisName) Then
                For Each s As String In ep.RelaisName.Split(","c)
                    If s.Contains("-") Then SwitchRelais(s.Split("-"c)(0), CInt(Val(s.Chars(s.Length - 1))), If(start, 1, 0))
                Next
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Switches relay relaisNumber (0 or 1) of the device with this serial number on (state 1)
    ''' or off (0) with the device's relay test command.
    ''' </summary>
    Public Shared Sub SwitchRelais(ByVal serial As String, ByVal relaisNumber As Integer, ByVal state As Integer)
        Try
            If relaisNumber < 0 OrElse relaisNumber > 1 Then Exit Sub
            For i As Integer = 1 To IniFile.StrUnit.Length - 1
                If IniFile.StrUnit(i).sUnitSerialNumber = serial Then
                    Dim own As Boolean
                    SyncLock RelaisLock
                        own = Not Var.ComportIsUsed
                        If own Then Var.ComportIsUsed = True
                    End SyncLock
                    Try
                        Cmd.Test(Var.INI.GetComSettings(i), CChar(IniFile.StrUnit(i).sUnitID), IniFile.StrUnit(i).byUnitAddress, If(state = 1, 23, 25) + relaisNumber)
                    Finally
                        If own Then Var.ComportIsUsed = False
                    End Try
                    Exit For
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the waiting events and actions, once the calling thread holds the lock no more.
    ''' </summary>
    Private Sub Flush()
        If Threading.Monitor.IsEntered(m_Lock) Then Exit Sub
        Do
            Dim a As Action
            SyncLock m_Lock
                If m_Pending.Count = 0 Then Exit Do
                a = m_Pending.Dequeue
            End SyncLock
            Try
                a()
            Catch ex As Exception
                Var.Event_Logg(ex.Message, ex.StackTrace)
            End Try
        Loop
    End Sub
#End Region

#Region "Helpers"
    ''' <summary>
    ''' The schema of a device; 0 means no alarm schema.
    ''' </summary>
    Private Function FindDeviceSchema(ByVal schemaID As Integer) As AlarmSchema
        If schemaID = 0 OrElse m_Settings Is Nothing Then Return Nothing
        Return m_Settings.FindSchema(schemaID)
    End Function

    Private Function SystemSchema() As AlarmSchema
        If m_Settings Is Nothing OrElse m_Settings.AlarmSchemas.Count = 0 Then Return Nothing
        Return m_Settings.AlarmSchemas(0)
    End Function

    Private Shared Function DevicePrefix(ByVal data As Command.tsMeasurement) As String
        Return String.Format("{0}|{1}|", data.DeviceID, data.SerialNumber)
    End Function

    Private Shared Function NewDeviceEntry(ByVal data As Command.tsMeasurement, ByVal schema As AlarmSchema, ByVal line As AlarmEntry, ByVal type As AlarmType, ByVal text As String) As AlarmFileEntry
        Dim e As New AlarmFileEntry
        e.StartTime = Now
        e.Type = type
        e.Text = text
        e.Priority = CType(line.AlarmPriority, eAlarmLevel)
        e.SchemaName = schema.Name
        e.DeviceID = data.DeviceID
        e.DeviceType = data.DeviceType
        e.DeviceDescription = data.InstrumentName
        e.DeviceAddress = data.Address
        e.SerialNumber = data.SerialNumber
        Return e
    End Function

    Private Shared Function NewSystemEntry(ByVal schema As AlarmSchema, ByVal line As AlarmEntry, ByVal type As AlarmType, ByVal text As String) As AlarmFileEntry
        Dim e As New AlarmFileEntry
        e.StartTime = Now
        e.Type = type
        e.Text = text
        e.Priority = CType(line.AlarmPriority, eAlarmLevel)
        e.SchemaName = schema.Name
        e.DeviceID = "X"c
        e.SerialNumber = "HW4"
        Return e
    End Function

    Private Shared Sub FillProbe(ByVal e As AlarmFileEntry, ByVal data As Command.tsMeasurement, ByVal probe As Integer, ByVal valueNr As Integer, ByVal value As Single)
        e.ProbeNumber = probe
        e.ProbeDescription = data.Probe(probe).Description
        e.ProbeSerialNumber = data.Probe(probe).SerialNumber
        If Not Single.IsNaN(value) Then e.MeasureValue = Format(value, "0.00") & " " & GetUnit(data.Probe(probe), valueNr)
    End Sub

    Private Shared Function GetValue(ByVal p As Command.tsProbeMeasurementValues, ByVal valueNr As Integer) As Single
        Select Case valueNr
            Case 0 : Return p.Value1
            Case 1 : Return p.Value2
            Case Else : Return p.CalcValue
        End Select
    End Function

    Private Shared Function GetValueStatus(ByVal p As Command.tsProbeMeasurementValues, ByVal valueNr As Integer) As Command.tsValueStatus
        Select Case valueNr
            Case 0 : Return p.Value1Status
            Case 1 : Return p.Value2Status
            Case Else : Return p.CalcStatus
        End Select
    End Function

    Private Shared Function GetUnit(ByVal p As Command.tsProbeMeasurementValues, ByVal valueNr As Integer) As String
        Select Case valueNr
            Case 0 : Return p.Value1Unit
            Case 1 : Return p.Value2Unit
            Case Else : Return p.CalcUnit
        End Select
    End Function

    Private Shared Function ValueName(ByVal valueNr As Integer) As String
        Select Case valueNr
            Case 0 : Return uCtrlAlarmConfig.LNG("$079Feuchte")
            Case 1 : Return uCtrlAlarmConfig.LNG("$080Temp")
            Case Else : Return uCtrlAlarmConfig.LNG("$081Calc")
        End Select
    End Function
#End Region

End Class

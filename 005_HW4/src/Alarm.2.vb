Imports System.ComponentModel
Imports System.Xml.Serialization

''' <summary>
''' Alarm settings: schemas, user alarms, time and event profiles, mail server and the common
''' options. The options page edits them (uCtrlAlarmConfig), the INI keeps them as XML, so every
''' class here has a parameterless constructor and read/write properties.
''' </summary>
Partial Public Class Alarm

#Region "AlarmSettings"
    ''' <summary>
    ''' Root of the alarm configuration. AlarmEntry lines in each schema refer to time profiles,
    ''' event profiles and user alarms by their integer IDs, so RepairProfilIds must run whenever
    ''' these lists may have changed.
    ''' </summary>
    Public Class AlarmSettings
        ''' <summary>
        ''' All lists start empty. RepairProfilIds later adds the "-" time and event profiles when
        ''' they are missing.
        ''' </summary>
        Public Property AlarmSchemas As New List(Of AlarmSchema)
        Public Property UserAlarms As New List(Of UserAlarm)
        Public Property TimeProfiles As New List(Of TimeProfil)
        Public Property EventProfiles As New List(Of EventProfil)
        Public Property EmailSettings As New MailSettings

        ' Colours are ARGB integers
        Public Property LowPriorityColor As Integer = Color.Yellow.ToArgb
        Public Property MidPriorityColor As Integer = Color.Orange.ToArgb
        Public Property HighPriorityColor As Integer = Color.Red.ToArgb

        Public Property MonthsBeforeArchive As Integer = 6
        Public Property ArchiveMaxAlarmCount As Integer = 5000
        ' minutes without a finished monitoring cycle / measurement
        Public Property RunControlTimeout As Integer = 10
        ' hours between two test alarms
        Public Property TestAlarmInterval As Integer = 24
        Public Property WirelessAlarmBatteryLowLimit As Integer = 3

        ''' <summary>
        ''' Every notification category defaults to True, so a settings object built by the
        ''' parameterless constructor shows all of them until an option is cleared.
        ''' </summary>
        Public Property ShowMeasureAlarmNotifications As Boolean = True
        Public Property ShowCommunicationAlarmNotifications As Boolean = True
        Public Property ShowBatteryAlarmNotifications As Boolean = True
        Public Property ShowPowerSupplyAlarmNotifications As Boolean = True
        Public Property ShowSensorErrorAlarmNotifications As Boolean = True
        Public Property ShowSimulatorAlarmNotifications As Boolean = True
        Public Property ShowFlashCardAlarmNotifications As Boolean = True
        Public Property ShowTestAlarmNotifications As Boolean = True
        Public Property ShowRunControlAlarmNotifications As Boolean = True
        Public Property ShowPathAlarmNotifications As Boolean = True
        Public Property ShowSoftwareAlarmNotifications As Boolean = True

        ''' <summary>
        ''' Gives every profile a usable ID: the first schema (HW4 schema) and the "-" time and
        ''' event profiles keep 0, user alarms lie above 100, and an ID used twice in one list is
        ''' replaced by the next free one. Schema entries pointing to a profile that no longer
        ''' exists fall back to 0.
        ''' </summary>
        Public Sub RepairProfilIds()
            ' With minID 0, the first schema may keep ID 0. Any other schema with ID 0 or below,
            ' or with an ID already used earlier in the list, gets a new ID.
            RepairList(AlarmSchemas, 0)
            ' With minID 100, maxID starts at no less than 100, so user alarms never get IDs of
            ' 100 or below. Example: IDs {0, 101, 101} give maxID 101. Index 0 becomes 102, index
            ' 1 keeps 101, and the duplicate at index 2 becomes 103.
            RepairList(UserAlarms, 100)
            ' The placeholder is inserted before RepairList runs, so it sits at index 0 with ID 0
            ' and keepZero protects it. Any later time profile that also has ID 0 is renumbered
            ' instead.
            If TimeProfiles.Count = 0 OrElse TimeProfiles(0).ID <> 0 Then TimeProfiles.Insert(0, New TimeProfil("-", 0))
            RepairList(TimeProfiles, 0)
            If EventProfiles.Count = 0 OrElse EventProfiles(0).ID <> 0 Then EventProfiles.Insert(0, New EventProfil("-", 0))
            RepairList(EventProfiles, 0)

            ' This check runs after the lists are repaired, so entries are compared against the
            ' final IDs. An entry whose profile is not found falls back to 0, the "-" profile.
            For Each schema As AlarmSchema In AlarmSchemas
                For Each entry As AlarmEntry In schema.Alarms
                    If Not TimeProfiles.Exists(Function(p) p.ID = entry.TimeProfil) Then entry.TimeProfil = 0
                    If Not EventProfiles.Exists(Function(p) p.ID = entry.EventProfil) Then entry.EventProfil = 0
                    ' AlarmIDs of 100 or below are never checked against UserAlarms. Only IDs
                    ' above 100 are treated as user-alarm references.
                    If entry.AlarmID > 100 AndAlso Not UserAlarms.Exists(Function(p) p.ID = entry.AlarmID) Then entry.AlarmID = 0
                Next
            Next
        End Sub

        ''' <summary>
        ''' The first pass finds the highest ID (at least minID). The second pass hands out IDs
        ''' above it, so a new ID can never clash with one that appears later in the list. Example:
        ''' schemas {0, 0, 3} give maxID 3. Index 0 keeps 0, index 1 becomes 4 and index 2 keeps 3.
        ''' </summary>
        Private Shared Sub RepairList(Of T As ProfilBase)(ByVal list As List(Of T), ByVal minID As Integer)
            ' Holds the IDs already seen, in list order, so the first holder of an ID keeps it and
            ' later duplicates are renumbered. Contains is a linear scan over this list.
            Dim used As New List(Of Integer)
            Dim maxID As Integer = minID
            For Each p As T In list
                maxID = Math.Max(maxID, p.ID)
            Next
            For i As Integer = 0 To list.Count - 1
                ' Only the element at index 0 is exempt, and only when it already has ID 0 and the
                ' list allows 0. An ID of 0 anywhere else counts as invalid because it is not
                ' above minID.
                Dim keepZero As Boolean = (i = 0 AndAlso list(i).ID = 0 AndAlso minID = 0)
                If Not keepZero AndAlso (list(i).ID <= minID OrElse used.Contains(list(i).ID)) Then
                    ' maxID only grows from the largest existing ID, so each assigned ID is new.
                    ' Setting ID goes through SetField, so bound views see the change.
                    maxID += 1
                    list(i).ID = maxID
                End If
                used.Add(list(i).ID)
            Next
        End Sub

        ''' <summary>
        ''' List.Find returns Nothing when no schema has this ID. If IDs are duplicated, it returns
        ''' the first match; after RepairProfilIds, IDs are unique.
        ''' </summary>
        Public Function FindSchema(ByVal id As Integer) As AlarmSchema
            Return AlarmSchemas.Find(Function(s) s.ID = id)
        End Function
    End Class

    ''' <summary>
    ''' Strings default to "" rather than Nothing, so a fresh object serializes every field with a
    ''' value.
    ''' </summary>
    Public Class MailSettings
        Public Property EnableSMTP As Boolean
        Public Property ServerName As String = ""
        Public Property UserName As String = ""
        Public Property DecPassword As String = ""
        Public Property SenderAddress As String = ""
        Public Property EnableSsl As Boolean
    End Class
#End Region

#Region "Profiles"
    ''' <summary>
    ''' Name and ID of a schema or profile. Every property change raises PropertyChanged, so the
    ''' tree and the lists of the options page follow renames.
    ''' </summary>
    Public MustInherit Class ProfilBase
        Implements INotifyPropertyChanged

        ''' <summary>
        ''' Clone clears this event's handlers on the copy, so subscribers of the original are not
        ''' notified by changes to clones.
        ''' </summary>
        Public Event PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Starts as "", so ToString returns an empty string rather than Nothing for an unnamed
        ''' profile.
        ''' </summary>
        Private m_Name As String = ""
        Private m_ID As Integer

        Public Property Name As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                SetField(m_Name, value, "Name")
            End Set
        End Property

        Public Property ID As Integer
            Get
                Return m_ID
            End Get
            Set(ByVal value As Integer)
                SetField(m_ID, value, "ID")
            End Set
        End Property

        ''' <summary>
        ''' Object.Equals compares boxed values, so assigning the current value (including Nothing
        ''' to Nothing) raises no event. This keeps repeated assignments, for example during
        ''' RepairList, from triggering redundant refreshes.
        ''' </summary>
        Protected Sub SetField(Of T)(ByRef field As T, ByVal value As T, ByVal propertyName As String)
            If Object.Equals(field, value) Then Exit Sub
            field = value
            OnPropertyChanged(propertyName)
        End Sub

        Protected Sub OnPropertyChanged(ByVal propertyName As String)
            ' When no handler is attached, RaiseEvent does nothing, so objects built by
            ' deserialization can be set without listeners.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub

        ''' <summary>
        ''' Copy without the handlers of the original.
        ''' </summary>
        Public Overridable Function Clone() As Object
            ' MemberwiseClone copies the actual runtime type, so derived classes can cast the
            ' result back to their own type. It is a shallow copy, so reference fields still point
            ' at the original's objects.
            Dim c As ProfilBase = CType(Me.MemberwiseClone, ProfilBase)
            ' PropertyChangedEvent is the backing delegate field Visual Basic generates for the
            ' PropertyChanged event. Clearing it detaches the handlers copied by MemberwiseClone.
            c.PropertyChangedEvent = Nothing
            Return c
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' A named schema whose Alarms lines say which alarm is reported with which priority and
    ''' profiles. Under RepairProfilIds, the first schema in AlarmSettings may keep ID 0.
    ''' </summary>
    Public Class AlarmSchema
        Inherits ProfilBase

        Public Property Alarms As New List(Of AlarmEntry)

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Name and ID go through the property setters, which raise PropertyChanged; no handler can
        ''' be attached yet at this point.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal id As Integer)
            Me.Name = name
            Me.ID = id
        End Sub

        Public Overrides Function Clone() As Object
            ' Cast from the base copy, then replace the shared list. Without the new list, adding
            ' or removing lines in the copy would change the original schema.
            Dim c As AlarmSchema = CType(MyBase.Clone(), AlarmSchema)
            c.Alarms = New List(Of AlarmEntry)
            For Each a As AlarmEntry In Me.Alarms
                c.Alarms.Add(a.Clone)
            Next
            Return c
        End Function
    End Class

    ''' <summary>
    ''' One line of a schema: which alarm (see the alarm IDs of Alarm) with which priority (0, 1,
    ''' 2 or 4 as eAlarmLevel), time profile and event profile.
    ''' </summary>
    Public Class AlarmEntry
        ''' <summary>
        ''' RepairProfilIds neither reads nor changes EntryID; it checks only AlarmID, TimeProfil
        ''' and EventProfil.
        ''' </summary>
        Public Property EntryID As Integer
        Public Property AlarmID As Integer
        Public Property AlarmPriority As Integer
        ''' <summary>
        ''' Holds the ID of a TimeProfil, not an index. Zero refers to the "-" profile that
        ''' RepairProfilIds keeps at the front.
        ''' </summary>
        Public Property TimeProfil As Integer
        Public Property EventProfil As Integer

        ''' <summary>
        ''' All fields are Integers, so the memberwise copy is already a complete, independent copy.
        ''' </summary>
        Public Function Clone() As AlarmEntry
            Return CType(Me.MemberwiseClone, AlarmEntry)
        End Function
    End Class

    ''' <summary>
    ''' A user-defined alarm. Its ID lies above 100 after RepairProfilIds, and AlarmEntry.AlarmID
    ''' points to it by that ID.
    ''' </summary>
    Public Class UserAlarm
        Inherits ProfilBase

        Public Property ProbeAlarms As New List(Of ManualProbeAlarm)
        Public Property Condition As New Condition

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal id As Integer)
            Me.Name = name
            Me.ID = id
        End Sub

        Public Overrides Function Clone() As Object
            Dim c As UserAlarm = CType(MyBase.Clone(), UserAlarm)
            ' The probe list and the Condition are copied element by element, so editing a cloned
            ' user alarm leaves the original's limits untouched.
            c.ProbeAlarms = New List(Of ManualProbeAlarm)
            For Each p As ManualProbeAlarm In Me.ProbeAlarms
                c.ProbeAlarms.Add(CType(p.Clone, ManualProbeAlarm))
            Next
            ' Condition holds only value types and a string, and strings are immutable, so its
            ' memberwise copy is fully independent.
            c.Condition = CType(Me.Condition.Clone, Condition)
            Return c
        End Function
    End Class

    ''' <summary>
    ''' Limits of one probe of a user alarm for humidity (value 1), temperature (value 2) and the
    ''' calculated value. The hysteresis delays the end of an alarm: a high alarm ends below
    ''' High - Hysterese, a low alarm above Low + Hysterese.
    ''' </summary>
    Public Class ManualProbeAlarm
        Public Property Enable As Boolean
        Public Property HumiEnable As Boolean
        Public Property HumiLow As Single
        ''' <summary>
        ''' Low defaults to 0 and High to 100, so a new probe starts with the range 0 to 100 and
        ''' zero hysteresis for each value.
        ''' </summary>
        Public Property HumiHigh As Single = 100
        Public Property HumiHysterese As Single
        Public Property TempEnable As Boolean
        Public Property TempLow As Single
        Public Property TempHigh As Single = 100
        Public Property TempHysterese As Single
        Public Property CalcEnable As Boolean
        Public Property CalcLow As Single
        Public Property CalcHigh As Single = 100
        Public Property CalcHysterese As Single

        ''' <summary>
        ''' Returns Object, so callers cast to ManualProbeAlarm, as UserAlarm.Clone does.
        ''' </summary>
        Public Function Clone() As Object
            Return Me.MemberwiseClone
        End Function

        ''' <summary>
        ''' Enable flag, low, high and hysteresis of value 0 (humidity), 1 (temperature) or 2
        ''' (calculation).
        ''' </summary>
        Public Function GetLimits(ByVal valueNr As Integer, ByRef low As Single, ByRef high As Single, ByRef hysterese As Single) As Boolean
            ' For a valueNr outside 0 to 2, no case matches: low, high and hysterese keep the
            ' caller's values and the result is False.
            Select Case valueNr
                Case 0
                    low = HumiLow : high = HumiHigh : hysterese = HumiHysterese
                    ' Enable is the master switch for the whole probe, so a value counts only when
                    ' both flags are set. Both operands are Boolean, so And gives the same result
                    ' as AndAlso.
                    Return Enable And HumiEnable
                Case 1
                    low = TempLow : high = TempHigh : hysterese = TempHysterese
                    Return Enable And TempEnable
                Case 2
                    low = CalcLow : high = CalcHigh : hysterese = CalcHysterese
                    Return Enable And CalcEnable
            End Select
            Return False
        End Function
    End Class

    ''' <summary>
    ''' A user alarm with an enabled condition is only checked while digital input InputIndex of
    ''' the device DeviceSerial has the value TriggerValue.
    ''' </summary>
    Public Class Condition
        ''' <summary>
        ''' When Enable is False, the rest of the condition is ignored by the rule described above.
        ''' </summary>
        Public Property Enable As Boolean
        Public Property DeviceSerial As String = ""
        Public Property InputIndex As Integer
        ''' <summary>
        ''' Defaults to 1, so an enabled condition without further setup waits for the input to read
        ''' 1.
        ''' </summary>
        Public Property TriggerValue As Integer = 1

        Public Function Clone() As Object
            Return Me.MemberwiseClone
        End Function
    End Class

    ''' <summary>
    ''' When an alarm is reported: after a delay (time or number of occurrences), repeated at an
    ''' interval, and only inside (or, inverted, outside) a daily time window on the chosen days.
    ''' Times are kept as Date because the options page edits them with DateTimePickers; only the
    ''' time of day counts.
    ''' </summary>
    Public Class TimeProfil
        Inherits ProfilBase

        ''' <summary>
        ''' A fixed date makes every stored time differ only in its time of day. Defaults: 00:05
        ''' delay, 01:00 repeat interval, and a 07:00 to 18:00 window.
        ''' </summary>
        Private Shared ReadOnly BaseDate As New Date(2000, 1, 1)

        Private m_EnableTimeDelay As Boolean
        Private m_EnableOccurrenceDelay As Boolean
        ''' <summary>
        ''' Stored as BaseDate plus five minutes. DelayElapsed reads only TimeOfDay, so the usable
        ''' delay is always below 24 hours.
        ''' </summary>
        Private m_TimeDelay As Date = BaseDate.AddMinutes(5)
        Private m_OccurrenceDelay As Integer = 1
        Private m_RepeatEnable As Boolean
        Private m_RepeatInterval As Date = BaseDate.AddHours(1)
        Private m_RepeatMaxCount As Integer = 1
        Private m_RepeatConfirmed As Boolean
        Private m_EnableTimeWindow As Boolean
        Private m_InvertTimeWindow As Boolean
        Private m_TimeWindowBegin As Date = BaseDate.AddHours(7)
        Private m_TimeWindowEnd As Date = BaseDate.AddHours(18)
        ''' <summary>
        ''' Indexed by DayOfWeek, where 0 is Sunday and 6 is Saturday. All seven days are enabled by
        ''' default.
        ''' </summary>
        Private m_Days() As Boolean = {True, True, True, True, True, True, True}

        Public Sub New()
        End Sub

        ''' <summary>
        ''' This is the constructor RepairProfilIds uses to create the "-" profile with ID 0.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal id As Integer)
            Me.Name = name
            Me.ID = id
        End Sub

        ''' <summary>
        ''' Like every property below, the setter goes through SetField, so PropertyChanged fires
        ''' with this property's name only when the value really changes.
        ''' </summary>
        Public Property EnableTimeDelay As Boolean
            Get
                Return m_EnableTimeDelay
            End Get
            Set(ByVal value As Boolean)
                SetField(m_EnableTimeDelay, value, "EnableTimeDelay")
            End Set
        End Property
        Public Property EnableOccurrenceDelay As Boolean
            Get
                Return m_EnableOccurrenceDelay
            End Get
            Set(ByVal value As Boolean)
                SetField(m_EnableOccurrenceDelay, value, "EnableOccurrenceDelay")
            End Set
        End Property
        Public Property TimeDelay As Date
            Get
                Return m_TimeDelay
            End Get
            Set(ByVal value As Date)
                SetField(m_TimeDelay, value, "TimeDelay")
            End Set
        End Property
        Public Property OccurrenceDelay As Integer
            Get
                Return m_OccurrenceDelay
            End Get
            Set(ByVal value As Integer)
                SetField(m_OccurrenceDelay, value, "OccurrenceDelay")
            End Set
        End Property
        Public Property RepeatEnable As Boolean
            Get
                Return m_RepeatEnable
            End Get
            Set(ByVal value As Boolean)
                SetField(m_RepeatEnable, value, "RepeatEnable")
            End Set
        End Property
        Public Property RepeatInterval As Date
            Get
                Return m_RepeatInterval
            End Get
            Set(ByVal value As Date)
                SetField(m_RepeatInterval, value, "RepeatInterval")
            End Set
        End Property
        ''' <summary>
        ''' Defaults to 1; nothing in this class limits its range.
        ''' </summary>
        Public Property RepeatMaxCount As Integer
            Get
                Return m_RepeatMaxCount
            End Get
            Set(ByVal value As Integer)
                SetField(m_RepeatMaxCount, value, "RepeatMaxCount")
            End Set
        End Property
        ''' <summary>Repeat also after the alarm was acknowledged.</summary>
        Public Property RepeatConfirmed As Boolean
            Get
                Return m_RepeatConfirmed
            End Get
            Set(ByVal value As Boolean)
                SetField(m_RepeatConfirmed, value, "RepeatConfirmed")
            End Set
        End Property
        Public Property EnableTimeWindow As Boolean
            Get
                Return m_EnableTimeWindow
            End Get
            Set(ByVal value As Boolean)
                SetField(m_EnableTimeWindow, value, "EnableTimeWindow")
            End Set
        End Property
        Public Property InvertTimeWindow As Boolean
            Get
                Return m_InvertTimeWindow
            End Get
            Set(ByVal value As Boolean)
                SetField(m_InvertTimeWindow, value, "InvertTimeWindow")
            End Set
        End Property
        Public Property TimeWindowBegin As Date
            Get
                Return m_TimeWindowBegin
            End Get
            Set(ByVal value As Date)
                SetField(m_TimeWindowBegin, value, "TimeWindowBegin")
            End Set
        End Property
        Public Property TimeWindowEnd As Date
            Get
                Return m_TimeWindowEnd
            End Get
            Set(ByVal value As Date)
                SetField(m_TimeWindowEnd, value, "TimeWindowEnd")
            End Set
        End Property

        ''' <summary>
        ''' Private, so XmlSerializer sees only the seven public day properties. DayOfWeek.ToString
        ''' yields names such as "Monday", which match those property names, so bindings on them are
        ''' notified.
        ''' </summary>
        Private Property Day(ByVal d As DayOfWeek) As Boolean
            Get
                Return m_Days(d)
            End Get
            Set(ByVal value As Boolean)
                If m_Days(d) = value Then Exit Property
                m_Days(d) = value
                OnPropertyChanged(d.ToString)
            End Set
        End Property
        Public Property Sunday As Boolean
            Get
                Return Day(DayOfWeek.Sunday)
            End Get
            Set(ByVal value As Boolean)
                Day(DayOfWeek.Sunday) = value
            End Set
        End Property
        Public Property Monday As Boolean
            Get
                Return Day(DayOfWeek.Monday)
            End Get
            Set(ByVal value As Boolean)
                Day(DayOfWeek.Monday) = value
            End Set
        End Property
        Public Property Tuesday As Boolean
            Get
                Return Day(DayOfWeek.Tuesday)
            End Get
            Set(ByVal value As Boolean)
                Day(DayOfWeek.Tuesday) = value
            End Set
        End Property
        Public Property Wednesday As Boolean
            Get
                Return Day(DayOfWeek.Wednesday)
            End Get
            Set(ByVal value As Boolean)
                Day(DayOfWeek.Wednesday) = value
            End Set
        End Property
        Public Property Thursday As Boolean
            Get
                Return Day(DayOfWeek.Thursday)
            End Get
            Set(ByVal value As Boolean)
                Day(DayOfWeek.Thursday) = value
            End Set
        End Property
        Public Property Friday As Boolean
            Get
                Return Day(DayOfWeek.Friday)
            End Get
            Set(ByVal value As Boolean)
                Day(DayOfWeek.Friday) = value
            End Set
        End Property
        Public Property Saturday As Boolean
            Get
                Return Day(DayOfWeek.Saturday)
            End Get
            Set(ByVal value As Boolean)
                Day(DayOfWeek.Saturday) = value
            End Set
        End Property

        Public Overrides Function Clone() As Object
            Dim c As TimeProfil = CType(MyBase.Clone(), TimeProfil)
            ' MemberwiseClone shares the array reference, so the days are copied. Otherwise,
            ' ticking a day in a copy would also change the original.
            c.m_Days = CType(Me.m_Days.Clone, Boolean())
            Return c
        End Function

        ''' <summary>
        ''' True when alarms may be reported at this time. Without a time window always True. A
        ''' window whose end lies before its begin runs over midnight; the day is the day of the
        ''' window's begin.
        ''' </summary>
        Public Function IsInTimeWindow(ByVal t As Date) As Boolean
            ' A disabled time window also skips the inversion below, so InvertTimeWindow has no
            ' effect on its own.
            If Not EnableTimeWindow Then Return True
            Dim tod As TimeSpan = t.TimeOfDay
            Dim b As TimeSpan = TimeWindowBegin.TimeOfDay
            Dim e As TimeSpan = TimeWindowEnd.TimeOfDay
            Dim inside As Boolean
            ' Same-day window, with begin inclusive and end exclusive. With 07:00 to 18:00, 17:59
            ' is inside and 18:00 is outside. If begin equals end, no time satisfies both tests,
            ' so the window is empty.
            If b <= e Then
                inside = (tod >= b AndAlso tod < e) AndAlso m_Days(t.DayOfWeek)
            ElseIf tod >= b Then
                ' An overnight window at or after its begin belongs to today. With 22:00 to 06:00,
                ' Monday 23:00 uses Monday's flag.
                inside = m_Days(t.DayOfWeek)
            ElseIf tod < e Then
                ' The early-morning part belongs to the previous day's window. With 22:00 to
                ' 06:00, Tuesday 03:00 uses Monday's flag. Tuesday 12:00 matches no branch and
                ' stays outside.
                inside = m_Days(t.AddDays(-1).DayOfWeek)
            End If
            ' Inversion also flips the day check, so on an unticked day an inverted window returns
            ' True.
            Return inside Xor InvertTimeWindow
        End Function

        ''' <summary>
        ''' True when an alarm that was first seen at firstSeen and seen count times is due.
        ''' </summary>
        Public Function DelayElapsed(ByVal firstSeen As Date, ByVal count As Integer, ByVal t As Date) As Boolean
            ' When the time delay is off, the alarm is due at once, even if EnableOccurrenceDelay
            ' is set.
            If Not EnableTimeDelay Then Return True
            ' When both flags are on, the occurrence count replaces the time test. With
            ' OccurrenceDelay 3, a count of 2 is not yet due and a count of 3 is.
            If EnableOccurrenceDelay Then Return count >= OccurrenceDelay
            ' Compares elapsed time with the stored delay's time of day. With a delay of 00:05, an
            ' alarm first seen at 10:00 becomes due at 10:05.
            Return t - firstSeen >= TimeDelay.TimeOfDay
        End Function
    End Class

    ''' <summary>
    ''' What is done when an alarm is reported: mail or SMS by mail (also at its end), sound,
    ''' printout, start of a program and switching of relays ("serial-relay" entries, comma
    ''' separated).
    ''' </summary>
    Public Class EventProfil
        Inherits ProfilBase

        ''' <summary>
        ''' Backing fields for the notifying properties below. Each setter uses SetField with the
        ''' property's own name.
        ''' </summary>
        Private m_SendMail As Boolean
        Private m_SendMailEnd As Boolean
        Private m_MailAdresses As String = ""
        Private m_SmsMode As Boolean
        Private m_PlaySound As Boolean
        ''' <summary>
        ''' Default sound file name, stored as a name only; this class does not check that the file
        ''' exists.
        ''' </summary>
        Private m_SoundFile As String = "Alarm.wav"
        Private m_PrintProtocoll As Boolean
        Private m_PrinterName As String = ""
        Private m_ExecuteApplication As Boolean
        Private m_ApplicationName As String = ""
        Private m_SwitchRelais As Boolean
        Private m_RelaisName As String = ""

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Used by RepairProfilIds to create the "-" event profile with ID 0. Its flags all default
        ''' to False.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal id As Integer)
            Me.Name = name
            Me.ID = id
        End Sub

        Public Property SendMail As Boolean
            Get
                Return m_SendMail
            End Get
            Set(ByVal value As Boolean)
                SetField(m_SendMail, value, "SendMail")
            End Set
        End Property
        Public Property SendMailEnd As Boolean
            Get
                Return m_SendMailEnd
            End Get
            Set(ByVal value As Boolean)
                SetField(m_SendMailEnd, value, "SendMailEnd")
            End Set
        End Property
        ''' <summary>
        ''' Kept as one string exactly as entered; this class neither splits nor validates the
        ''' addresses.
        ''' </summary>
        Public Property MailAdresses As String
            Get
                Return m_MailAdresses
            End Get
            Set(ByVal value As String)
                SetField(m_MailAdresses, value, "MailAdresses")
            End Set
        End Property
        Public Property SmsMode As Boolean
            Get
                Return m_SmsMode
            End Get
            Set(ByVal value As Boolean)
                SetField(m_SmsMode, value, "SmsMode")
            End Set
        End Property
        Public Property PlaySound As Boolean
            Get
                Return m_PlaySound
            End Get
            Set(ByVal value As Boolean)
                SetField(m_PlaySound, value, "PlaySound")
            End Set
        End Property
        ''' <summary>
        ''' A plain file name string; how it is resolved to a path is not decided here.
        ''' </summary>
        Public Property SoundFile As String
            Get
                Return m_SoundFile
            End Get
            Set(ByVal value As String)
                SetField(m_SoundFile, value, "SoundFile")
            End Set
        End Property
        Public Property PrintProtocoll As Boolean
            Get
                Return m_PrintProtocoll
            End Get
            Set(ByVal value As Boolean)
                SetField(m_PrintProtocoll, value, "PrintProtocoll")
            End Set
        End Property
        Public Property PrinterName As String
            Get
                Return m_PrinterName
            End Get
            Set(ByVal value As String)
                SetField(m_PrinterName, value, "PrinterName")
            End Set
        End Property
        Public Property ExecuteApplication As Boolean
            Get
                Return m_ExecuteApplication
            End Get
            Set(ByVal value As Boolean)
                SetField(m_ExecuteApplication, value, "ExecuteApplication")
            End Set
        End Property
        Public Property ApplicationName As String
            Get
                Return m_ApplicationName
            End Get
            Set(ByVal value As String)
                SetField(m_ApplicationName, value, "ApplicationName")
            End Set
        End Property
        Public Property SwitchRelais As Boolean
            Get
                Return m_SwitchRelais
            End Get
            Set(ByVal value As Boolean)
                SetField(m_SwitchRelais, value, "SwitchRelais")
            End Set
        End Property
        ''' <summary>
        ''' Stored as entered; this class does not parse or check the comma-separated relay entries.
        ''' </summary>
        Public Property RelaisName As String
            Get
                Return m_RelaisName
            End Get
            Set(ByVal value As String)
                SetField(m_RelaisName, value, "RelaisName")
            End Set
        End Property
    End Class
#End Region

End Class

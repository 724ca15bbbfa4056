' Sets up an alarm configuration editor. Init binds an Alarm.AlarmSettings object to binding
' sources, grid combo columns, seven probe alarm panels, the alarm tree and a per-unit schema
' allocation array. Callers construct the control and then call Init with the settings. The
' Settings and DeviceAllocation properties only read or replace their backing fields and rebind
' nothing. Init runs inside a single Try, so its first exception is logged through Var.Event_Logg
' and every later step is skipped.
Imports System.ComponentModel
Imports C1.Win.C1Chart
Imports System.Net.Mail

Partial Public Class uCtrlAlarmConfig
    Inherits System.Windows.Forms.UserControl

    ' ##########################################################################################
    ' Controls
    ' ##########################################################################################

    ' ##########################################################################################
    ' Public Event
    ' ##########################################################################################

    ' ##########################################################################################
    ' Properties
    ' ##########################################################################################
    Public Property DeviceAllocation() As Integer()
        Get
            Return m_DeviceAllocation
        End Get
        Set(ByVal value As Integer())
            ' Replacing the array does not call InitDeviceAllocation, so any display built from
            ' the old array stays as it was.
            m_DeviceAllocation = value
        End Set
    End Property

    Public Property Settings() As Alarm.AlarmSettings
        Get
            Return m_Settings
        End Get
        Set(ByVal value As Alarm.AlarmSettings)
            ' Only the field changes; the binding sources keep the object that Init bound.
            m_Settings = value
        End Set
    End Property

    ' ##########################################################################################
    ' Constructor
    ' ##########################################################################################
    Public Sub New()
        MyBase.New()
        Try
            ' Initialisiert die Designer-generierten Komponenten.
            InitializeComponent()
        Catch ex As Exception
            ' A failed InitializeComponent is logged and not rethrown, so the control can still be
            ' created with missing designer parts.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ' ##########################################################################################
    ' Methoden
    ' ##########################################################################################
    Public Sub Init(ByVal settings As Alarm.AlarmSettings)
        Try
            m_Settings = settings

            ' A blank sender address is replaced with a fixed default before bsMail binds, so the
            ' mail fields never start empty.
            If settings.EmailSettings.SenderAddress = "" Then
                settings.EmailSettings.SenderAddress = "Alarm@alarmsender.example"
            End If

            m_AlarmList = New List(Of NameValueClass)()
            m_PriorityList = New List(Of NameValueClass)()

            ' Only the first schema's alarms feed the grid, so an empty AlarmSchemas throws here
            ' and aborts the rest of Init.
            bsAlarmEntry.DataSource = settings.AlarmSchemas(0).Alarms
            bsAlarmSettings.DataSource = settings
            bsMail.DataSource = settings.EmailSettings

            ' m_AlarmList was freshly created just above, so these calls run before the alarm
            ' column gets its data source.
            UpdateHW4AlarmList()
            UpdateAlarmList()

            ' grid view list
            CollumnAlarm.HeaderText = LNG("$044Alarm")
            CollumnAlarm.ValueMember = "Value"
            CollumnAlarm.DisplayMember = "Name"
            CollumnAlarm.DataSource = m_AlarmList

            m_PriorityList.Add(New NameValueClass(LNG("$200None"), 0))
            m_PriorityList.Add(New NameValueClass(LNG("$201Low"), 1))
            m_PriorityList.Add(New NameValueClass(LNG("$202Medium"), 2))
            ' The stored value is the second argument rather than the position, so High saves 4
            ' and not 3.
            m_PriorityList.Add(New NameValueClass(LNG("$203High"), 4))

            ' grid view list
            CollumnPriority.HeaderText = LNG("$045Priorität")
            CollumnPriority.ValueMember = "Value"
            CollumnPriority.DisplayMember = "Name"
            CollumnPriority.DataSource = m_PriorityList

            For i As Integer = 0 To 6
                Dim pa As New uCtrlProbeAlarm(i)
                ' The Tag carries the probe index 0 to 6, which lets CopyProbeData tell which
                ' panel raised LoadDataRequest.
                pa.Tag = i ' damit die Probe indentifiziert werden kann
                AddHandler pa.LoadDataRequest, AddressOf CopyProbeData
                uxUserAlarmPanel.Controls.Add(pa)
            Next

            FillDigitalInputComboBox()

            ' A "-" placeholder keeps the time column's list from being empty; the event profiles
            ' below get the same guard.
            If settings.TimeProfiles.Count = 0 Then
                settings.TimeProfiles.Add(New Alarm.TimeProfil("-", 0))
            End If

            CollumnTime.HeaderText = LNG("$046Zeit")
            CollumnTime.ValueMember = "ID"
            CollumnTime.DisplayMember = "Name"
            CollumnTime.DataSource = settings.TimeProfiles

            If settings.EventProfiles.Count = 0 Then
                settings.EventProfiles.Add(New Alarm.EventProfil("-", 0))
            End If

            CollumnEvent.HeaderText = LNG("$047Event")
            CollumnEvent.ValueMember = "ID"
            CollumnEvent.DisplayMember = "Name"
            CollumnEvent.DataSource = settings.EventProfiles

            FillPrinterComboBox()
            FillRelaisListBox()

            AlarmTreeView1.Settings = settings
            AlarmTreeView1.InitTree()
            ' This needs InitTree to have built a "SCHEMA" node with at least one child, otherwise
            ' it throws.
            AlarmTreeView1.SelectedNode = AlarmTreeView1.Nodes("SCHEMA").Nodes(0)

            ' The array gets one slot per StrUnit entry, but the loop starts at 1, so index 0
            ' keeps its default 0.
            ReDim m_DeviceAllocation(IniFile.StrUnit.Length - 1)

            For i As Integer = 1 To (IniFile.StrUnit.Length - 1)
                m_DeviceAllocation(i) = IniFile.StrUnit(i).AlarmSchema
            Next

            InitDeviceAllocation()

            UpdateColors()

            ' NameChanged is attached to every schema, user alarm and profile that exists now;
            ' items added later are not covered here.
            For Each al As Alarm.AlarmSchema In settings.AlarmSchemas
                AddHandler al.PropertyChanged, AddressOf NameChanged
            Next

            For Each ua As Alarm.UserAlarm In settings.UserAlarms
                AddHandler ua.PropertyChanged, AddressOf NameChanged
            Next

            For Each t As Alarm.TimeProfil In settings.TimeProfiles
                AddHandler t.PropertyChanged, AddressOf NameChanged
            Next

            For Each e As Alarm.EventProfil In settings.EventProfiles
                AddHandler e.PropertyChanged, AddressOf NameChanged
            Next

            InitLanguage(Me)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


End Class

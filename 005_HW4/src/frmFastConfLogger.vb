' Reads a data logger's configuration on a worker thread, shows it for editing through a binding
' source, and writes the edited values back to the device. The device kind comes from the unit
' record at the INI index. That kind decides which controls are shown and which read routine runs
' on Load. The unit ID, and for 'F' the unit type, decides which write routine runs on OK. Each
' read routine fills a FastConfigSettings and passes it to EndReadDeviceSettings, which moves to
' the UI thread and binds it; the AZ and HL20 reads also keep the raw device objects in
' _ReadedObjects, which their write routines change and send. A shared ManualResetEvent, set in
' FormClosing, shortens retry pauses and stops reads before the thread is joined; named templates
' of settings live as compressed, Base64-encoded XML in one INI field.
Imports System.Threading


Public Class frmFastConfLogger

    Private Enum Pages
        Start = 0
        Settings = 1
        Alarms = 2
        Logging = 3
        [End] = 4
    End Enum

    ''' <summary>
    ''' Device kinds that GetLoggerType resolves from unit ID, unit type or a serial-number lookup.
    ''' Unknown leaves the designer's control visibility as it is and makes StartReadDeviceSettings
    ''' close the dialog during Load.
    ''' </summary>
    Private Enum LoggerDeviceType
        Unknown
        AZ_HL1
        AZ_TL1
        DalreFen_HC2
        DalreFen_PT1000
        DalreFen_CO2
        DalreFenFG2_HC2
        DalreFenFG2_PT1000
        DalreFenFG2_NC_MINI
        DalreFenFG2_NC_MINI_T
        DalreFenFG2_NC_MIDI
        DalreFenFG2_NC_PROB
        HL20
        HL21
    End Enum

    ''' <summary>
    ''' Item for the log-mode combo box: Name is the localized text shown through DisplayMember, and
    ''' Value is the enum that the SelectedValue binding writes to the settings' LogMode.
    ''' </summary>
    Private Class LogModeSelect
        Public Sub New(text As String, unit As FastConfigSettings.ELogMode)
            Me.Name = text
            Me.Value = unit
        End Sub

        Public Property Name As String
        Public Property Value As FastConfigSettings.ELogMode
    End Class

    Private _CurrentPage As Pages = Pages.Start
    ''' <summary>
    ''' Set only in FormClosing. Workers use WaitOne(500) as their retry pause, which returns at
    ''' once once the event is set; read routines also poll WaitOne(0) so they can return without
    ''' calling back into a closing form.
    ''' </summary>
    Private _AbortEvent As ManualResetEvent
    ''' <summary>
    ''' The single worker for the current read or write; each start replaces it, and FormClosing
    ''' joins it.
    ''' </summary>
    Private _Thread As Thread
    ''' <summary>
    ''' Index into the INI unit tables; it is used for the unit record, the unit database firmware
    ''' lookup and the port setup of the AZ and HL20 devices.
    ''' </summary>
    Private _INIIdx As Integer
    ''' <summary>
    ''' Unit record whose ID, type and serial number select the device kind, the read routine and
    ''' the write routine; Nothing yields the Unknown kind.
    ''' </summary>
    Private _Dev As DeviceSettings
    ''' <summary>
    ''' Raw device objects from the last successful read, kept by position. The AZ and HL20 write
    ''' routines take items from it and change them before sending, so device fields the dialog does
    ''' not show go back with the values just read; a write therefore requires a successful read of
    ''' the same kind first. The GP reads store an empty list.
    ''' </summary>
    Private _ReadedObjects As List(Of Object)

    Public Sub New()
        ' Takes the INI index from StrTrv_.iMem.
        Me.New(StrTrv_.iMem)
    End Sub

    Public Sub New(idx As Integer)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _INIIdx = idx
        ' _Dev must be set before Load, because GetLoggerType reads it there to choose controls
        ' and the read routine.
        _Dev = IniFile.StrUnit(_INIIdx)
        ' Created unsignaled, so workers run their full sequence unless the form closes.
        _AbortEvent = New ManualResetEvent(False)
        InitLanguage(Me)
        InitBackground()
    End Sub

    Private Sub frmFastConfLogger_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Visibility is fixed first from the device kind. The read that follows disables the form
        ' and hides the three panels until its result arrives, or closes the dialog for an unknown
        ' kind.
        HideDevSpecificControls()
        StartReadDeviceSettings()
        RestoreTemplateFromIni()

        ' This runs after RestoreTemplateFromIni so that it overrides the enabling of the load
        ' button. Without write rights the read values can still be viewed, but templates and the
        ' OK button that starts the write stay disabled.
        If Not Var.meRight(Var.eUserRights.WriteToDevice) Then
            btLoadTemplate.Enabled = False
            btSaveTemplate.Enabled = False
            btNextOk.Enabled = False

        End If

    End Sub

    Private Sub frmFastConfLogger_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Setting the event first makes a worker waiting in a retry pause, or between HL20 reads,
        ' move on at once. Join then blocks the UI thread until the worker has ended.
        _AbortEvent.Set()
        If _Thread IsNot Nothing Then
            _Thread.Join()
        End If
    End Sub

    Private Sub RestoreTemplateFromIni()
        Try
            ' The load button is enabled only when at least one stored template decodes.
            Dim templates = LoadTemplatesFromIni()
            btLoadTemplate.Enabled = templates.Count > 0
        Catch ex As Exception
            Event_Logg(ex)
            ' Reached if the template list cannot be counted; the stored template text is cleared
            ' so that later loads start from nothing.
            IniFile.StrHW4Set.FastConfTemplate = Nothing
        End Try
    End Sub

    Private Sub btNextOk_Click(sender As System.Object, e As System.EventArgs) Handles btNextOk.Click
        StartWriteDeviceSettings()
    End Sub

    ''' <summary>
    ''' Shows the device clock estimated from the PC clock. DeviceTimeOffset is PC time minus device
    ''' time at read, so subtracting it from Now gives device time; for example, an offset of +90 s
    ''' at PC time 12:00:00 shows 11:58:30. Ticks before a read result is bound do nothing.
    ''' </summary>
    Private Sub tmrUpdateTime_Tick(sender As Object, e As System.EventArgs) Handles tmrUpdateTime.Tick
        If (SettingsBindingSource IsNot Nothing) AndAlso TypeOf (SettingsBindingSource.DataSource) Is FastConfigSettings Then
            Dim fcs = CType(SettingsBindingSource.DataSource, FastConfigSettings)
            Dim timeOffset = fcs.DeviceTimeOffset
            Dim deviceTime = Date.Now.Add(-timeOffset)
            lblDeviceTime.Text = String.Format("{0} {1}", deviceTime.ToShortDateString(), deviceTime.ToLongTimeString())
        End If
    End Sub

    Private Sub cbAutoStart_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbAutoStart.CheckedChanged
        ' UpdateUnboundData calls both check handlers directly, so that picker visibility follows
        ' values set in code.
        dtAutoStartDate.Visible = cbAutoStart.Checked
        dtAutoStartTime.Visible = cbAutoStart.Checked
    End Sub

    Private Sub cbAutoStop_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbAutoStop.CheckedChanged
        dtAutoStopDate.Visible = cbAutoStop.Checked
        dtAutoStopTime.Visible = cbAutoStop.Checked
    End Sub

    Private Sub btSaveTemplate_Click(sender As System.Object, e As System.EventArgs) Handles btSaveTemplate.Click
        SaveNewTemplate()
    End Sub

    Private Sub btLoadTemplate_Click(sender As System.Object, e As System.EventArgs) Handles btLoadTemplate.Click
        ShowTemplatesContextMenu()
    End Sub

    Private Sub btFactory_Click(sender As System.Object, e As System.EventArgs) Handles btFactory.Click
        SetFactorySettings()
    End Sub

    ''' <summary>
    ''' Copies only the user-editable fields of a template onto the bound settings. Device name,
    ''' serial, time offset, battery and interval limits from the read stay as they are.
    ''' ResetBindings refreshes the bound controls, and UpdateUnboundData refreshes the interval
    ''' picker and the auto start/stop pickers, which are not bound. A template interval outside the
    ''' current limits is clamped by the picker's ValueChanged handler when the picker takes the new
    ''' value.
    ''' </summary>
    Private Sub LoadTemplate(settings As FastConfigSettings)
        Try
            Dim fcs = CType(SettingsBindingSource.DataSource, FastConfigSettings)
            fcs.AlarmValue1Enable = settings.AlarmValue1Enable
            fcs.AlarmValue2Enable = settings.AlarmValue2Enable
            fcs.AlarmValue3Enable = settings.AlarmValue3Enable
            fcs.AlarmValue4Enable = settings.AlarmValue4Enable
            fcs.AlarmValue1Low = settings.AlarmValue1Low
            fcs.AlarmValue2Low = settings.AlarmValue2Low
            fcs.AlarmValue3Low = settings.AlarmValue3Low
            fcs.AlarmValue4Low = settings.AlarmValue4Low
            fcs.AlarmValue1Hi = settings.AlarmValue1Hi
            fcs.AlarmValue2Hi = settings.AlarmValue2Hi
            fcs.AlarmValue3Hi = settings.AlarmValue3Hi
            fcs.AlarmValue4Hi = settings.AlarmValue4Hi
            fcs.AlarmValue1Hy = settings.AlarmValue1Hy
            fcs.AlarmValue2Hy = settings.AlarmValue2Hy
            fcs.AlarmValue3Hy = settings.AlarmValue3Hy
            fcs.AlarmValue4Hy = settings.AlarmValue4Hy
            fcs.AutoStartLog = settings.AutoStartLog
            fcs.AutoStartLogTime = settings.AutoStartLogTime
            fcs.AutoStopLog = settings.AutoStopLog
            fcs.AutoStopLogTime = settings.AutoStopLogTime
            fcs.DeviceDescription = settings.DeviceDescription
            fcs.DoStartLogging = settings.DoStartLogging
            fcs.DoUpdateTime = settings.DoUpdateTime
            fcs.LockStartStop = settings.LockStartStop
            fcs.LockStartStop = settings.LockStartStop
            fcs.LogInterval = settings.LogInterval
            fcs.LogMode = settings.LogMode

            SettingsBindingSource.ResetBindings(False)
            UpdateUnboundData()

        Catch ex As Exception
            Event_Logg(ex)
        End Try
    End Sub

    Private Sub HideDevSpecificControls()
        ' GP has no start/stop mode
        ' GP uses integer for interval in sec
        ' A LOT depends on firmware
        Dim devType As LoggerDeviceType
        devType = GetLoggerType()

        ' For Unknown the designer defaults stay, and StartReadDeviceSettings then closes the
        ' form.
        If devType <> LoggerDeviceType.Unknown Then
            Dim bFirstBattery, bFirstHumidityAlarm, bShowAlarm3, bFirmwareCompatibleAutoStart, bShowLogMode, bShowAlarm4, bFirmwareCompatibleStartLock, bShowFactory As Boolean
            Dim nMaxDecimals As Integer
            Dim hl20Firmware As Single
            ' Defaults: battery, alarm 1, alarm 3 and log mode are shown; alarm 4, the auto
            ' start/stop rows, the start lock row and the factory button are hidden; the
            ' description is limited to 12 characters. Each case below changes only what differs,
            ' and HL20 has no case, so it keeps these defaults.
            bFirstBattery = True
            bFirstHumidityAlarm = True
            bShowAlarm3 = True
            bShowAlarm4 = False
            bFirmwareCompatibleAutoStart = False
            bFirmwareCompatibleStartLock = False
            bShowLogMode = True
            nMaxDecimals = 12
            bShowFactory = False
            Select Case devType
                Case LoggerDeviceType.AZ_HL1
                    bShowAlarm3 = False
                    ' The firmware text is cut at the first '-' and its first character is dropped
                    ' before Tools.GetSingleFromString parses it with 0 as second argument. For
                    ' example, 'V1.20-x' passes '1.20', and a value above 1.0 shows the auto
                    ' start/stop rows. Without a version text, the auto and lock rows stay hidden.
                    If Not String.IsNullOrEmpty(StrMyUnitDB(_INIIdx).MyData.FirmwareVersion) Then
                        hl20Firmware = Tools.GetSingleFromString(StrMyUnitDB(_INIIdx).MyData.FirmwareVersion.Split("-"c)(0).Substring(1), 0)
                        bFirmwareCompatibleAutoStart = hl20Firmware > 1.0
                        bFirmwareCompatibleStartLock = True
                    End If
                    ' nMaxDecimals becomes the description box's MaxLength, so AZ descriptions are
                    ' limited to 8 characters.
                    nMaxDecimals = 8
                    bShowFactory = True
                Case LoggerDeviceType.AZ_TL1
                    bFirstHumidityAlarm = False
                    bShowAlarm3 = False
                    If Not String.IsNullOrEmpty(StrMyUnitDB(_INIIdx).MyData.FirmwareVersion) Then
                        hl20Firmware = Tools.GetSingleFromString(StrMyUnitDB(_INIIdx).MyData.FirmwareVersion.Split("-"c)(0).Substring(1), 0)
                        bFirmwareCompatibleAutoStart = hl20Firmware > 1.0
                        bFirmwareCompatibleStartLock = True
                    End If
                    nMaxDecimals = 8
                    bShowFactory = True
                Case LoggerDeviceType.DalreFen_HC2
                    bFirstBattery = False
                    bShowLogMode = False
                Case LoggerDeviceType.DalreFen_PT1000
                    bFirstBattery = False
                    bFirstHumidityAlarm = False
                    bShowAlarm3 = False
                    bShowLogMode = False
                Case LoggerDeviceType.DalreFen_CO2
                    bFirstBattery = False
                    bShowAlarm4 = True
                    bShowLogMode = False
                Case LoggerDeviceType.DalreFenFG2_HC2
                    bShowLogMode = False
                ' PT1000 and MINI_T share this case: they hide the first alarm row and alarm 3, as
                ' well as the log mode.
                Case LoggerDeviceType.DalreFenFG2_PT1000,
                    LoggerDeviceType.DalreFenFG2_NC_MINI_T
                    bFirstHumidityAlarm = False
                    bShowAlarm3 = False
                    bShowLogMode = False
                Case LoggerDeviceType.DalreFenFG2_NC_MIDI
                    bShowAlarm4 = True
                    bShowLogMode = False
                Case LoggerDeviceType.DalreFenFG2_NC_MINI
                    bShowLogMode = False
                Case LoggerDeviceType.DalreFenFG2_NC_PROB
                    bShowLogMode = False
                Case LoggerDeviceType.HL21
                    bFirstHumidityAlarm = False
                    bShowAlarm3 = False
            End Select

            lblBatteryTitle.Visible = bFirstBattery
            lblBattery.Visible = bFirstBattery
            cbAlarm1.Visible = bFirstHumidityAlarm
            tbLowAlarm1.Visible = bFirstHumidityAlarm
            tbHiAlarm1.Visible = bFirstHumidityAlarm
            tbHyAlarm1.Visible = bFirstHumidityAlarm
            ' Alarm 2 is shown for every known kind.
            cbAlarm2.Visible = True
            tbLowAlarm2.Visible = True
            tbHiAlarm2.Visible = True
            tbHyAlarm2.Visible = True
            cbAlarm3.Visible = bShowAlarm3
            tbLowAlarm3.Visible = bShowAlarm3
            tbHiAlarm3.Visible = bShowAlarm3
            tbHyAlarm3.Visible = bShowAlarm3
            cbAlarm4.Visible = bShowAlarm4
            tbLowAlarm4.Visible = bShowAlarm4
            tbHiAlarm4.Visible = bShowAlarm4
            tbHyAlarm4.Visible = bShowAlarm4
            lblAutostart.Visible = bFirmwareCompatibleAutoStart
            cbAutoStart.Visible = bFirmwareCompatibleAutoStart
            dtAutoStartDate.Visible = bFirmwareCompatibleAutoStart
            dtAutoStartTime.Visible = bFirmwareCompatibleAutoStart
            lblAutostop.Visible = bFirmwareCompatibleAutoStart
            cbAutoStop.Visible = bFirmwareCompatibleAutoStart
            dtAutoStopDate.Visible = bFirmwareCompatibleAutoStart
            dtAutoStopTime.Visible = bFirmwareCompatibleAutoStart
            lblLockStartStopTitle.Visible = bFirmwareCompatibleStartLock
            cbLockStartStop.Visible = bFirmwareCompatibleStartLock
            cbLoggingMode.Visible = bShowLogMode
            lblLogModeTitle.Visible = bShowLogMode
            tbDeviceDescription.MaxLength = nMaxDecimals
            btFactory.Visible = bShowFactory

        End If
    End Sub

    Private Sub StartReadDeviceSettings()
        _Thread = Nothing

        ' The read routine is picked by device kind. All four families share the same contract:
        ' they end in EndReadDeviceSettings, or they return silently if the form is closing.
        Select Case GetLoggerType()
            Case LoggerDeviceType.AZ_HL1,
                LoggerDeviceType.AZ_TL1
                _Thread = New Thread(AddressOf ReadAZHLDevice)
            Case LoggerDeviceType.DalreFen_HC2,
                LoggerDeviceType.DalreFen_PT1000,
                LoggerDeviceType.DalreFen_CO2
                _Thread = New Thread(AddressOf ReadGPDevice)
            Case LoggerDeviceType.DalreFenFG2_HC2,
                LoggerDeviceType.DalreFenFG2_PT1000,
                LoggerDeviceType.DalreFenFG2_NC_MINI,
                LoggerDeviceType.DalreFenFG2_NC_MINI_T,
                LoggerDeviceType.DalreFenFG2_NC_MIDI,
                LoggerDeviceType.DalreFenFG2_NC_PROB

                _Thread = New Thread(AddressOf ReadGPFG2Device)
            Case LoggerDeviceType.HL20,
                LoggerDeviceType.HL21
                _Thread = New Thread(AddressOf ReadHL20Device)
            Case LoggerDeviceType.Unknown
                _Thread = Nothing
        End Select

        If _Thread IsNot Nothing Then
            ' The whole form is disabled and the panels hidden until EndReadDeviceSettings shows
            ' them again or closes the dialog.
            Enabled = False
            pnlSettings.Visible = False
            pnlAlarms.Visible = False
            pnlLogging.Visible = False
            lblProgInfo.Text = LNG(10, "Lese Config")
            _Thread.Start()
            Return
        End If
        ' Reached for Unknown only, so Close is called from inside Load.
        Close()
    End Sub

    Private Sub EndReadDeviceSettings(fastConfigSettings As FastConfigSettings)
        ' Worker threads call this method, and it re-posts itself to the UI thread with
        ' BeginInvoke before touching any control.
        If InvokeRequired Then
            BeginInvoke(Sub() EndReadDeviceSettings(fastConfigSettings))
            Return
        End If

        If fastConfigSettings IsNot Nothing Then
            ' Replaces any earlier data source. Combo items and the interval handler are attached
            ' only here, after a successful read, so OnIntervalChanged never runs without a bound
            ' FastConfigSettings.
            SettingsBindingSource.DataSource = fastConfigSettings
            UpdateUnboundData()
            AddComboBoxes()
            AddHandlers()
            Enabled = True
            pnlSettings.Visible = True
            pnlAlarms.Visible = True
            pnlLogging.Visible = True
            Return
        End If
        ' A failed read, passed as Nothing, closes the dialog; enabled first, as a disabled form
        ' ignores Close under Mono.
        Enabled = True
        Close()
    End Sub

    Private Sub StartWriteDeviceSettings()
        _Thread = Nothing

        ' The write routine is chosen by unit ID, with the unit type also checked for 'F'. An ID
        ' with no routine closes the dialog without writing anything.
        If _Dev.sUnitID = "a" Then
            _Thread = New Thread(AddressOf WriteAZHLDevice)
        ElseIf (_Dev.sUnitID = "F") AndAlso ((_Dev.sUnitType = 120) Or (_Dev.sUnitType = 121)) Then ' HL20 AND HL21
            _Thread = New Thread(AddressOf WriteHL20Device)
        ElseIf _Dev.sUnitID = "G" Then
            _Thread = New Thread(AddressOf WriteGPDevice)
        ElseIf _Dev.sUnitID = "g" Then
            _Thread = New Thread(AddressOf WriteGPFG2Device)
        End If

        If _Thread IsNot Nothing Then
            Enabled = False
            lblProgInfo.Text = LNG(11, "Schreibe Config")
            ' The interval picker is not data-bound, so its value is copied into the settings
            ' before the worker reads them.
            TakeUnboundData()
            _Thread.Start()
            Return
        End If
        Close()
    End Sub

    Private Sub EndWriteDeviceSettings(result As Boolean)
        ' Same UI-thread re-posting as EndReadDeviceSettings.
        If InvokeRequired Then
            BeginInvoke(Sub() EndWriteDeviceSettings(result))
            Return
        End If

        ' Enabled first: a disabled form ignores Close under Mono.
        Enabled = True
        ' On success the dialog closes. On failure it stays open and enabled, so the user can
        ' press OK again to retry the whole write.
        If result Then
            Close()
        Else
            MsgBox(LNG(12, "error"))
        End If
    End Sub

    Private Sub UpdateUnboundData()
        Dim fcs = CType(SettingsBindingSource.DataSource, FastConfigSettings)
        ' The picker holds a Date, so the interval is shown as a time of day on a fixed date; for
        ' example, 90 s shows as 00:01:30. TakeUnboundData reads back only TimeOfDay, which is why
        ' every MaxInterval set by the read routines stays below 24 h.
        dtInterval.Value = New Date(2000, 1, 1).Add(fcs.LogInterval)
        ' NaN marks a family without a battery reading (the GP read sets it) and is shown as '-'.
        ' Otherwise the value is formatted with one decimal, so 87.46 shows as '87.5 %'.
        If Not Single.IsNaN(fcs.Battery) Then
            lblBattery.Text = String.Format("{0:0.0} %", fcs.Battery)
        Else
            lblBattery.Text = "-"
        End If
        ' Calling the handlers directly makes picker visibility match the check boxes even when
        ' Checked did not change.
        cbAutoStart_CheckedChanged(Me, New System.EventArgs)
        cbAutoStop_CheckedChanged(Me, New System.EventArgs)
    End Sub

    Private Sub TakeUnboundData()
        Dim fcs = CType(SettingsBindingSource.DataSource, FastConfigSettings)
        fcs.LogInterval = dtInterval.Value.TimeOfDay
    End Sub

    Private Sub AddComboBoxes()
        Dim lsl As New List(Of LogModeSelect)
        lsl.Add(New LogModeSelect(LNG(404, "Start/Stop"), FastConfigSettings.ELogMode.StartStop))
        lsl.Add(New LogModeSelect(LNG(405, "Endlos"), FastConfigSettings.ELogMode.Loop))
        ' Old bindings are cleared before the list is set. OnPropertyChanged makes a new selection
        ' update LogMode at once rather than on validation.
        cbLoggingMode.DataBindings.Clear()
        cbLoggingMode.DataSource = lsl
        cbLoggingMode.ValueMember = "Value"
        cbLoggingMode.DisplayMember = "Name"
        cbLoggingMode.DataBindings.Add("SelectedValue", SettingsBindingSource, "LogMode", False, DataSourceUpdateMode.OnPropertyChanged)
    End Sub

    Private Sub AddHandlers()
        ' This handler is added after UpdateUnboundData has set the read interval, so the value as
        ' read is not clamped when it arrives.
        AddHandler dtInterval.ValueChanged, AddressOf OnIntervalChanged
    End Sub

    Private Sub OnIntervalChanged(sender As Object, e As EventArgs)
        Dim fcs = CType(SettingsBindingSource.DataSource, FastConfigSettings)
        ' Clamps the picker to the limits the read routine set; with the AZ limits of 30 s to
        ' 23:59, choosing 00:00:10 snaps to 00:00:30. Setting Value raises this handler again,
        ' which then finds the value in range and stops.
        If dtInterval.Value.TimeOfDay < fcs.MinInterval Then
            dtInterval.Value = New Date(2000, 1, 1).Add(fcs.MinInterval)
        ElseIf dtInterval.Value.TimeOfDay > fcs.MaxInterval Then
            dtInterval.Value = New Date(2000, 1, 1).Add(fcs.MaxInterval)
        End If
    End Sub

    Private Sub UpdateProgress(value As Integer, max As Integer)
        If InvokeRequired Then
            ' BeginInvoke, as in EndReadDeviceSettings: the worker goes on without waiting for the
            ' UI thread, which may be blocked in FormClosing's Join.
            BeginInvoke(Sub() UpdateProgress(value, max))
            Return
        End If

        ' value equal to max means done, so the progress panel goes behind the other controls.
        ' Otherwise max is at least 1 and value is capped at max, so the ProgressBar never
        ' receives an out-of-range value.
        If value = max Then
            tlpProg.SendToBack()
        Else
            max = Math.Max(max, 1)
            value = Math.Min(value, max)
            pbProg.Maximum = max
            pbProg.Value = value
            tlpProg.BringToFront()
        End If
    End Sub

    Private Function GetLoggerType() As LoggerDeviceType
        ' The kind comes from the unit record: 'a' by unit type 0 or 1, 'G' and 'g' by their
        ' serial-number lookups, and 'F' by unit type 120 or 121. Any other combination, or a
        ' missing record, gives Unknown.
        If _Dev Is Nothing Then
            Return LoggerDeviceType.Unknown
        End If

        If _Dev.sUnitID = "a" Then
            If _Dev.sUnitType = "0" Then
                Return LoggerDeviceType.AZ_HL1
            ElseIf _Dev.sUnitType = "1" Then
                Return LoggerDeviceType.AZ_TL1
            End If
        ElseIf _Dev.sUnitID = "G" Then
            ' The 'G' family is classified from its serial number by DeviceInfo.GetDeviceType.
            Dim idInfo = DalreFen.DeviceInfo.GetDeviceType(_Dev.sUnitSerialNumber)
            If idInfo = DalreFen.DeviceInfo.DeviceType.HC2 Then
                Return LoggerDeviceType.DalreFen_HC2
            ElseIf idInfo = DalreFen.DeviceInfo.DeviceType.PT1000 Then
                Return LoggerDeviceType.DalreFen_PT1000
            ElseIf idInfo = DalreFen.DeviceInfo.DeviceType.CO2 Then
                Return LoggerDeviceType.DalreFen_CO2
            End If
        ElseIf _Dev.sUnitID = "g" Then
            ' The 'g' family takes Type from the device table entry for this serial number.
            Dim idInfo = DalreFenFG2.Devices(_Dev.sUnitSerialNumber).Type
            If idInfo = JaldaTro.Model.IdentifyEntry.DeviceType.HLRCB Then
                Return LoggerDeviceType.DalreFenFG2_HC2
            ElseIf idInfo = JaldaTro.Model.IdentifyEntry.DeviceType.HLRCT Then
                Return LoggerDeviceType.DalreFenFG2_PT1000
            ElseIf idInfo = JaldaTro.Model.IdentifyEntry.DeviceType.NEO_MINI_RHT Then
                Return LoggerDeviceType.DalreFenFG2_NC_MINI
            ElseIf idInfo = JaldaTro.Model.IdentifyEntry.DeviceType.NEO_MINI_T Then
                Return LoggerDeviceType.DalreFenFG2_NC_MINI_T
            ElseIf idInfo = JaldaTro.Model.IdentifyEntry.DeviceType.NEO_MIDI Then
                Return LoggerDeviceType.DalreFenFG2_NC_MIDI
            ElseIf idInfo = JaldaTro.Model.IdentifyEntry.DeviceType.NEO_PROBOX Then
                Return LoggerDeviceType.DalreFenFG2_NC_PROB
            End If
        ElseIf _Dev.sUnitID = "F" Then
            If _Dev.sUnitType = "120" Then
                Return LoggerDeviceType.HL20
            ElseIf _Dev.sUnitType = "121" Then
                Return LoggerDeviceType.HL21
            End If
        End If

        Return LoggerDeviceType.Unknown
    End Function

    Private Sub InitBackground()
        If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
            ' The picture is drawn scaled into a 510×300 premultiplied-ARGB bitmap with
            ' nearest-neighbor interpolation, and the form then stretches that bitmap. The source
            ' image is disposed; the bitmap stays with the form as its background.
            Dim bm As New Bitmap(510, 300, Drawing.Imaging.PixelFormat.Format32bppPArgb)
            Dim g As Graphics = Graphics.FromImage(bm)
            g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
            Using Img As System.Drawing.Image = System.Drawing.Image.FromFile(AppDirectory & "/picture/picSYS1a0.bmp")
                g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
            End Using
            Me.BackgroundImage = bm
            Me.BackgroundImageLayout = ImageLayout.Stretch
            g.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and requires ReadAZHLDevice's objects. It writes the clock first
    ''' if requested, then properties, log config and, when it was read, the auto start/stop block.
    ''' Each write is retried once after a pause; the first failure that persists stops the
    ''' sequence, and the result goes to EndWriteDeviceSettings.
    ''' </summary>
    Private Sub WriteAZHLDevice()
        Dim dev As New IxlaVia.HL1.HL1Device(IxlaVia.Communication.ePortType.COM, "")
        frmAZHL.SetAZHLPortSettings(_INIIdx, dev)
        Dim props = CType(_ReadedObjects(0), IxlaVia.HL1.HL1DeviceProperties)
        Dim logCfg = CType(_ReadedObjects(2), IxlaVia.HL1.HL1DeviceLogConfig)
        Dim logStartStopCfg = CType(_ReadedObjects(4), IxlaVia.HL1.HL1DeviceLogAutoStartStopConfig)
        Dim fcs = CType(SettingsBindingSource.DataSource, FastConfigSettings)

        ' Merge Properties from fcs to device
        props.Description = fcs.DeviceDescription
        props.MenuKeyOnlyMode = fcs.LockStartStop
        props.Alarm1Low = fcs.AlarmValue1Low
        props.Alarm1Hi = fcs.AlarmValue1Hi
        props.Alarm1Hy = fcs.AlarmValue1Hy
        props.Alarm1Enable = fcs.AlarmValue1Enable
        props.Alarm2Low = fcs.AlarmValue2Low
        props.Alarm2Hi = fcs.AlarmValue2Hi
        props.Alarm2Hy = fcs.AlarmValue2Hy
        props.Alarm2Enable = fcs.AlarmValue2Enable
        ' Any mode other than StartStop maps to the device's loop mode.
        logCfg.LoggingMode = If(fcs.LogMode = FastConfigSettings.ELogMode.StartStop, IxlaVia.HL1.HL1DeviceLogConfig.eLogMode.STARTSTOP, IxlaVia.HL1.HL1DeviceLogConfig.eLogMode.Loop)
        ' The interval goes to the device in whole seconds, rounded; for example, 00:01:30 gives
        ' 90.
        logCfg.LoggingInterval = Convert.ToInt32(fcs.LogInterval.TotalSeconds())
        logCfg.LoggingEnabled = fcs.DoStartLogging
        If logStartStopCfg IsNot Nothing Then
            logStartStopCfg.AutoStartEnable = fcs.AutoStartLog
            logStartStopCfg.AutoStartTime = fcs.AutoStartLogTime
            logStartStopCfg.AutoStopEnable = fcs.AutoStopLog
            logStartStopCfg.AutoStopTime = fcs.AutoStopLogTime
        End If

        Dim code = IxlaVia.AsciiProtocol.eCODE.SUCCESS

        If fcs.DoUpdateTime Then
            UpdateProgress(1, 10)
            Dim timeCfg As New IxlaVia.HL1.HL1DeviceTimeInfo(Now)
            code = dev.Write(timeCfg)
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                ' The wait lasts up to 500 ms, or less if the form is closing; the retry takes the
                ' current time again, so the pause does not set the clock behind.
                _AbortEvent.WaitOne(500)
                timeCfg.Time = DateTime.Now
                code = dev.Write(timeCfg)
            End If
        End If

        If code = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
            Dim properties() As IxlaVia.IWriteProperty =
                {
                    props,
                    logCfg
                }

            If logStartStopCfg IsNot Nothing Then
                ' ReDim Preserve grows the array from two to three items, keeping props and logCfg
                ' ahead of the auto block.
                ReDim Preserve properties(2)
                properties(2) = logStartStopCfg
            End If

            For Each writeProp In properties
                ' Progress is index over count+1, so three items show 0/4, 1/4 and 2/4.
                UpdateProgress(Array.IndexOf(properties, writeProp), properties.Length + 1)

                code = dev.Write(writeProp)

                If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    _AbortEvent.WaitOne(500)
                    code = dev.Write(writeProp)
                End If

                If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    Exit For
                End If
            Next
        End If

        EndWriteDeviceSettings(code = IxlaVia.AsciiProtocol.eCODE.SUCCESS)
    End Sub

    ''' <summary>
    ''' Reads an AZ logger like frmAZHLLog does: properties, status, log configuration and
    ''' measurement, and the auto start/stop block from firmware above 1.0 only. The objects are
    ''' kept at the indexes WriteAZHLDevice takes them from (0, 2, 4; 4 is Nothing without the
    ''' auto block).
    ''' </summary>
    Private Sub ReadAZHLDevice()
        Dim dev As New IxlaVia.HL1.HL1Device(IxlaVia.Communication.ePortType.COM, "")
        frmAZHL.SetAZHLPortSettings(_INIIdx, dev)
        Dim props As New IxlaVia.HL1.HL1DeviceProperties
        Dim status As New IxlaVia.HL1.HL1DeviceStatus
        Dim logCfg As New IxlaVia.HL1.HL1DeviceLogConfig
        Dim meas As New IxlaVia.HL1.HL1DeviceMeasurement
        Dim logStartStopCfg As IxlaVia.HL1.HL1DeviceLogAutoStartStopConfig = Nothing
        Dim readproperties() As IxlaVia.IReadProperty = {props, status, logCfg, meas}
        Dim code = IxlaVia.AsciiProtocol.eCODE.SUCCESS

        ' Reads run in array order, and each failed read is retried once. The loop stops on a
        ' failure that persists, or as soon as the form is closing.
        For Each readProp In readproperties
            UpdateProgress(Array.IndexOf(readproperties, readProp), readproperties.Length + 2)
            code = dev.Read(readProp)
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                _AbortEvent.WaitOne(500)
                code = dev.Read(readProp)
            End If
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS OrElse _AbortEvent.WaitOne(0) Then Exit For
        Next

        ' The auto block is read only when all four reads succeeded, and the firmware number is
        ' taken from the measurement's version text, parsed as in HideDevSpecificControls. A
        ' failed auto read fails the whole read, because it has no retry.
        If code = IxlaVia.AsciiProtocol.eCODE.SUCCESS AndAlso Tools.GetSingleFromString(meas.Version.Split("-"c)(0).Substring(1), 0) > 1.0 Then
            logStartStopCfg = New IxlaVia.HL1.HL1DeviceLogAutoStartStopConfig
            code = dev.Read(logStartStopCfg)
        End If

        ' Progress is marked done before the abort check, so the panel goes back even when no
        ' result follows.
        UpdateProgress(1, 1)

        ' When the form is closing, no callback is made; the UI thread is waiting in Join.
        If _AbortEvent.WaitOne(0) Then Return

        If code = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
            _ReadedObjects = New List(Of Object)({props, status, logCfg, meas, logStartStopCfg})

            Dim fcs As New FastConfigSettings
            fcs.DeviceName = GetDefaultDeviceName(_Dev.sUnitID, _Dev.sUnitType)
            fcs.DeviceSerial = meas.Serialnumber.Trim
            fcs.DeviceVersion = meas.Version
            fcs.DeviceDescription = props.Description
            ' Stored as PC time minus device time; tmrUpdateTime subtracts it from Now to show the
            ' device clock.
            fcs.DeviceTimeOffset = DateTime.Now - status.DeviceDateTime
            fcs.Battery = status.BatteryStatus
            fcs.LockStartStop = props.MenuKeyOnlyMode
            fcs.AlarmValue1Low = props.Alarm1Low
            fcs.AlarmValue1Hi = props.Alarm1Hi
            fcs.AlarmValue1Hy = props.Alarm1Hy
            fcs.AlarmValue1Enable = props.Alarm1Enable
            fcs.AlarmValue2Low = props.Alarm2Low
            fcs.AlarmValue2Hi = props.Alarm2Hi
            fcs.AlarmValue2Hy = props.Alarm2Hy
            fcs.AlarmValue2Enable = props.Alarm2Enable
            fcs.LogMode = If(logCfg.LoggingMode = IxlaVia.HL1.HL1DeviceLogConfig.eLogMode.StartStop, FastConfigSettings.ELogMode.StartStop, FastConfigSettings.ELogMode.Loop)
            ' The device reports the interval in whole seconds.
            fcs.LogInterval = TimeSpan.FromSeconds(logCfg.LoggingInterval)
            If logStartStopCfg IsNot Nothing Then
                fcs.AutoStartLog = logStartStopCfg.AutoStartEnable
                fcs.AutoStartLogTime = logStartStopCfg.AutoStartTime
                fcs.AutoStopLog = logStartStopCfg.AutoStopEnable
                fcs.AutoStopLogTime = logStartStopCfg.AutoStopTime
            End If
            ' AZ limits, as frmAZHLLog's interval picker: 30 s to 23:59.
            fcs.MinInterval = TimeSpan.FromSeconds(30)
            fcs.MaxInterval = New TimeSpan(23, 59, 0)
            EndReadDeviceSettings(fcs)
            Return
        End If
        EndReadDeviceSettings(Nothing)
    End Sub

    ''' <summary>
    ''' Stops monitoring, then reads the parameters for this serial with one retry after a pause.
    ''' The values are taken from the device table entry once ReadParameter succeeds.
    ''' </summary>
    Private Sub ReadGPDevice()
        UpdateProgress(1, 2)
        DalreFen.AbortMonitoring()
        Dim id = DalreFen.Devices(_Dev.sUnitSerialNumber)
        Dim success = DalreFen.ReadParameter(id.Serial)
        If Not success Then
            _AbortEvent.WaitOne(500)
            success = DalreFen.ReadParameter(id.Serial)
        End If
        UpdateProgress(1, 1)
        If _AbortEvent.WaitOne(0) Then Return
        If success Then
            ' DalreFen writes do not use the read objects, so the list is left empty.
            _ReadedObjects = New List(Of Object)
            Dim fcs As New FastConfigSettings
            fcs.DeviceName = id.Name
            fcs.DeviceSerial = id.Serial
            fcs.DeviceDescription = id.Description
            ' The time deviation is negated to fit the PC-minus-device convention. A deviation of
            ' 30 gives an offset of −30 s, so the displayed device time runs 30 s ahead of the PC.
            fcs.DeviceTimeOffset = TimeSpan.FromSeconds(0 - id.TimeDeviation)
            ' This family reports no battery level; NaN makes UpdateUnboundData show '-'.
            fcs.Battery = Single.NaN
            fcs.AlarmValue1Low = id.AlarmHumiLo
            fcs.AlarmValue1Hi = id.AlarmHumiHi
            fcs.AlarmValue1Hy = id.AlarmHumiHyst
            fcs.AlarmValue1Enable = id.AlarmHumiEnable
            fcs.AlarmValue2Low = id.AlarmTempLo
            fcs.AlarmValue2Hi = id.AlarmTempHi
            fcs.AlarmValue2Hy = id.AlarmTempHyst
            fcs.AlarmValue2Enable = id.AlarmTempEnable
            fcs.AlarmValue3Low = id.AlarmCalcLo
            fcs.AlarmValue3Hi = id.AlarmCalcHi
            fcs.AlarmValue3Hy = id.AlarmCalcHyst
            fcs.AlarmValue3Enable = id.AlarmCalcEnable
            fcs.AlarmValue4Low = id.AlarmCO2Lo
            fcs.AlarmValue4Hi = id.AlarmCO2Hi
            fcs.AlarmValue4Hy = id.AlarmCO2Hyst
            fcs.AlarmValue4Enable = id.AlarmCO2Enable
            ' Loop is fixed here because this family's log-mode row is hidden.
            fcs.LogMode = FastConfigSettings.ELogMode.Loop
            fcs.LogInterval = TimeSpan.FromSeconds(id.Interval)
            ' DalreFen limits: 1 min to 12 h.
            fcs.MinInterval = TimeSpan.FromMinutes(1)
            fcs.MaxInterval = TimeSpan.FromHours(12)
            EndReadDeviceSettings(fcs)
            Return
        End If
        EndReadDeviceSettings(Nothing)
    End Sub

    ''' <summary>
    ''' Puts the edited values into the device table entry for the serial. It then sets the clock if
    ''' requested and programs the parameters by serial, each step with one retry after a pause.
    ''' </summary>
    Private Sub WriteGPDevice()
        Dim idStruct = DalreFen.Devices(_Dev.sUnitSerialNumber)
        Dim fcs = CType(SettingsBindingSource.DataSource, FastConfigSettings)
        idStruct.Description = fcs.DeviceDescription
        idStruct.AlarmHumiLo = fcs.AlarmValue1Low
        idStruct.AlarmHumiHi = fcs.AlarmValue1Hi
        idStruct.AlarmHumiHyst = fcs.AlarmValue1Hy
        idStruct.AlarmHumiEnable = fcs.AlarmValue1Enable
        idStruct.AlarmTempLo = fcs.AlarmValue2Low
        idStruct.AlarmTempHi = fcs.AlarmValue2Hi
        idStruct.AlarmTempHyst = fcs.AlarmValue2Hy
        idStruct.AlarmTempEnable = fcs.AlarmValue2Enable
        idStruct.AlarmCalcLo = fcs.AlarmValue3Low
        idStruct.AlarmCalcHi = fcs.AlarmValue3Hi
        idStruct.AlarmCalcHyst = fcs.AlarmValue3Hy
        idStruct.AlarmCalcEnable = fcs.AlarmValue3Enable
        idStruct.AlarmCO2Lo = fcs.AlarmValue4Low
        idStruct.AlarmCO2Hi = fcs.AlarmValue4Hi
        idStruct.AlarmCO2Hyst = fcs.AlarmValue4Hy
        idStruct.AlarmCO2Enable = fcs.AlarmValue4Enable
        ' Whole seconds, rounded; for example, 00:10:00 gives 600.
        idStruct.Interval = Convert.ToInt32(fcs.LogInterval.TotalSeconds)
        ' StopMode is 0 when logging should run and 123 otherwise.
        idStruct.StopMode = If(fcs.DoStartLogging, 0, 123)

        Dim success As Boolean = True

        If fcs.DoUpdateTime Then
            UpdateProgress(1, 3)
            success = DalreFen.UpdateTime(idStruct.Serial)
            If Not success Then
                _AbortEvent.WaitOne(500)
                success = DalreFen.UpdateTime(idStruct.Serial)
            End If
        End If

        ' Monitoring is stopped after the clock step and before programming, whatever the clock
        ' step returned.
        DalreFen.AbortMonitoring()

        ' A failed clock update skips programming and is reported as a failed write.
        If success Then
            UpdateProgress(2, 3)
            success = DalreFen.ProgramParameter(idStruct.Serial)
            If Not success Then
                _AbortEvent.WaitOne(500)
                success = DalreFen.ProgramParameter(idStruct.Serial)
            End If
        End If

        EndWriteDeviceSettings(success)
    End Sub

    ''' <summary>
    ''' Same flow as ReadGPDevice. Here the time deviation is used directly as a TimeSpan, the
    ''' battery level comes from the device, and the interval is read as a TimeSpan.
    ''' </summary>
    Private Sub ReadGPFG2Device()
        UpdateProgress(1, 2)
        DalreFenFG2.AbortMonitoring()
        Dim id = DalreFenFG2.Devices(_Dev.sUnitSerialNumber)
        Dim success = DalreFenFG2.ReadParameters(id.Serial)
        If Not success Then
            _AbortEvent.WaitOne(500)
            success = DalreFenFG2.ReadParameters(id.Serial)
        End If
        UpdateProgress(1, 1)
        If _AbortEvent.WaitOne(0) Then Return
        If success Then
            _ReadedObjects = New List(Of Object)
            Dim fcs As New FastConfigSettings
            fcs.DeviceName = id.DeviceName
            fcs.DeviceSerial = id.Serial
            fcs.DeviceDescription = id.Description
            fcs.DeviceTimeOffset = id.TimeDeviation
            fcs.Battery = id.Battery
            fcs.AlarmValue1Low = id.AlarmHumiLo
            fcs.AlarmValue1Hi = id.AlarmHumiHi
            fcs.AlarmValue1Hy = id.AlarmHumiHyst
            fcs.AlarmValue1Enable = id.AlarmHumiEnable
            fcs.AlarmValue2Low = id.AlarmTempLo
            fcs.AlarmValue2Hi = id.AlarmTempHi
            fcs.AlarmValue2Hy = id.AlarmTempHyst
            fcs.AlarmValue2Enable = id.AlarmTempEnable
            fcs.AlarmValue3Low = id.AlarmCalcLo
            fcs.AlarmValue3Hi = id.AlarmCalcHi
            fcs.AlarmValue3Hy = id.AlarmCalcHyst
            fcs.AlarmValue3Enable = id.AlarmCalcEnable
            fcs.AlarmValue4Low = id.AlarmCO2Lo
            fcs.AlarmValue4Hi = id.AlarmCO2Hi
            fcs.AlarmValue4Hy = id.AlarmCO2Hyst
            fcs.AlarmValue4Enable = id.AlarmCO2Enable
            fcs.LogMode = FastConfigSettings.ELogMode.Loop
            fcs.LogInterval = id.LogginInterval
            fcs.MinInterval = TimeSpan.FromMinutes(1)
            fcs.MaxInterval = TimeSpan.FromHours(12)
            EndReadDeviceSettings(fcs)
            Return
        End If
        EndReadDeviceSettings(Nothing)
    End Sub

    ''' <summary>
    ''' Same steps as WriteGPDevice. Here the interval is passed as a TimeSpan, and logging is
    ''' switched through LogginEnabled instead of StopMode.
    ''' </summary>
    Private Sub WriteGPFG2Device()
        Dim idStruct = DalreFenFG2.Devices(_Dev.sUnitSerialNumber)
        Dim fcs = CType(SettingsBindingSource.DataSource, FastConfigSettings)
        idStruct.Description = fcs.DeviceDescription
        idStruct.AlarmHumiLo = fcs.AlarmValue1Low
        idStruct.AlarmHumiHi = fcs.AlarmValue1Hi
        idStruct.AlarmHumiHyst = fcs.AlarmValue1Hy
        idStruct.AlarmHumiEnable = fcs.AlarmValue1Enable
        idStruct.AlarmTempLo = fcs.AlarmValue2Low
        idStruct.AlarmTempHi = fcs.AlarmValue2Hi
        idStruct.AlarmTempHyst = fcs.AlarmValue2Hy
        idStruct.AlarmTempEnable = fcs.AlarmValue2Enable
        idStruct.AlarmCalcLo = fcs.AlarmValue3Low
        idStruct.AlarmCalcHi = fcs.AlarmValue3Hi
        idStruct.AlarmCalcHyst = fcs.AlarmValue3Hy
        idStruct.AlarmCalcEnable = fcs.AlarmValue3Enable
        idStruct.AlarmCO2Lo = fcs.AlarmValue4Low
        idStruct.AlarmCO2Hi = fcs.AlarmValue4Hi
        idStruct.AlarmCO2Hyst = fcs.AlarmValue4Hy
        idStruct.AlarmCO2Enable = fcs.AlarmValue4Enable
        idStruct.LogginInterval = fcs.LogInterval
        idStruct.LogginEnabled = fcs.DoStartLogging

        Dim success As Boolean = True

        If fcs.DoUpdateTime Then
            UpdateProgress(1, 3)
            success = DalreFenFG2.UpdateTime(idStruct.Serial)
            If Not success Then
                _AbortEvent.WaitOne(500)
                success = DalreFenFG2.UpdateTime(idStruct.Serial)
            End If
        End If

        DalreFenFG2.AbortMonitoring()

        If success Then
            UpdateProgress(2, 3)
            success = DalreFenFG2.ProgramParameters(idStruct.Serial)
            If Not success Then
                _AbortEvent.WaitOne(500)
                success = DalreFenFG2.ProgramParameters(idStruct.Serial)
            End If
        End If

        EndWriteDeviceSettings(success)
    End Sub

    ''' <summary>
    ''' Reads properties, measurement, log settings and status info in that order, each retried once
    ''' after a pause. It stops on a failure that persists, and returns without a callback as soon
    ''' as the form is closing.
    ''' </summary>
    Private Sub ReadHL20Device()
        Dim dev As New IxlaVia.HL20("F"c)
        frmHL20.SetRoPcbPortSettings(_INIIdx, dev)
        Dim prop As New IxlaVia.HL20.HL20Properties
        Dim gen As New IxlaVia.DeviceBase.DeviceMeasurement
        Dim loggsetting As New IxlaVia.HygroClip.DeviceLogSettings
        Dim rtc As New IxlaVia.HL20.HL20StatusInfo
        Dim readproperties() As IxlaVia.IReadProperty = {prop, gen, loggsetting, rtc}
        Dim code = IxlaVia.AsciiProtocol.eCODE.SUCCESS

        For Each readProp In readproperties
            ' Progress is index over count+1, so four reads show 0/5 through 3/5.
            UpdateProgress(Array.IndexOf(readproperties, readProp), readproperties.Length + 1)

            code = dev.Read(readProp)

            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                _AbortEvent.WaitOne(500)
                code = dev.Read(readProp)
            End If

            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Exit For
            End If


            If _AbortEvent.WaitOne(0) Then
                Return
            End If
        Next

        UpdateProgress(1, 1)

        If _AbortEvent.WaitOne(0) Then Return

        If code = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then

            ' All four objects are kept in read order, so WriteHL20Device finds the properties at
            ' 0 and the log settings at 2.
            _ReadedObjects = New List(Of Object)(readproperties)

            Dim fcs As New FastConfigSettings
            fcs.DeviceName = GetDefaultDeviceName(_Dev.sUnitID, _Dev.sUnitType)
            fcs.DeviceSerial = gen.Serialnumber.Trim
            fcs.DeviceDescription = prop.Description
            fcs.DeviceTimeOffset = DateTime.Now - rtc.DeviceTime
            fcs.Battery = rtc.BatteryStatusPercent
            fcs.AlarmValue1Low = prop.Alarm1Low
            fcs.AlarmValue1Hi = prop.Alarm1Hi
            fcs.AlarmValue1Hy = prop.Alarm1Hy
            fcs.AlarmValue1Enable = prop.Alarm1Enable
            fcs.AlarmValue2Low = prop.Alarm2Low
            fcs.AlarmValue2Hi = prop.Alarm2Hi
            fcs.AlarmValue2Hy = prop.Alarm2Hy
            fcs.AlarmValue2Enable = prop.Alarm2Enable
            fcs.AlarmValue3Low = prop.Alarm3Low
            fcs.AlarmValue3Hi = prop.Alarm3Hi
            fcs.AlarmValue3Hy = prop.Alarm3Hy
            fcs.AlarmValue3Enable = prop.Alarm3Enable
            ' Device mode 1 maps to StartStop; any other value maps to Loop.
            fcs.LogMode = If(loggsetting.Mode = 1, FastConfigSettings.ELogMode.StartStop, FastConfigSettings.ELogMode.Loop)
            fcs.LogInterval = loggsetting.Intervall
            ' HL20 interval limits: 5 s to 1 h.
            fcs.MinInterval = TimeSpan.FromSeconds(5)
            fcs.MaxInterval = TimeSpan.FromHours(1)
            EndReadDeviceSettings(fcs)
            Return
        End If
        EndReadDeviceSettings(Nothing)
    End Sub

    ''' <summary>
    ''' Writes the dialog values over the objects from ReadHL20Device. When the device log is
    ''' stopped and logging should start, the log settings are first sent once with a started status
    ''' and the current start time. Then the mode, interval and a fresh start time are set on the
    ''' same object, with the status stopped. After that the clock is written if requested, and
    ''' finally the properties and log settings are sent.
    ''' </summary>
    Private Sub WriteHL20Device()
        Dim dev As New IxlaVia.HL20("F"c)
        frmHL20.SetRoPcbPortSettings(_INIIdx, dev)
        Dim props = CType(_ReadedObjects(0), IxlaVia.HL20.HL20Properties)
        Dim logCfg = CType(_ReadedObjects(2), IxlaVia.HygroClip.DeviceLogSettings)
        Dim fcs = CType(SettingsBindingSource.DataSource, FastConfigSettings)

        props.Description = fcs.DeviceDescription
        props.Alarm1Low = fcs.AlarmValue1Low
        props.Alarm1Hi = fcs.AlarmValue1Hi
        props.Alarm1Hy = fcs.AlarmValue1Hy
        props.Alarm1Enable = fcs.AlarmValue1Enable
        props.Alarm2Low = fcs.AlarmValue2Low
        props.Alarm2Hi = fcs.AlarmValue2Hi
        props.Alarm2Hy = fcs.AlarmValue2Hy
        props.Alarm2Enable = fcs.AlarmValue2Enable
        props.Alarm3Low = fcs.AlarmValue3Low
        props.Alarm3Hi = fcs.AlarmValue3Hi
        props.Alarm3Hy = fcs.AlarmValue3Hy
        props.Alarm3Enable = fcs.AlarmValue3Enable

        Dim code = IxlaVia.AsciiProtocol.eCODE.SUCCESS

        ' This extra write happens only when the device reports a stopped log, with or without
        ' overflow, and DoStartLogging is set. If it still fails after one retry, every later
        ' write is skipped.
        Select Case logCfg.Status
            Case IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.STOPPED, IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.StoppedAndOverflow
                If fcs.DoStartLogging Then
                    ' fix for hl20, if enabled, device will not update the time
                    ' we have to write a dummy-start-time & logsetting
                    If logCfg.Status = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.STOPPED Then
                        logCfg.Status = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.Started
                    ElseIf logCfg.Status = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.StoppedAndOverflow Then
                        logCfg.Status = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.Started
                    End If
                    logCfg.StartTime = Date.Now
                    code = dev.Write(logCfg)
                    If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                        _AbortEvent.WaitOne(500)
                        code = dev.Write(logCfg)
                    End If
                End If
        End Select

        logCfg.Status = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.STOPPED
        ' StartStop maps to the device's start/stop mode and everything else to ring buffer. The
        ' value passes through UInteger and is then cast back to the device enum.
        logCfg.Mode = CType(If(fcs.LogMode = FastConfigSettings.ELogMode.StartStop, CUInt(IxlaVia.HygroClip.DeviceLogSettings.eLogMode.STARTSTOP), CUInt(IxlaVia.HygroClip.DeviceLogSettings.eLogMode.RingBuffer)), IxlaVia.HygroClip.DeviceLogSettings.eLogMode)
        logCfg.Intervall = fcs.LogInterval
        logCfg.StartTime = Date.Now
        If Not fcs.DoStartLogging Then
            logCfg.Status = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.Stopped
        End If

        ' The clock is written only if the earlier step succeeded and DoUpdateTime is set; the
        ' retry takes the current time again.
        If code = IxlaVia.AsciiProtocol.eCODE.SUCCESS AndAlso fcs.DoUpdateTime Then
            UpdateProgress(1, 10)
            Dim timeCfg As New IxlaVia.HL20.HL20TimeInfo(Now)
            code = dev.Write(timeCfg)
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                _AbortEvent.WaitOne(500)
                timeCfg.Time = DateTime.Now
                code = dev.Write(timeCfg)
            End If
        End If
        If code = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
            Dim properties() As IxlaVia.IWriteProperty =
                {
                    props,
                    logCfg
                }

            For Each writeProp In properties
                ' Progress is index over count+1, so the two writes show 0/3 and 1/3.
                UpdateProgress(Array.IndexOf(properties, writeProp), properties.Length + 1)

                code = dev.Write(writeProp)

                If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    _AbortEvent.WaitOne(500)
                    code = dev.Write(writeProp)
                End If

                If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    Exit For
                End If
            Next
        End If
        EndWriteDeviceSettings(code = IxlaVia.AsciiProtocol.eCODE.SUCCESS)
    End Sub

    Private Sub SetFactorySettings()
        Dim devType = GetLoggerType()
        ' Only the AZ kinds have factory values; HideDevSpecificControls shows the button only for
        ' them.
        If devType = LoggerDeviceType.AZ_HL1 OrElse devType = LoggerDeviceType.AZ_TL1 Then
            SetFactoryAZHL()
        End If
    End Sub

    Private Sub SetFactoryAZHL()
        ' Overwrites the editable fields on the bound settings with fixed values (both alarms on,
        ' loop mode, 30 s interval, no auto start or stop, no lock), then refreshes bound and
        ' unbound controls. Nothing reaches the device until OK; before a read result is bound,
        ' TryCast makes this do nothing.
        Dim fcs = TryCast(SettingsBindingSource.DataSource, FastConfigSettings)
        If fcs IsNot Nothing Then
            fcs.DeviceDescription = "Brasatra"
            fcs.DoUpdateTime = True
            fcs.AlarmValue1Enable = True
            fcs.AlarmValue1Low = 20.0F
            fcs.AlarmValue1Hi = 80.0F
            fcs.AlarmValue1Hy = 5.0F
            fcs.AlarmValue2Enable = True
            fcs.AlarmValue2Low = 10.0F
            fcs.AlarmValue2Hi = 50.0F
            fcs.AlarmValue2Hy = 3.0F
            fcs.LogMode = FastConfigSettings.ELogMode.Loop
            fcs.LogInterval = TimeSpan.FromSeconds(30)
            fcs.LockStartStop = False
            fcs.AutoStartLog = False
            fcs.AutoStopLog = False
            SettingsBindingSource.ResetBindings(False)
            UpdateUnboundData()

        End If

    End Sub

    Private Sub SaveNewTemplate()
        ' Prompt and title come from the report form's language section. An empty answer, which
        ' Cancel also gives, saves nothing, and '-' is refused because a menu item with that text
        ' is shown as a separator in the template menu.
        Dim n As String = InputBox(INI.ReadLanguageFile("[form.frmCreateReport]", Format(212, "000000")), INI.ReadLanguageFile("[form.frmCreateReport]", Format(30, "000000")))

        If Not String.IsNullOrEmpty(n) AndAlso Not n.Equals("-") Then
            ' Copies the picker's interval in first, so the template stores the value on screen.
            TakeUnboundData()
            Dim savetemps = LoadTemplatesFromIni()
            Dim savetemp As New SettingsHolder
            savetemp.Name = n
            ' The template refers to the bound settings object itself, but SaveTemplatesToIni
            ' serializes it immediately, so later edits do not change the stored text.
            savetemp.Settings = CType(SettingsBindingSource.DataSource, FastConfigSettings)
            ' Duplicate names are accepted; loading and deleting by name act on the first template
            ' with that name.
            savetemps.Add(savetemp)
            SaveTemplatesToIni(savetemps)
            btLoadTemplate.Enabled = True

        End If
    End Sub

    Private Sub ShowTemplatesContextMenu()
        ' The menu is rebuilt from the INI on every click: one item per template to load, a
        ' separator, and a delete submenu with the same names. Handlers later find the template
        ' again by the item text.
        Dim loadtemps = LoadTemplatesFromIni()
        Dim cm As New ContextMenu

        For Each sh In loadtemps
            ' MenuItems.Add returns the new item, so the handler is attached to it directly.
            AddHandler cm.MenuItems.Add(sh.Name).Click, AddressOf SelTemplateClick
        Next

        cm.MenuItems.Add("-")
        Dim mi As New MenuItem(INI.ReadLanguageFile("[form.frmCreateReport]", Format(213, "000000")))
        cm.MenuItems.Add(mi)

        For Each sh In loadtemps
            AddHandler mi.MenuItems.Add(sh.Name).Click, AddressOf DelTemplateClick
        Next

        ' Shown at the mouse position converted to the button's coordinates.
        cm.Show(btLoadTemplate, btLoadTemplate.PointToClient(System.Windows.Forms.Cursor.Position))
    End Sub


    ''' <summary>
    ''' Base64-decodes the stored text, then decompresses and deserializes it, passing an empty list
    ''' as the second argument; any exception also returns an empty list, so a damaged field behaves
    ''' like having no templates.
    ''' </summary>
    Private Function LoadTemplatesFromIni() As List(Of SettingsHolder)
        Try
            Return Tools.DeSerializeFromCompressedXML(Of List(Of SettingsHolder))(Tools.DecoceBase64StringAsByteArray(IniFile.StrHW4Set.FastConfTemplate), New List(Of SettingsHolder))
        Catch ex As Exception
            Return New List(Of SettingsHolder)
        End Try
    End Function

    Private Sub SaveTemplatesToIni(saveTemplates As List(Of SettingsHolder))
        Try
            ' The whole list is serialized, compressed and Base64-encoded into the single INI
            ' field, replacing what was there. An exception skips the assignment and leaves the
            ' previous text.
            Dim sSave As String = Tools.EncodeBase64String(Tools.SerializeToCompressedXML(saveTemplates))
            IniFile.StrHW4Set.FastConfTemplate = sSave
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SelTemplateClick(sender As Object, e As System.EventArgs)
        Dim mi As MenuItem = TryCast(sender, MenuItem)
        If mi IsNot Nothing Then
            Dim strSel As String = mi.Text

            ' Templates are re-read, and the first one whose name equals the item text exactly
            ' wins; String.Equals compares ordinally, so case matters.
            Dim loadtemps = LoadTemplatesFromIni()
            Dim idx = -1

            For n = 0 To loadtemps.Count - 1
                If String.Equals(loadtemps(n).Name, strSel) Then
                    idx = n
                    Exit For
                End If
            Next

            If idx >= 0 Then
                LoadTemplate(loadtemps(idx).Settings)
            End If
        End If
    End Sub

    Private Sub DelTemplateClick(sender As Object, e As System.EventArgs)
        Dim mi As MenuItem = TryCast(sender, MenuItem)
        If mi IsNot Nothing Then
            Dim strSel As String = mi.Text
            ' Removes the first template with the item's name and saves the shortened list. The
            ' load button is disabled once none remain.
            Dim loadTemps = LoadTemplatesFromIni()
            Dim idx = -1

            For n = 0 To loadTemps.Count - 1
                If String.Equals(loadTemps(n).Name, strSel) Then
                    idx = n
                    Exit For
                End If
            Next

            If idx >= 0 Then
                loadTemps.RemoveAt(idx)
                SaveTemplatesToIni(loadTemps)
                btLoadTemplate.Enabled = loadTemps.Count > 0
            End If
        End If
    End Sub

    Private Sub InitLanguage(ByVal Contr As Control)
        Dim Text As String

        Try
            ' A Tag that Val turns into a positive number is the control's language index, and its
            ' translation replaces the text. Child controls are handled recursively, and menu
            ' strips and tree views also get their items and nodes translated. Each call has its
            ' own Try, so an error is logged and skips only the rest of that control.
            If (CDbl(Val(Contr.Tag)) > 0) Then
                Text = LNG(CDbl(Val(Contr.Tag)), Contr.Text)
                If Text > "" Then
                    Contr.Text = Text
                End If
            End If

            If (Contr.Controls.Count > 0) Then
                For Each Cont As Control In Contr.Controls
                    InitLanguage(Cont)
                Next
            End If

            If (Contr.GetType Is GetType(MenuStrip)) Then
                Dim MenuS As MenuStrip = CType(Contr, MenuStrip)
                For Each MenuP As ToolStripMenuItem In MenuS.Items
                    InitMenu(MenuP)
                Next
            End If

            If (Contr.GetType Is GetType(TreeView)) Then
                Dim MenuS As TreeView = CType(Contr, TreeView)
                For Each Tree As TreeNode In MenuS.Nodes
                    InitTreeNode(Tree)
                Next
            End If

        Catch ex As Exception
            ' Event Logging 
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Dim Text As String

        Try
            ' Same rule for tree nodes, recursing into child nodes.
            If (CDbl(Val(Node.Tag)) > 0) Then
                Text = LNG(CDbl(Val(Node.Tag)), Node.Text)
                If Text > "" Then
                    Node.Text = Text
                End If
            End If

            For Each MenuP As TreeNode In Node.Nodes
                InitTreeNode(MenuP)
            Next

        Catch ex As Exception
            ' Event Logging 
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Dim Text As String

        Try
            ' Same rule for menu items. Only ToolStripMenuItem children are followed, so
            ' separators and other item kinds are skipped.
            If (CDbl(Val(Menu.Tag)) > 0) Then
                Text = LNG(CDbl(Val(Menu.Tag)), Menu.Text)
                If Text > "" Then
                    Menu.Text = Text
                End If
            End If

            For Each MenuP As ToolStripItem In Menu.DropDownItems
                If (MenuP.GetType Is GetType(ToolStripMenuItem)) Then
                    Dim MenuT As ToolStripMenuItem
                    MenuT = CType(MenuP, ToolStripMenuItem)
                    InitMenu(MenuT)
                End If
            Next

        Catch ex As Exception
            ' Event Logging 
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Function LNG(ByVal index As Integer, ByVal defString As String) As String
        Try
            If index >= 0 Then
                ' Looks up the index as a six-digit, zero-padded key in this form's language
                ' section; for example, index 10 reads key 000010. A missing or blank entry
                ' returns the default text wrapped in '!' so that untranslated texts stand out. A
                ' negative index, or an exception, falls through to '???'.
                Dim s As String = INI.ReadLanguageFile("[form.frmFastConfLogger]", String.Format("{0:000000}", index)).Trim()
                If s = "" Then
                    Return String.Format("!{0}!", defString)
                Else
                    Return s
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex)
        End Try
        Return "???"
    End Function


End Class

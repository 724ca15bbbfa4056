Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>
''' The alarm engine of 005 (HW4.Alarm) as frmMain joins it: New Alarm(settings), the monitoring
''' loop's Check / CheckAllTimeProfiles, the alarm file (IniFile.StrHW4Set.AlarmFilePath) that
''' frmAlarm lists and confirms, and the alarm settings in HW4_AlarmSettings.xml beside HW4.INI.
''' The globals of Var and IniFile that the tests set are put back; the files go to a temp folder.
''' </summary>
Public Class AlarmTests
    Implements IDisposable

    Private Const SERIAL As String = "0061234567"
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "AlarmTests_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly Raised As New List(Of Alarm.AlarmType)
    Private ReadOnly OldIni As IniFile = Var.INI
    Private ReadOnly OldUnits() As DeviceSettings = IniFile.StrUnit
    Private ReadOnly OldPaths() As String

    Public Sub New()
        Directory.CreateDirectory(Folder)
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        OldPaths = {IniFile.StrHW4Set.AlarmFilePath, IniFile.StrHW4Set.sDefaultPathSEventHW4File}
        IniFile.StrHW4Set.AlarmFilePath = Folder
        IniFile.StrHW4Set.sDefaultPathSEventHW4File = Folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IniFile.StrHW4Set.AlarmFilePath = OldPaths(0)
        IniFile.StrHW4Set.sDefaultPathSEventHW4File = OldPaths(1)
        IniFile.StrUnit = OldUnits
        Var.INI = OldIni
        Try
            Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The default settings with schema 1 ("Room"): user alarm 101 on the temperature of probe 0
    ''' (low 0, high 30, hysteresis 2) at this priority and time profile.
    ''' </summary>
    Private Shared Function RoomSettings(ByVal level As Alarm.eAlarmLevel, Optional ByVal timeProfil As Integer = 0) As Alarm.AlarmSettings
        Dim s As Alarm.AlarmSettings = Alarm.CreateDefaultAlarmSettings()
        Dim ua As New Alarm.UserAlarm("Room too warm", 101)
        ua.ProbeAlarms.Add(New Alarm.ManualProbeAlarm With {.Enable = True, .TempEnable = True, .TempLow = 0, .TempHigh = 30, .TempHysterese = 2})
        s.UserAlarms.Add(ua)
        Dim room As New Alarm.AlarmSchema("Room", 1)
        room.Alarms.Add(New Alarm.AlarmEntry With {.EntryID = 1, .AlarmID = 101, .AlarmPriority = level, .TimeProfil = timeProfil})
        s.AlarmSchemas.Add(room)
        Return s
    End Function

    ''' <summary>A measurement of a HygroClip with this temperature on probe 0, as Cmd builds it.</summary>
    Private Shared Function Measured(ByVal temp As Single) As Command.tsMeasurement
        Dim m As New Command.tsMeasurement With {.DeviceID = "F"c, .SerialNumber = SERIAL, .InstrumentName = "Lab"}
        ReDim m.Probe(0)
        m.Probe(0).Type = Command.eProbeType.HYGROCLIP2
        m.Probe(0).Value2 = temp
        m.Probe(0).Value2Unit = "°C"
        m.Probe(0).Value2Status.Value = Command.eValueStatus.VALID
        Return m
    End Function

    Private Function NewEngine(ByVal settings As Alarm.AlarmSettings) As Alarm
        Dim a As New Alarm(settings)
        AddHandler a.NewAlarm, Sub(sender, args) Raised.Add(args.AlarmType)
        Return a
    End Function

    Private Shared Function FileEntries() As List(Of Alarm.AlarmFileEntry)
        Dim f As New Alarm.AlarmFile(Alarm.AlarmFile.DefaultFileName)
        Assert.True(f.Load())
        Return f.Alarms
    End Function

    <Fact>
    Public Sub ProbeValueAboveTheHighLevelRaisesNewAlarmAndWritesTheEntry()
        Dim engine As Alarm = NewEngine(RoomSettings(Alarm.eAlarmLevel.MEDIUM))
        Dim data As Command.tsMeasurement = Measured(35)

        engine.Check(data, 1)

        Assert.Equal({Alarm.AlarmType.User}, Raised.ToArray)
        Assert.Equal(Path.Combine(Folder, "HW4Alarms.al2"), Alarm.AlarmFile.DefaultFileName)
        Dim e As Alarm.AlarmFileEntry = Assert.Single(FileEntries())
        Assert.Equal(Alarm.eAlarmLevel.MEDIUM, e.Priority)
        Assert.Equal("Room too warm", e.Text)
        Assert.Equal(SERIAL, e.SerialNumber)
        Assert.Equal(0, e.ProbeNumber)
        Assert.Equal(30.0F, e.AlarmLimit)
        Assert.Equal(Format(35.0F, "0.00") & " °C", e.MeasureValue)
        Assert.False(e.Ended)
        ' the tree and the charts colour the value by its level
        Assert.Equal(Alarm.eAlarmLevel.MEDIUM, data.Probe(0).Value2Status.AlertStatus.GetHighestAlert)
        Assert.Equal(Alarm.eAlarmLevel.NO_LEVEL, data.Probe(0).Value1Status.AlertStatus.GetHighestAlert)

        ' the same alarm in the next cycle is no new alarm
        engine.Check(Measured(36), 1)
        Assert.Single(Raised)
        Assert.Single(FileEntries())
    End Sub

    <Fact>
    Public Sub HysteresisEndsTheAlarmOnlyBelowLimitMinusHysteresis()
        Dim engine As Alarm = NewEngine(RoomSettings(Alarm.eAlarmLevel.HIGH))
        engine.Check(Measured(31), 1)

        ' below the limit, within the hysteresis: the alarm lasts and the value stays marked
        Dim inside As Command.tsMeasurement = Measured(29)
        engine.Check(inside, 1)
        Assert.False(Assert.Single(FileEntries()).Ended)
        Assert.True(inside.Probe(0).Value2Status.AlertStatus.HighAlertActive)

        engine.Check(Measured(27.5), 1)
        Dim e As Alarm.AlarmFileEntry = Assert.Single(FileEntries())
        Assert.True(e.Ended)
        Assert.True(e.EndTime >= e.StartTime)
        ' minimum and maximum of the values while the alarm lasted
        Assert.Equal(29.0F, e.MinValue)
        Assert.Equal(31.0F, e.MaxValue)
        Assert.Single(Raised)
    End Sub

    <Fact>
    Public Sub TimeProfileOutsideItsHoursHoldsTheAlarmBackUntilTheWindowOpens()
        Dim s As Alarm.AlarmSettings = RoomSettings(Alarm.eAlarmLevel.HIGH, 1)
        Dim nightOnly As New Alarm.TimeProfil("Night", 1)
        nightOnly.EnableTimeWindow = True
        nightOnly.TimeWindowBegin = Now.AddHours(1)
        nightOnly.TimeWindowEnd = Now.AddHours(2)
        s.TimeProfiles.Add(nightOnly)
        Dim engine As Alarm = NewEngine(s)

        engine.Check(Measured(35), 1)

        Assert.Empty(Raised)
        Assert.False(File.Exists(Alarm.AlarmFile.DefaultFileName))

        ' the window opens (here: inverted to the rest of the day); the 5 s timer reports it
        nightOnly.InvertTimeWindow = True
        engine.CheckAllTimeProfiles()
        Assert.Equal({Alarm.AlarmType.User}, Raised.ToArray)
        Assert.Equal(Alarm.eAlarmLevel.HIGH, Assert.Single(FileEntries()).Priority)
    End Sub

    ''' <summary>
    ''' A unit that does not answer: CheckAvailable raises the communication alarm; a measurement
    ''' (Check) does not end it, only the unit's answer does.
    ''' </summary>
    <Fact>
    Public Sub CommunicationAlarmLastsUntilTheUnitAnswersAgain()
        Dim s As Alarm.AlarmSettings = RoomSettings(Alarm.eAlarmLevel.HIGH)
        s.FindSchema(1).Alarms.Add(New Alarm.AlarmEntry With {.EntryID = 2, .AlarmID = Alarm.AlarmType.Communication, .AlarmPriority = Alarm.eAlarmLevel.LOW})
        Dim engine As Alarm = NewEngine(s)
        Dim data As Command.tsMeasurement = Measured(20)

        engine.CheckAvailable(data, False, 1)
        Assert.Equal({Alarm.AlarmType.Communication}, Raised.ToArray)
        Assert.True(data.Alert.CommunicationAlertStatus.LowAlertActive)

        engine.Check(data, 1)
        Assert.False(Assert.Single(FileEntries()).Ended)

        engine.CheckAvailable(data, True, 1)
        Assert.True(Assert.Single(FileEntries()).Ended)
        Assert.False(data.Alert.CommunicationAlertStatus.HasAnyAlert)
    End Sub

    ''' <summary>
    ''' A mail server on a free loopback port: answers the SMTP dialogue and keeps the receivers
    ''' (RCPT TO) of each mail, until the listener is stopped.
    ''' </summary>
    Private Shared Function MailServer(ByVal receivers As List(Of String)) As Net.Sockets.TcpListener
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Threading.Tasks.Task.Run(
            Sub()
                Try
                    Do
                        Using client As Net.Sockets.TcpClient = listener.AcceptTcpClient(), reader As New StreamReader(client.GetStream()),
                              writer As New StreamWriter(client.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                            writer.WriteLine("220 ready")
                            Dim line As String = reader.ReadLine()
                            Do Until line Is Nothing OrElse line.StartsWith("QUIT")
                                If line.StartsWith("RCPT TO:") Then SyncLock receivers : receivers.Add(line.Substring(8).Trim("<"c, ">"c, " "c)) : End SyncLock
                                If line.StartsWith("DATA") Then
                                    writer.WriteLine("354 go on")
                                    Do Until reader.ReadLine() = "."
                                    Loop
                                End If
                                writer.WriteLine("250 OK")
                                line = reader.ReadLine()
                            Loop
                            writer.WriteLine("221 bye")
                        End Using
                    Loop
                Catch ex As Exception ' stopped
                End Try
            End Sub)
        Return listener
    End Function

    ''' <summary>
    ''' The defaults with an event profile that mails two receivers, entered one a line as the
    ''' options page takes them, for the HW4 schema's alarms, by SMTP to this machine.
    ''' </summary>
    <Fact>
    Public Sub SettingsHoldTheHW4SchemaThroughTheIniRoundTripAndMailEachReceiver()
        Dim receivers As New List(Of String)
        Dim server As Net.Sockets.TcpListener = MailServer(receivers)
        Dim settings As Alarm.AlarmSettings = Alarm.CreateDefaultAlarmSettings()
        settings.EventProfiles.Add(New Alarm.EventProfil("Mail", 1) With {.SendMail = True, .MailAdresses = "first@example.com" & vbCrLf & "second@example.com"})
        settings.AlarmSchemas(0).Alarms.ForEach(Sub(a) a.EventProfil = 1)
        settings.EmailSettings.EnableSMTP = True
        settings.EmailSettings.ServerName = "127.0.0.1:" & CType(server.LocalEndpoint, Net.IPEndPoint).Port
        ' as frmMain at a restart: the settings written and read as the INI does
        Dim fileName As String = Path.Combine(Folder, IniFile.ALARM_FILE_NAME)
        IniFile.SaveToXML(fileName, settings)
        Dim s As Alarm.AlarmSettings = CType(IniFile.LoadFromXML(fileName, GetType(Alarm.AlarmSettings)), Alarm.AlarmSettings)
        Assert.NotNull(s)
        Dim schema As Alarm.AlarmSchema = Assert.Single(s.AlarmSchemas)
        Assert.Equal(0, schema.ID)
        Assert.Equal({Alarm.AlarmType.Software, Alarm.AlarmType.Path, Alarm.AlarmType.RunControl},
                     schema.Alarms.Select(Function(a) CType(a.AlarmID, Alarm.AlarmType)).ToArray)
        Assert.All(schema.Alarms, Sub(a) Assert.Equal(CInt(Alarm.eAlarmLevel.HIGH), a.AlarmPriority))
        Assert.Equal(0, Assert.Single(s.TimeProfiles).ID)
        Assert.Equal({0, 1}, s.EventProfiles.Select(Function(p) p.ID).ToArray)

        ' the engine built from the read settings reports HW4's own alarms by that schema
        Dim engine As Alarm = NewEngine(s)
        engine.RecordError(True, "R:\records")
        server.Stop()
        Assert.Equal({Alarm.AlarmType.Path}, Raised.ToArray)
        Assert.Equal("R:\records", Assert.Single(FileEntries()).Details)
        Assert.Equal({"first@example.com", "second@example.com"}, receivers.ToArray)
    End Sub

    ''' <summary>
    ''' The acknowledgement typed into the alarm's detail dialog after reaching its text box with
    ''' the keyboard, not the mouse, is the text that OK passes on.
    ''' </summary>
    <Fact>
    Public Sub DetailDialogPassesOnTheTextTypedAfterTabbingToTheBox()
        Dim OldRights As String = Var.sUserright
        Var.sUserright = New String("1"c, 40)
        Try
            Using details As New frmAlarmDetails
                details.ShowInfo(New Alarm.AlarmFileEntry, False)
                details.Show()
                Dim passed As String = Nothing
                AddHandler details.FormIsClosed, Sub(item, lines) passed = lines
                Dim box As TextBox = C(Of TextBox)(details, "txtAlarmCancel")
                box.Select()
                Application.DoEvents()
                box.Text = "probe checked"
                C(Of Button)(details, "btnOK").PerformClick()
                Assert.Equal("probe checked", passed)
            End Using
        Finally
            Var.sUserright = OldRights
        End Try
    End Sub

    ''' <summary>
    ''' The value of the instrument stand-in, read as the monitoring loop reads
    ''' a unit (INI unit, Cmd.ReadMeasurementData, Check with the unit's schema), appears in the
    ''' alarm list that frmMain opens; its acknowledgement there reaches the file and the engine,
    ''' and the end of the alarm keeps it.
    ''' </summary>
    <Fact>
    Public Sub StandInValueAlarmAppearsInTheAlarmListAndIsConfirmedThere()
        Dim stub As New DeviceStub.Server(New DeviceStub.Instrument("hc2"))
        stub.Start(0)
        Dim form As frmAlarm = Nothing
        Try
            IniFile.StrUnit = {New DeviceSettings, New DeviceSettings With {.sUnitID = "F", .byUnitAddress = 0, .sUnitSerialNumber = SERIAL,
                                                                        .iUnitInterface = Protocol.eINTERFACE.ETHERNET, .sUnitInterfaceAdr = "127.0.0.1", .AlarmSchema = 1}}
            Dim s As Alarm.AlarmSettings = RoomSettings(Alarm.eAlarmLevel.HIGH)
            s.UserAlarms(0).ProbeAlarms(0).TempHigh = 10   ' the stand-in's air is 19..25 °C
            Dim engine As Alarm = NewEngine(s)

            Dim settings As Protocol.tsCommSettings = Var.INI.GetComSettings(1)
            settings.MasterOnly = True
            settings.IP_Port = stub.Port   ' the program's port 2101 is the stand-in's free port here
            Dim data As New Command.tsMeasurement
            Assert.Equal(Command.eCode.SUCCESS, Cmd.ReadMeasurementData(settings, CChar(IniFile.StrUnit(1).sUnitID), IniFile.StrUnit(1).byUnitAddress, data))
            engine.Check(data, IniFile.StrUnit(1).AlarmSchema)
            Assert.Equal({Alarm.AlarmType.User}, Raised.ToArray)

            ' frmMain.ShowAlarmForm
            form = New frmAlarm
            AddHandler form.AlarmConfirmed, AddressOf engine.AlarmConfirmed
            form.Show()
            Dim list As ListView = CType(GetType(frmAlarm).GetProperty("lwAlerts", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), ListView)
            Dim until As Date = Now.AddSeconds(10)
            Do While list.Items.Count = 0 AndAlso Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Dim shown As Alarm.AlarmFileEntry = CType(Assert.Single(list.Items.Cast(Of ListViewItem)).Tag, Alarm.AlarmFileEntry)
            Assert.Equal(SERIAL, shown.SerialNumber)
            Assert.Equal(Alarm.eAlarmLevel.HIGH, shown.Priority)
            Assert.True(data.Probe(0).Value2 > 10)

            ' the detail dialog closes with the acknowledgement text
            Dim confirmed As Alarm.AlarmInfoEventArgs = Nothing
            AddHandler form.AlarmConfirmed, Sub(sender, e) confirmed = e
            GetType(frmAlarm).GetMethod("Detailform_FormClosed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {shown, "probe checked"})
            Assert.Same(shown, confirmed.Entry)
            Dim e1 As Alarm.AlarmFileEntry = Assert.Single(FileEntries())
            Assert.True(e1.Canceled)
            Assert.Contains("probe checked", e1.CancelText)

            ' the limit is raised: the next cycle ends the alarm, the acknowledgement stays
            s.UserAlarms(0).ProbeAlarms(0).TempHigh = 60
            Assert.Equal(Command.eCode.SUCCESS, Cmd.ReadMeasurementData(settings, "F"c, 0, data))
            engine.Check(data, 1)
            Dim e2 As Alarm.AlarmFileEntry = Assert.Single(FileEntries())
            Assert.True(e2.Ended)
            Assert.True(e2.Canceled)
            Assert.Contains("probe checked", e2.CancelText)
        Finally
            If form IsNot Nothing Then
                ' the alarm file's watcher reports the last writes a little later: the list's updates
                ' for them end before the form closes as a user closes it (its closing detaches it)
                Dim field = GetType(frmAlarm).GetField("m_UpdateThread", BindingFlags.NonPublic Or BindingFlags.Instance)
                Dim quiet As Date = Now.AddSeconds(2), ends As Date = Now.AddSeconds(15)
                Do While (Now < quiet OrElse CType(field.GetValue(form), Threading.Thread)?.IsAlive) AndAlso Now < ends
                    Application.DoEvents()
                Loop
                form.Close()
            End If
            stub.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' The alarm list with the columns duration, minimum and maximum added in its column dialog: an
    ''' alarm still active has no duration, so its duration cell stays empty and its minimum and
    ''' maximum stand under their own headers.
    ''' </summary>
    <Fact>
    Public Sub ActiveAlarmShowsMinimumAndMaximumUnderTheirOwnColumns()
        Dim engine As Alarm = NewEngine(RoomSettings(Alarm.eAlarmLevel.HIGH))
        engine.Check(Measured(35), 1)
        Dim form As frmAlarm = Nothing
        Try
            form = New frmAlarm
            form.Show()
            Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
            Dim list As ListView = CType(GetType(frmAlarm).GetProperty("lwAlerts", flags).GetValue(form), ListView)
            Dim headers = CType(GetType(frmAlarm).GetField("lvColumns", flags).GetValue(form), List(Of ColumnHeader))
            ' Extras, columns: duration, minimum and maximum checked, OK
            Dim dialog As New Timer With {.Interval = 300}
            AddHandler dialog.Tick, Sub()
                                        Dim fields = Application.OpenForms.OfType(Of frmSingleField).FirstOrDefault
                                        If fields Is Nothing OrElse Not fields.Visible Then Exit Sub
                                        For i As Integer = 15 To 17
                                            C(Of ListView)(fields, "lvFields").Items(i).Checked = True
                                        Next
                                        GetType(Button).GetMethod("OnClick", flags).Invoke(C(Of Button)(fields, "BtnOK"), {EventArgs.Empty})
                                    End Sub
            dialog.Start()
            GetType(frmAlarm).GetMethod("mnuCollumnConfig_Click", flags).Invoke(form, {Nothing, EventArgs.Empty})
            dialog.Stop()
            Dim until As Date = Now.AddSeconds(10)
            Do While list.Items.Count = 0 AndAlso Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Dim row As ListViewItem = Assert.Single(list.Items.Cast(Of ListViewItem))
            Assert.Equal(list.Columns.Count, row.SubItems.Count)
            Assert.Equal("", row.SubItems(headers(15).Index).Text)
            Assert.Equal(Format(35.0F, "0.00"), row.SubItems(headers(16).Index).Text)
            Assert.Equal(Format(35.0F, "0.00"), row.SubItems(headers(17).Index).Text)
        Finally
            If form IsNot Nothing Then
                Dim field = GetType(frmAlarm).GetField("m_UpdateThread", BindingFlags.NonPublic Or BindingFlags.Instance)
                Dim quiet As Date = Now.AddSeconds(2), ends As Date = Now.AddSeconds(15)
                Do While (Now < quiet OrElse CType(field.GetValue(form), Threading.Thread)?.IsAlive) AndAlso Now < ends
                    Application.DoEvents()
                Loop
                form.Close()
            End If
        End Try
    End Sub

End Class

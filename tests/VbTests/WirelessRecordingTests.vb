Imports System.Net
Imports HW4

''' <summary>
''' 005's first-generation wireless loggers (DalreFen) against the USB dongle's server stand-in
''' (stubs/NetDongle) on localhost:8766, and the PC recording (OnlineRecording) read back by the log
''' viewer (frmViewData2), and frmExplorer's folder tree.
''' </summary>
<Collection("HW4 unit settings")>
Public Class WirelessRecordingTests

    Private Const Serial As UInteger = &HC100123UI

    ''' <summary>
    ''' The wireless search finds the logger; the settings dialog reads it, writes a change and reads
    ''' it back; the monitoring turns its announcement into the unit's measurement.
    ''' </summary>
    <Fact>
    Public Sub LoggerIsFoundReadWrittenAndMeasured()
        Dim Server As New NetDongle.Dongle(IO.Path.GetTempPath(), NetDongle.Logger.Standard())
        Server.Start(IPAddress.Loopback, NetDongle.Dongle.PORT)
        Try
            DalreFen.InitInterface("localhost-1-0")
            Dim found = DalreFen.SearchDevices()
            Assert.Equal({Serial, &HCA00456UI}, found.Keys.ToArray)
            Assert.InRange(found(Serial), 130, 210)

            Assert.True(DalreFen.ReadParameter(Serial))
            Dim dev As DalreFen.DeviceInfo = DalreFen.Devices(Serial)
            Assert.Equal("HC2 logger", dev.Description)
            Assert.Equal(600, dev.Interval)
            Assert.Equal(80.0F, dev.AlarmHumiHi)
            Assert.False(dev.AlarmHumiEnable)
            Assert.Equal(145UI * 15UI, dev.FlashUsed)

            dev.Description = "Cold room"
            dev.AlarmTempEnable = True
            dev.StopMode = 123
            Assert.True(DalreFen.ProgramParameter(Serial))
            dev.Description = ""
            dev.AlarmTempEnable = False
            Assert.True(DalreFen.ReadParameter(Serial))
            Assert.Equal("Cold room", dev.Description)
            Assert.True(dev.AlarmTempEnable)
            Assert.Equal(123, dev.StopMode)

            DalreFen.ReadAllDevices()
            Dim m As New Command.tsMeasurement
            Assert.True(DalreFen.ReadMeasurement(Serial, m))
            Assert.Equal(Serial.ToString, m.SerialNumber)
            Assert.Equal("G"c, m.DeviceID)
            Assert.InRange(m.Probe(0).Value1, 30.0F, 70.0F)
            Assert.InRange(m.Probe(0).Value2, 18.0F, 26.0F)
            ' the voltage (frmGpl shows it) is no percent that the views show
            Assert.Equal(3600, dev.Battery)
            Assert.True(Single.IsNaN(m.Battery))
        Finally
            Server.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' frmGpl's OK with only the humidity hysteresis changed writes the logger and keeps the new
    ''' hysteresis for the unit's alarms.
    ''' </summary>
    <Fact>
    Public Sub SettingsDialogKeepsAChangedHysteresis()
        Dim Server As New NetDongle.Dongle(IO.Path.GetTempPath(), NetDongle.Logger.Standard())
        Server.Start(IPAddress.Loopback, NetDongle.Dongle.PORT)
        Dim Rights As String = Var.sUserright
        Try
            LoadSettings()
            Var.sUserright = "1111111111"
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            DalreFen.InitInterface("localhost-1-0")
            DalreFen.SearchDevices()
            SetUnit("localhost", "G", 0, Serial.ToString)
            ReDim Var.StrMyUnitDB(1).AlarmSettings(1)
            Using Dlg As New frmGpl(1)
                AwaitRead(Dlg)
                Dlg.Show()
                C(Of TextBox)(Dlg, "txtHumiHyst").Text = "2.5"
                C(Of Button)(Dlg, "btnOK").PerformClick()
                Dim Until As Date = Date.Now.AddSeconds(20)
                Do While Dlg.Visible AndAlso Date.Now < Until
                    Application.DoEvents()
                Loop
                Assert.Equal(DialogResult.OK, Dlg.DialogResult)
                Assert.Equal(2.5F, Var.StrMyUnitDB(1).AlarmSettings(0).Hysterese1)
            End Using
        Finally
            Var.sUserright = Rights
            Server.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' The probe follows from the serial prefix; a logger not heard for ten minutes has no values;
    ''' the settings string stored in the ini file keeps the limits.
    ''' </summary>
    <Fact>
    Public Sub DeviceRulesAndStaleLogger()
        Assert.Equal(DalreFen.DeviceInfo.DeviceType.HC2, DalreFen.DeviceInfo.GetDeviceType(&HC10123UI))
        Assert.Equal(DalreFen.DeviceInfo.DeviceType.PT1000, DalreFen.DeviceInfo.GetDeviceType(&HC30001UI))
        Assert.Equal(DalreFen.DeviceInfo.DeviceType.CO2, DalreFen.DeviceInfo.GetDeviceType(&HCA0001UI))
        Assert.Equal(DalreFen.DeviceInfo.DeviceType.Unknown, DalreFen.DeviceInfo.GetDeviceType(&H120001UI))

        Dim dev As New DalreFen.DeviceInfo(&HCA0002UI)
        dev.AlarmCO2Enable = True
        dev.AlarmCO2Hi = 1200
        dev.Description = "Office"
        Dim again As New DalreFen.DeviceInfo(dev.GetSettings(), &HCA0002UI)
        Assert.True(again.AlarmCO2Enable)
        Assert.Equal(1200.0F, again.AlarmCO2Hi)
        Assert.Equal("Office", again.Description)

        dev.LastSeen = Date.Now.AddMinutes(-11)
        DalreFen.Devices(&HCA0002UI) = dev
        Dim m As New Command.tsMeasurement
        Assert.False(DalreFen.ReadMeasurement(&HCA0002UI, m))
        DalreFen.Devices.Remove(&HCA0002UI)
    End Sub

    Private Shared Function SetUpRecording(ByVal folder As String, ByVal fileName As String, ByVal mode As ProbeRecordSetting.FileMode) As ProbeRecordSetting
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim setting As New ProbeRecordSetting With {.Activated = True, .Ready = True, .Intervall = 5, .SaveDirectory = folder, .FileName = fileName, .SaveMode = mode, .FileIndexer = ProbeRecordSetting.Indexer.Count}
        Dim unit As New DeviceSettings With {.sUnitsName = "Room 1", .sUnitSerialNumber = "4711", .bAvailable = True}
        unit.RecordSettings = New List(Of ProbeRecordSetting) From {setting}
        IniFile.StrUnit = {New DeviceSettings, unit}
        Dim db As New Var.StrUnitDB
        Dim probe As New Command.tsProbeMeasurementValues With {.Value1 = 45.5F, .Value2 = 21.25F, .Value1Unit = "%rh", .Value2Unit = "°C"}
        db.MyData.Probe = {probe}
        Var.StrMyUnitDB = {New Var.StrUnitDB, db}
        Return setting
    End Function

    ''' <summary>
    ''' Two recording cycles into a text and a binary log file; the log viewer reads both back with
    ''' the recorded values.
    ''' </summary>
    <Theory>
    <InlineData("rec.xls")>
    <InlineData("rec.log")>
    Public Sub RecordedFileOpensInTheViewer(ByVal fileName As String)
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "hw4rec_" & Guid.NewGuid().ToString("N"))
        SetUpRecording(folder, fileName, ProbeRecordSetting.FileMode.Endless)
        Dim recorder As New OnlineRecording()
        Dim slot As New Date(2026, 3, 2, 10, 0, 0)
        recorder.DoRecord(slot, Nothing)
        Var.StrMyUnitDB(1).MyData.Probe(0).Value1 = 50.0F
        recorder.DoRecord(slot.AddSeconds(5), Nothing)

        Dim path As String = IO.Path.Combine(folder, fileName)
        Dim result = If(fileName.EndsWith(".log"), frmViewData2.OpenBinaryFile(path), frmViewData2.OpenXLSCSVFile(path))
        Assert.True(result.OpenOkay, result.ErrorMsg)
        Dim log As frmViewData2.LogFile = result.Data(0)
        Assert.Equal(2, log.Data.Count)
        Assert.Equal(slot.AddSeconds(5), log.Data(1).TimeStamp)
        Assert.Equal(45.5F, log.Data(0).Values(0), 2)
        Assert.Equal(50.0F, log.Data(1).Values(0), 2)
        Assert.Equal(21.25F, log.Data(1).Values(1), 2)
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Hourly files: the next hour starts the next numbered file. A folder that cannot be written is
    ''' reported once, and its return once.
    ''' </summary>
    <Fact>
    Public Sub NewFilePerPeriodAndPathEvents()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "hw4rec_" & Guid.NewGuid().ToString("N"))
        Dim setting As ProbeRecordSetting = SetUpRecording(folder, "room_000.xls", ProbeRecordSetting.FileMode.EveryHour)
        Dim recorder As New OnlineRecording()
        Dim missing As New List(Of String)
        Dim resumed As New List(Of String)
        AddHandler recorder.PathNotAvailable, Sub(s, e) missing.Add(e.Path)
        AddHandler recorder.PathResumed, Sub(s, e) resumed.Add(e.Path)

        recorder.DoRecord(New Date(2026, 3, 2, 10, 59, 55), Nothing)
        recorder.DoRecord(New Date(2026, 3, 2, 11, 0, 0), Nothing)
        Assert.True(IO.File.Exists(IO.Path.Combine(folder, "room_000.xls")))
        Assert.True(IO.File.Exists(IO.Path.Combine(folder, "room_001.xls")))

        ' a file in the place of the folder makes the path unwritable
        Dim blocked As String = folder & "_blocked"
        IO.File.WriteAllText(blocked, "")
        setting.SaveDirectory = blocked
        recorder.DoRecord(New Date(2026, 3, 2, 11, 0, 5), Nothing)
        recorder.DoRecord(New Date(2026, 3, 2, 11, 0, 10), Nothing)
        Assert.Equal(1, missing.Count)
        IO.File.Delete(blocked)
        recorder.DoRecord(New Date(2026, 3, 2, 11, 0, 15), Nothing)
        Assert.Equal(missing, resumed)
        IO.Directory.Delete(folder, True)
        IO.Directory.Delete(blocked, True)
    End Sub

    ''' <summary>
    ''' frmExplorer's folder pane: SelectDirectory opens the tree down to the folder and selects it;
    ''' a folder that does not exist leaves it.
    ''' </summary>
    <Fact>
    Public Sub FolderTreeSelectsTheFolder()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "hw4dir_" & Guid.NewGuid().ToString("N"), "Data")
        IO.Directory.CreateDirectory(folder)
        Dim tree As New DirectoryTreeView()
        Dim selected As String = Nothing
        AddHandler tree.AfterSelect, Sub(s, e) selected = e.Node.FullPath
        Assert.True(tree.SelectDirectory(folder))
        Assert.Equal(folder, IO.Path.GetFullPath(selected))
        Assert.False(tree.SelectDirectory(folder & "_missing"))
        IO.Directory.Delete(IO.Path.GetDirectoryName(folder), True)
    End Sub

End Class

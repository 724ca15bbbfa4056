Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>The HP23's logger dialog (frmHP23Log) against the hp23 kind of the instrument stand-in.</summary>
Public Class Hp23LogTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>frmHP23Log for unit 1, as a click on its node makes it, read to its end and shown.</summary>
    Private Shared Function Opened() As frmHP23Log
        Dim Dlg As New frmHP23Log(1)
        AwaitRead(Dlg)
        Dlg.Show()
        Application.DoEvents()
        Return Dlg
    End Function

    ''' <summary>
    ''' Aufzeichnen: "Starten" at 5 s logs probe 1; opened again six seconds later the dialog shows
    ''' the records and the batch sizes, and "Auslesen" (its worker, as the button starts it after
    ''' the file dialog) writes the records with their times and values for the viewer.
    ''' </summary>
    <Fact>
    Public Sub StartedLogDownloadsItsRecords()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Protocols() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen}
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hp23"))
        Stub.Start(0)
        Dim File As String = Path.Combine(Path.GetTempPath(), "hp23_" & Guid.NewGuid().ToString("N") & ".xls")
        Try
            SetUnit(Stub)
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            Using Dlg As frmHP23Log = Opened()
                C(Of DateTimePicker)(Dlg, "dtpInterval").Value = #1/1/2000 12:00:05 AM#
                C(Of DateTimePicker)(Dlg, "dtpInterval").DataBindings("Value").WriteValue()
                GetType(Control).GetMethod("OnClick", Flags).Invoke(C(Of Button)(Dlg, "btStartLog"), {EventArgs.Empty})
                Assert.Equal("Aktiv", C(Of Label)(Dlg, "lblStatusData").Text)
            End Using
            Threading.Thread.Sleep(6000)

            Using Dlg As frmHP23Log = Opened()
                Assert.True(C(Of Button)(Dlg, "btDownload").Enabled)
                Dim Records As Integer = CInt(C(Of Label)(Dlg, "lblIntCount").Text)
                Assert.InRange(Records, 2, 3)
                Dim Device = DirectCast(Dlg.GetType.GetProperty("Device", Flags).GetValue(Dlg), IxlaVia.HP23)
                Assert.Equal(Records, Device.StatusInfo.BatchSize1)

                ' what the button does after the file dialog
                Device.LoggFile.StatusInfo = Device.LoggSettings
                Dlg.GetType.GetProperty("DownloadTimer", Flags).SetValue(Dlg, New Timer)
                Dim Viewed As frmViewData2.LogFile = Downloaded(Dlg, File)
                Assert.Equal(Records, Viewed.Data.Count)
                Assert.Equal(TimeSpan.FromSeconds(5), Viewed.Data(1).TimeStamp - Viewed.Data(0).TimeStamp)
                Assert.InRange(Date.Now - Viewed.Data.Last.TimeStamp, TimeSpan.Zero, TimeSpan.FromSeconds(10))
                Assert.InRange(Viewed.Data.Last.Values(0), 30.0F, 70.0F)
                Assert.InRange(Viewed.Data.Last.Values(1), 18.0F, 26.0F)
                Assert.Equal({"%rh", "°C"}, Viewed.UnitInfos.Select(Function(u) u.Unit).ToArray)
            End Using
        Finally
            For Each Viewer In Application.OpenForms.OfType(Of frmViewData2).ToList
                Viewer.Close()
            Next
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
            IniFile.StrHW4Set.bNewUnitProcoll = Protocols(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Protocols(1)
            If IO.File.Exists(File) Then IO.File.SetAttributes(File, FileAttributes.Normal) : IO.File.Delete(File)
        End Try
    End Sub

    ''' <summary>
    ''' A batch file's header written for the second probe (Probe 1) while that probe logs humidity
    ''' and temperature: the headline has one humidity and one temperature column, as the batch's
    ''' data lines hold two values.
    ''' </summary>
    <Fact>
    Public Sub BatchHeadlineOfTheSecondProbeMatchesItsTwoValues()
        LoadSettings()
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hp23"))
        Stub.Start(0)
        Try
            Dim Device As New IxlaVia.HP23(IxlaVia.Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "H"c, 0, False)
            Dim All As New IxlaVia.HP23.ReadAllClass
            Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(All))
            All.SetMFG(Device.MFG) : All.SetProperties(Device.Properties)
            Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(Device.Measure))
            Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(Device.LoggSettings))
            Device.LoggSettings.Probe2Humi = True : Device.LoggSettings.Probe2Temp = True

            Dim Header As New MemoryStream
            Using Writer As New StreamWriter(Header)
                GetType(frmHP23Log).GetMethod("AppendHeader", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {Device, "batch.xls", Writer, 0, 1})
            End Using
            Dim Lines() As String = Text.Encoding.UTF8.GetString(Header.ToArray).Split({vbCrLf, vbLf}, StringSplitOptions.None)
            ' date, time, humidity, temperature
            Assert.Equal(4, Lines(Array.IndexOf(Lines, "[#H]") + 1).Split(ControlChars.Tab).Length)
        Finally
            Stub.Stop()
        End Try
    End Sub

End Class

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.Serialization
Imports HW4
Imports IxlaVia

''' <summary>
''' Settings and checks of 005's jobs: the LowDp alarm limits of the monitoring, the HygroLog NT
''' settings dialog's write, the alarm settings' new IDs, the event viewer's check of a file,
''' the CRP range boxes and the options dialog's font boxes. Devices are the stand-ins of stubs/DeviceStub
''' started in-process on a free loopback port.
''' </summary>
Public Class SettingsAndChecksTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Sub Click(ByVal Owner As Control, ByVal Name As String)
        GetType(Button).GetMethod("OnClick", Flags).Invoke(C(Of Button)(Owner, Name), {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' A loopback port that hands each connection on to the stand-in, but drops the one at which
    ''' Countdown, counting the connections down, reaches 0: a link that fails once.
    ''' </summary>
    Private Class FailingLink
        Public Countdown As Integer
        Private ReadOnly Listener As New TcpListener(IPAddress.Loopback, 0)

        Public Sub New(ByVal Target As Integer)
            Listener.Start()
            Dim Accept As New Threading.Thread(
                Sub()
                    Try
                        Do
                            Dim Client As TcpClient = Listener.AcceptTcpClient()
                            If Countdown > 0 Then
                                Countdown -= 1
                                If Countdown = 0 Then Client.Close() : Continue Do
                            End If
                            Dim Unit As New TcpClient("127.0.0.1", Target)
                            Pass(Client, Unit) : Pass(Unit, Client)
                        Loop
                    Catch ex As SocketException
                    End Try
                End Sub) With {.IsBackground = True}
            Accept.Start()
        End Sub

        Public ReadOnly Property Port() As Integer
            Get
                Return CType(Listener.LocalEndpoint, IPEndPoint).Port
            End Get
        End Property

        ''' <summary>
        ''' Relays one direction on a thread of its own, as the stand-in serves its clients: a
        ''' thread-pool task can wait behind other tests' blocked work past the read's timeout.
        ''' </summary>
        Private Shared Sub Pass(ByVal Source As TcpClient, ByVal Target As TcpClient)
            Dim Relay As New Threading.Thread(Sub()
                                                  Try
                                                      Source.GetStream.CopyTo(Target.GetStream)
                                                  Catch ex As Exception
                                                  End Try
                                                  Source.Close() : Target.Close()
                                              End Sub) With {.IsBackground = True}
            Relay.Start()
        End Sub

        Public Sub [Stop]()
            Listener.Stop()
        End Sub
    End Class

    ''' <summary>
    ''' The monitoring's refresh of a LowDp's alarm limits (frmMain.ReadAlarmSettings) puts the
    ''' probe's alarm 1 in set 1 and alarm 3 in set 3, as frmLowDp stores them. The main form is
    ''' made without its constructor, which shows the start dialog and starts the threads.
    ''' </summary>
    <Fact>
    Public Sub LowDpAlarmLimitsReadBackInTheSetsTheDialogStoresThem()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("lowdp"))
        Stub.Start(0)
        Try
            SetUnit("127.0.0.1:" & Stub.Port, "f", 0)
            Var.StrMyUnitDB(1).MyData.DeviceID = "f"c
            Dim Device As New LowDp("f"c)
            frmLowDp.SetLowDpPortSettings(1, Device)
            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Device.Read(Device.Properties))
            Device.Properties.Alarm1Low = -10.0F : Device.Properties.Alarm3Low = -30.0F
            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Device.Write(Device.Properties, -1))

            Dim MainType As Type = GetType(IniFile).Assembly.GetType("HW4.frmMain")
            Dim Main As Object = FormatterServices.GetUninitializedObject(MainType)
            MainType.GetMethod("ReadAlarmSettings", Flags).Invoke(Main, {New Protocol.tsCommSettings, 1, True})

            Assert.Equal(-10.0F, Var.StrMyUnitDB(1).AlarmSettings(0).Low1)
            Assert.Equal(-30.0F, Var.StrMyUnitDB(1).AlarmSettings(0).Low3)
        Finally
            Stub.Stop()
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' The same refresh for a CRP with its temperature alarm on and its calculated-value alarm off:
    ''' set 2 of the humidity probe takes the temperature alarm's flag, set 3 the calculated one's.
    ''' </summary>
    <Fact>
    Public Sub CrpAlarmEnablesReadBackInTheirOwnSets()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Stub As New DeviceStub.Server(New DeviceStub.Transmitter("crp"))
        Stub.Start(0)
        Try
            SetUnit("127.0.0.1:" & Stub.Port, "C", 0)
            Var.StrMyUnitDB(1).MyData.DeviceID = "C"c
            Dim Device As New CRP(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "C"c, 0, False)
            Dim Props As New CRP.DeviceProperties
            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Device.Read(Props))
            Props.AlarmTempEnable = True : Props.AlarmCalcEnable = False
            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Device.Write(Props))

            Dim MainType As Type = GetType(IniFile).Assembly.GetType("HW4.frmMain")
            Dim Main As Object = FormatterServices.GetUninitializedObject(MainType)
            MainType.GetMethod("ReadAlarmSettings", Flags).Invoke(Main, {New Protocol.tsCommSettings, 1, True})

            Assert.True(Var.StrMyUnitDB(1).AlarmSettings(1).Enable2)
            Assert.False(Var.StrMyUnitDB(1).AlarmSettings(1).Enable3)
        Finally
            Stub.Stop()
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' frmsys on a HygroLog NT in °F: OK while another job holds the port writes nothing, keeps
    ''' the dialog open with the failure text and leaves that job its port; a write whose first try
    ''' fails on the link is retried with the dialog's values, so 77 °F reach the logger as 25 °C.
    ''' </summary>
    <Fact>
    Public Sub NtSettingsDialogWritesOnlyOnAFreePortAndRetriesWithItsOwnValues()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Stub As New DeviceStub.Server(New DeviceStub.NtInstrument())
        Stub.Start(0)
        Dim Link As New FailingLink(Stub.Port)
        Dim Sys As frmsys = Nothing
        Dim Boxes As Integer = 0
        Dim Guard As Timer = CloseMessageBoxes(Sub() Boxes += 1) ' a failed read asks to retry: a failure, not a wait
        Try
            SetUnit("127.0.0.1:" & Link.Port, "L", 1)
            IniFile.StrUnit(1).sUnitBaudrate = "57600" ' the logger's own rate, so no rate change is written
            ReDim Var.StrMyUnitDB(1).AlarmSettings(6) ' as the monitoring leaves them
            Sys = New frmsys(1)
            Sys.Show()
            Application.DoEvents()
            Assert.Equal(0, Boxes)
            C(Of ComboBox)(Sys, "cmbUnitTemperature").SelectedIndex = 1
            C(Of TextBox)(Sys, "TxBLT_1").Text = "77"

            Var.ComportIsUsed = True
            Click(Sys, "BtnOK")
            Assert.False(Sys.IsDisposed)
            Assert.Equal(Var.INI.ReadLanguageFile("[form.sys]", "000038"), C(Of Label)(Sys, "lblInfoProg").Text)
            Assert.True(Var.ComportIsUsed)
            Var.ComportIsUsed = False

            Link.Countdown = 2 ' the unit's detection passes, the write's link fails
            Assert.Equal(Protocol.eCODE.SUCCESS, Sys.UnitWriteProperties(1))
            Assert.Equal(0, Link.Countdown)
            Dim Logger As New HygroLogNT(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "L"c, 19200, 1, False)
            Assert.Equal(HygroLogBase.eCode.SUCCESS, Logger.ReadProperties())
            Assert.Equal(HygroLogBase.eUnit.UNIT_F, Logger.Properties.UnitTemperature)
            Assert.Equal(77.0F, Logger.Properties.Probe(0).Alert2Low, 1)
        Finally
            Guard.Stop()
            If Sys IsNot Nothing AndAlso Not Sys.IsDisposed Then Sys.Dispose()
            Link.Stop()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' frmsys on a HygroLog NT over Ethernet, another baud rate chosen: OK whose write fails on the
    ''' link while the unit still answers at its rate counts as failed and is tried again, so the
    ''' dialog's values reach the logger.
    ''' </summary>
    <Fact>
    Public Sub NtSettingsDialogOverEthernetRetriesARateChangeThatReachedNothing()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Stub As New DeviceStub.Server(New DeviceStub.NtInstrument())
        Stub.Start(0)
        Dim Link As New FailingLink(Stub.Port)
        Dim Sys As frmsys = Nothing
        Dim Guard As Timer = CloseMessageBoxes()
        Try
            SetUnit("127.0.0.1:" & Link.Port, "L", 1)
            ReDim Var.StrMyUnitDB(1).AlarmSettings(6)
            Sys = New frmsys(1)
            Sys.Show()
            Application.DoEvents()
            C(Of ComboBox)(Sys, "cbBaudrate").SelectedIndex = 0 ' 19200, the logger runs at 57600
            C(Of TextBox)(Sys, "TxBLT_1").Text = "30"

            Link.Countdown = 2 ' the unit's detection passes, the write's link fails
            Click(Sys, "BtnOK")
            Dim Logger As New HygroLogNT(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "L"c, 19200, 1, False)
            Assert.Equal(HygroLogBase.eCode.SUCCESS, Logger.ReadProperties())
            Assert.Equal(30.0F, Logger.Properties.Probe(0).Alert2Low, 1)
        Finally
            Guard.Stop()
            If Sys IsNot Nothing AndAlso Not Sys.IsDisposed Then Sys.Dispose()
            Link.Stop()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' frmsys with background pictures on, for a user without the write right, where the probe
    ''' panels' picture is missing: OK is still disabled, as the rights restrictions say.
    ''' </summary>
    <Fact>
    Public Sub NtSettingsDialogWithAMissingPictureStillAppliesTheWriteRight()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, Folder As String = Var.AppDirectory
        Dim Pictures As Boolean = IniFile.StrHW4Set.bShowBackgroundImageHW4, Rights As String = Var.sUserright
        Dim Install As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(Install, "picture"))
        For Each Picture As String In Directory.GetFiles(Path.Combine(Folder, "picture"))
            If Path.GetFileName(Picture) <> "picSYS1L0_2.bmp" Then File.Copy(Picture, Path.Combine(Install, "picture", Path.GetFileName(Picture)))
        Next
        Try
            SetUnit("127.0.0.1:1", "L", 1)
            Var.AppDirectory = Install
            IniFile.StrHW4Set.bShowBackgroundImageHW4 = True
            Var.sUserright = ""
            Using Sys As New frmsys(1)
                Assert.False(C(Of Button)(Sys, "BtnOK").Enabled)
            End Using
        Finally
            Var.AppDirectory = Folder : IniFile.StrHW4Set.bShowBackgroundImageHW4 = Pictures : Var.sUserright = Rights
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
            Directory.Delete(Install, True)
        End Try
    End Sub

    ''' <summary>
    ''' The alarm settings' Add on the schema category after a drag left the IDs in the order 1, 3,
    ''' 2: the new schema gets an ID that no schema has.
    ''' </summary>
    <Fact>
    Public Sub NewAlarmSchemaAfterAReorderGetsANewID()
        LoadSettings()
        Dim Settings As Alarm.AlarmSettings = Alarm.CreateDefaultAlarmSettings()
        Settings.AlarmSchemas = New List(Of Alarm.AlarmSchema) From {
            New Alarm.AlarmSchema("One", 1), New Alarm.AlarmSchema("Three", 3), New Alarm.AlarmSchema("Two", 2)}
        Using Config As New uCtrlAlarmConfig()
            Config.Init(Settings)
            GetType(uCtrlAlarmConfig).GetMethod("TreeView1_NodeSelected", Flags).Invoke(Config, {"SCHEMA", EventArgs.Empty})
            Click(Config, "btnAdd")
        End Using

        Assert.Equal(4, Settings.AlarmSchemas.Count)
        Assert.Equal(4, Settings.AlarmSchemas.Last.ID)
    End Sub

    ''' <summary>
    ''' The event viewer on a file whose header line fails its checksum: the footer that its print
    ''' carries calls the file not intact.
    ''' </summary>
    <Fact>
    Public Sub EventFileWithATamperedHeaderPrintsAsNotIntact()
        LoadSettings()
        Dim FileName As String = Path.Combine(Path.GetTempPath, "HW4_tampered.evt")
        Dim Line As String = "3000000" & vbTab & "HW4 start" & vbTab & "User"
        File.WriteAllLines(FileName, {"[#H]", Line & vbTab & Protocol.CRC32(Line.Replace("start", "stop") & vbTab), ""})
        Try
            Using Viewer As New frmEvent()
                Viewer.ShowEventData(FileName, Date.MinValue)
                Dim Footer() As String = CType(GetType(frmEvent).GetMethod("GetFooterLines", Flags).Invoke(Viewer, Nothing), String())
                Assert.EndsWith(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000054"), Footer(9))
            End Using
        Finally
            File.Delete(FileName)
        End Try
    End Sub

    ''' <summary>
    ''' The user event list from a date in last year's file, after its first event (Weitere
    ''' Ereignisse laden): last year's later event and this year's first one, which the program
    ''' chains to last year's last event, both pass their checksum and are not shown red.
    ''' </summary>
    <Fact>
    Public Sub UserEventsFromLastYearOnIntoThisYearPassTheirChecksums()
        LoadSettings()
        Dim Folder As String = Path.Combine(Path.GetTempPath, "HW4_userevents_" & Guid.NewGuid.ToString("N"))
        Dim OldFolder As String = IniFile.StrHW4Set.sDefaultPathSEventUserFile
        Dim OldControl As Boolean = IniFile.StrHW4Set.bUserControl
        Dim LastYear As Integer = Now.Year - 1
        Try
            IniFile.StrHW4Set.sDefaultPathSEventUserFile = Folder
            IniFile.StrHW4Set.bUserControl = True
            Var.INI.WriteUserEvt(New Date(LastYear, 3, 1), 264, "March")
            Var.INI.WriteUserEvt(New Date(LastYear, 6, 1), 264, "June")
            Var.INI.WriteUserEvt(New Date(Now.Year, 1, 1), 264, "January")
            Using Viewer As New frmEvent()
                Viewer.ShowUserEvents(New Date(LastYear, 5, 1))
                Dim Rows = C(Of ListView)(Viewer, "lwDataTable").Items.Cast(Of ListViewItem)
                Assert.Equal(2, Rows.Count)
                Assert.All(Rows, Sub(Row) Assert.NotEqual(Drawing.Color.Red, Row.BackColor))
            End Using
        Finally
            IniFile.StrHW4Set.sDefaultPathSEventUserFile = OldFolder
            IniFile.StrHW4Set.bUserControl = OldControl
            Directory.Delete(Folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' The CRP dialog (no unit answers): an analog input range entry of 33000, one digit too many,
    ''' is taken as the limit 3300.
    ''' </summary>
    <Fact>
    Public Sub CrpRangeEntryAboveTheLimitStaysAtTheLimit()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Try
            SetUnit("127.0.0.1:1", "C", 0)
            Using Crp As New frmCRP(1)
                Dim Box As TextBox = C(Of TextBox)(Crp, "tbAIn1InputRangeHigh")
                Box.Text = "33000"
                Assert.Equal("3300", Box.Text)
            End Using
        Finally
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>Optionen: a letter typed after the group font size is taken back, as in the single font box.</summary>
    <Fact>
    Public Sub OptionsGroupFontEntryTakesOnlyDigits()
        LoadSettings()
        Using Options As New frmExtraMain
            Dim Box As TextBox = C(Of TextBox)(Options, "TxGroupFont")
            Dim Size As String = Box.Text
            Box.Text = Size & "a"
            Assert.Equal(Size, Box.Text)
        End Using
    End Sub

End Class

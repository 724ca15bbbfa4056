Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.Serialization
Imports HW4
Imports HW4.Command

''' <summary>
''' 005's command set Cmd (binary HygroLog protocol, and the ASCII branch through IxlaVia) against
''' the instrument stand-in (stubs/DeviceStub) started in-process on a free loopback port, with
''' the port settings the program builds for a TCP unit, and the program's IP search.
''' </summary>
Public Class CmdTests

    Private Shared Function Start(ByVal Kind As String) As DeviceStub.Server
        Dim Stub As DeviceStub.Server
        If Kind = "nt" Then
            Stub = New DeviceStub.Server(New DeviceStub.NtInstrument())
        Else
            Stub = New DeviceStub.Server(New DeviceStub.Instrument(Kind))
        End If
        Stub.Start(0)
        Return Stub
    End Function

    ''' <summary>A TCP unit as IniFile.GetComSettings builds it, with the stand-in's port for its fixed 2101.</summary>
    Private Shared Function Settings(ByVal Port As Integer) As Protocol.tsCommSettings
        Dim s As New Protocol.tsCommSettings
        s.InterfaceType = Protocol.eINTERFACE.ETHERNET
        s.IP_Address = "127.0.0.1"
        s.IP_Port = Port
        s.CommPort = "1"
        s.USB_ID = "0"
        s.Baudrate = "19200"
        s.DataBits = "8"
        s.Parity = "none"
        s.StopBits = "1"
        Return s
    End Function

    Private Shared Function UnusedPort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim Port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return Port
    End Function

    ''' <summary>The search's detect (ID " ", address 255) names the logger; nobody on the port is an error.</summary>
    <Fact>
    Public Sub DetectInstrumentNamesTheLoggerAndFailsOnAnEmptyPort()
        Dim Stub As DeviceStub.Server = Start("nt")
        Try
            Dim Found As New tsInstrument
            Assert.Equal(eCode.SUCCESS, Cmd.DetectInstrument(Settings(Stub.Port), " "c, 255, Found))
            Assert.Equal("L"c, Found.ID)
            Assert.Equal(1, Found.Address)
            Assert.Equal(2, Found.DeviceType)
            Assert.Equal("0061234569", Found.SerialNumber)
        Finally
            Stub.Stop()
        End Try
        Dim Nobody As New tsInstrument
        Assert.NotEqual(eCode.SUCCESS, Cmd.DetectInstrument(Settings(UnusedPort()), " "c, 255, Nobody))
        Assert.Null(Nobody.SerialNumber)
    End Sub

    ''' <summary>The NT dialogs' read: the property and status blocks land in Command's structures, probes included.</summary>
    <Fact>
    Public Sub ReadPropertiesFillsPropertiesAndStatus()
        Dim Stub As DeviceStub.Server = Start("nt")
        Try
            Dim Props As New tsProperties, Status As New tsStatus
            Assert.Equal(eCode.SUCCESS, Cmd.ReadProperties(Settings(Stub.Port), "L"c, 1, Props, Status))

            Assert.Equal("Stand-in", Props.Usertext)
            Assert.Equal(eUnit.UNIT_C, Props.UnitTemperature)
            Assert.Equal(8, Props.Probe.Length)
            Assert.Equal(eProbeType.HYGROCLIP2, Props.Probe(0).ProbeType)
            Assert.Equal("Probe 1", Props.Probe(0).Description)
            Assert.Equal(eCalculations.CALC_DEWPOINT_DP, Props.Probe(0).Calc)
            Assert.Equal(100.0F, Props.Probe(0).Alert1High)
            Assert.Equal(eProbeType.DISABLED, Props.Probe(2).ProbeType)

            Assert.Equal("0061234569", Status.SerialNumber)
            Assert.Equal(CByte(1), Status.Address)
            Assert.Equal(eLoggStatus.LOGGING, Status.Probe(0).LoggStatus)
            Assert.EndsWith(".XLS", Status.Probe(0).FileName)
            Assert.Equal(eLoggStatus.STOPPED, Status.Probe(1).LoggStatus)
        Finally
            Stub.Stop()
        End Try
    End Sub

    ''' <summary>The monitoring read of a HygroLog NT: two probes with their values and units, the rest not connected.</summary>
    <Fact>
    Public Sub ReadMeasurementDataOfTheLogger()
        Dim Stub As DeviceStub.Server = Start("nt")
        Try
            Dim Data As New tsMeasurement
            Assert.Equal(eCode.SUCCESS, Cmd.ReadMeasurementData(Settings(Stub.Port), "L"c, 1, Data))
            Assert.Equal(9, Data.Probe.Length)
            For i As Integer = 0 To 1
                With Data.Probe(i)
                    Assert.Equal(eProbeType.HYGROCLIP2, .Type)
                    Assert.InRange(.Value1, 0.0F, 100.0F)
                    Assert.Equal("%rh", .Value1Unit)
                    Assert.Equal("°C", .Value2Unit)
                    Assert.Equal(eCalculations.CALC_DEWPOINT_DP, .Calculation)
                    Assert.True(.CalcValue < .Value2)
                    Assert.Equal(eValueStatus.VALID, .Value1Status.Value)
                End With
            Next
            Assert.True(Data.Probe(0).Value1Status.Logging)
            Assert.False(Data.Probe(1).Value1Status.Logging)
            Assert.Equal("Probe 1", Data.Probe(0).Description)
            Assert.Equal(eProbeType.NO_PROBE_CONNECTED, Data.Probe(2).Type)
            Assert.Equal(eProbeType.NO_PROBE_CONNECTED, Data.Probe(8).Type)
            Assert.Equal(8.6F, Data.Battery)
            Assert.Equal(1, Data.Address)
        Finally
            Stub.Stop()
        End Try
    End Sub

    ''' <summary>A HygroClip unit (ID F) goes through IxlaVia's ASCII read and comes back in the same structure.</summary>
    <Fact>
    Public Sub ReadMeasurementDataOfAHygroClipThroughIxlaVia()
        Dim Stub As DeviceStub.Server = Start("hc2")
        Try
            Dim Data As New tsMeasurement
            Assert.Equal(eCode.SUCCESS, Cmd.ReadMeasurementData(Settings(Stub.Port), "F"c, 0, Data))
            Assert.Equal("0061234567", Data.SerialNumber)
            Assert.Equal("F"c, Data.DeviceID)
            Assert.Equal(5, Data.DeviceType)
            Assert.Equal(9, Data.Probe.Length)
            With Data.Probe(0)
                Assert.Equal(eProbeType.HYGROCLIP2, .Type)
                Assert.InRange(.Value1, 0.0F, 100.0F)
                Assert.Equal("°C", .Value2Unit)
                Assert.Equal(eCalculations.CALC_DEWPOINT_DP, .Calculation)
                Assert.Equal(eValueStatus.VALID, .CalcStatus.Value)
                Assert.True(.CalcValue < .Value2)
            End With
            Assert.Equal(eProbeType.NO_PROBE_CONNECTED, Data.Probe(8).Type)
        Finally
            Stub.Stop()
        End Try
    End Sub

    ''' <summary>The checksums of the log and event files, on the usual check string.</summary>
    <Fact>
    Public Sub ChecksumsOfTheCheckString()
        Dim Bytes() As Byte = Text.Encoding.ASCII.GetBytes("123456789")
        Assert.Equal(&H4B37, Protocol.CRC16(Bytes, Bytes.Length))
        Assert.Equal("CBF43926", Protocol.CRC32("123456789"))
    End Sub

    ''' <summary>The download of a log: the directory names the file, DownloadData brings all of it in 512-byte frames.</summary>
    <Fact>
    Public Sub LogFileIsListedAndDownloaded()
        Dim Stub As DeviceStub.Server = Start("nt")
        Try
            Dim s As Protocol.tsCommSettings = Settings(Stub.Port)
            Dim Files() As DirectoryEntry = Nothing
            Assert.Equal(eCode.SUCCESS, Cmd.ReadDirectory(s, "L"c, 1, Files))
            Dim Log As DirectoryEntry = Assert.Single(Files)
            Assert.True(Log.Size > 512, "the file takes several frames")

            Dim Content As String = Nothing
            Assert.Equal(eCode.SUCCESS, Cmd.DownloadData(s, "L"c, 1, Log.FileName, Log.Size, False, Content))
            Assert.Equal(Log.Size, Text.Encoding.Default.GetByteCount(Content))
            Assert.Contains("Usertext = Stand-in log", Content)
            Assert.Contains("[#D]", Content)
            Assert.Equal(100, Cmd.GetDownloadProgress())

            ' a name the card does not hold brings no data: an error, not an empty file
            Assert.NotEqual(eCode.SUCCESS, Cmd.DownloadData(s, "L"c, 1, "NONE.XLS", Log.Size, False, Content))
        Finally
            Stub.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Geräte > IP Adresse durchsuchen: frmMain.SearchIPAddress finds the logger, adds it as a
    ''' unit with its first values and puts it in the device tree. The main form is made without
    ''' its constructor (that shows the start and licence dialog and starts the monitoring
    ''' threads): Form's own constructor, the background worker of its field and its
    ''' InitializeComponent. The search's TCP port is fixed (2101); the host name field of
    ''' frmEnterIP takes "host:port", which the TCP driver reads, so the search reaches the
    ''' stand-in on its free port.
    ''' </summary>
    <Fact>
    Public Sub IPSearchAddsTheLoggerToUnitsAndTree()
        Dim Stub As DeviceStub.Server = Start("nt")
        Dim OldIni As IniFile = Var.INI
        Dim OldUnits() As DeviceSettings = IniFile.StrUnit
        Dim OldDB() As Var.StrUnitDB = Var.StrMyUnitDB
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim OldReadOnly As Boolean = Var.INI.ReadOnlyMode
        Try
            Var.INI.ReadOnlyMode = True ' no HW4.INI is written
            IniFile.StrUnit = New DeviceSettings() {New DeviceSettings}
            Var.StrMyUnitDB = New Var.StrUnitDB(0) {}

            Dim MainType As Type = GetType(IniFile).Assembly.GetType("HW4.frmMain")
            Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
            Dim Main As Form = DirectCast(FormatterServices.GetUninitializedObject(MainType), Form)
            GetType(Form).GetConstructor(Type.EmptyTypes).Invoke(Main, Nothing)
            MainType.GetProperty("ThreadWorker", Flags).SetValue(Main, New ComponentModel.BackgroundWorker With {.WorkerSupportsCancellation = True}, Nothing)
            MainType.GetMethod("InitializeComponent", Flags).Invoke(Main, Nothing)
            Try
                MainType.GetMethod("SearchIPAddress", Flags).Invoke(Main, New Object() {"127.0.0.1:" & Stub.Port})

                Assert.Equal(2, IniFile.StrUnit.Length)
                Dim Unit As DeviceSettings = IniFile.StrUnit(1)
                Assert.Equal("0061234569", Unit.sUnitSerialNumber)
                Assert.Equal("L", Unit.sUnitID)
                Assert.Equal(CInt(Protocol.eINTERFACE.ETHERNET), Unit.iUnitInterface)
                Assert.Equal(1, CInt(Unit.byUnitAddress))
                Assert.Equal(eProbeType.HYGROCLIP2, Var.StrMyUnitDB(1).MyData.Probe(0).Type)
                Dim Tree As TreeView = DirectCast(MainType.GetProperty("trvMenu", Flags).GetValue(Main, Nothing), TreeView)
                Dim Node As TreeNode = Assert.Single(Tree.Nodes.Cast(Of TreeNode))
                Assert.Equal(1, CInt(Node.Tag.iMemPos))
            Finally
                Main.Dispose()
            End Try
        Finally
            Stub.Stop()
            Var.INI.ReadOnlyMode = OldReadOnly
            IniFile.StrUnit = OldUnits
            Var.StrMyUnitDB = OldDB
            Var.INI = OldIni
        End Try
    End Sub

End Class

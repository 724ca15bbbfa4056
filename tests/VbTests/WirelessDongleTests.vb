Imports System.Net
Imports HW4
Imports JaldaTro

''' <summary>
''' The second-generation wireless jobs (frmWirelessSearch, DalreFenFG2, frmGplLogFG2) against the USB
''' dongle's server that HW4 starts from ND beside its INI file and the log decoder beside it, both
''' stand-ins (stubs/NetDongle, stubs/Decoder3).
''' </summary>
<Collection("HW4 unit settings")>
Public Class WirelessDongleTests
    Implements IDisposable

    Private Const Serial As UInteger = &HC100123UI
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "hw4nd_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly OldIniPath As String = IniFile.StrHW4Set.sDefaultPathINI

    ''' <summary>
    ''' An INI folder of its own with ND as the build puts it beside HW4.exe, and the decoder set as
    ''' CopyNetDongleFiles sets it.
    ''' </summary>
    Public Sub New()
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim ND As String = IO.Path.Combine(Folder, "ND")
        IO.Directory.CreateDirectory(ND)
        For Each File As String In {"NetDongle.exe", "decoder3.exe"}
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, File), IO.Path.Combine(ND, File))
        Next
        IniFile.StrHW4Set.sDefaultPathINI = Folder
        Model.Decode.DecoderPath = ND
        Model.Decode.DecoderExecutable = "decoder3.exe"
        DalreFenFG2.ShutdownNetDongleServer()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' the server started by HW4 gets the shutdown signal (Mono shows HW4 no process name to stop)
        NetDongle.Dongle.Shutdown(IPAddress.Loopback, NetDongle.Dongle.PORT)
        DalreFenFG2.ShutdownNetDongleServer()
        IniFile.StrHW4Set.sDefaultPathINI = OldIniPath
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' "Suchen" on the wireless search's device page starts the dongle's server and lists its
    ''' loggers as FlexGate2 loggers.
    ''' </summary>
    <Fact>
    Public Sub WirelessSearchFindsTheDonglesLoggers()
        Using Search As New frmWirelessSearch()
            Search.LanInterfaceAdresses = "127.0.0.1-1-1"
            Search.Show()
            CType(Search.Controls.Find("btnStart", True)(0), Button).PerformClick()
            Dim Found = CType(Search.Controls.Find("CheckedListBox1", True)(0), CheckedListBox).Items.Cast(Of frmWirelessSearch.WirelessItem).ToList
            Assert.Equal({Serial, &HCA00456UI}, Found.Select(Function(i) i.Serial))
            Assert.All(Found, Sub(i) Assert.True(i.FlexGate2))
            Assert.Equal("HL-RC-B", Found(0).Name)
        End Using
    End Sub

    ''' <summary>
    ''' frmGplFG2's OK with only the humidity hysteresis changed writes the logger and keeps the new
    ''' hysteresis for the unit's alarms.
    ''' </summary>
    <Fact>
    Public Sub SettingsDialogKeepsAChangedHysteresis()
        Dim Rights As String = Var.sUserright
        Try
            LoadSettings()
            IniFile.StrHW4Set.sDefaultPathINI = Folder
            Var.sUserright = "1111111111"
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            DalreFenFG2.StartNetDongleServer()
            Dim Deadline As Date = Date.Now.AddSeconds(10)
            Do Until DalreFenFG2.DetectUsbDongle() OrElse Date.Now > Deadline
                Threading.Thread.Sleep(200)
            Loop
            DalreFenFG2.InitInterfaces("127.0.0.1-1-1")
            DalreFenFG2.SearchDevices()
            SetUnit("127.0.0.1", "g", 0, Serial.ToString)
            ReDim Var.StrMyUnitDB(1).AlarmSettings(1)
            Using Dlg As New frmGplFG2(1)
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
        End Try
    End Sub

    ''' <summary>
    ''' A logger's log is downloaded, decoded by decoder3 and written as frmGplLogFG2 writes it, its
    ''' header naming the file; the log viewer reads the decoded records back.
    ''' </summary>
    <Fact>
    Public Sub SecondGenerationLogIsDownloadedDecodedAndViewed()
        DalreFenFG2.StartNetDongleServer()
        Dim Deadline As Date = Date.Now.AddSeconds(10)
        Do Until DalreFenFG2.DetectUsbDongle() OrElse Date.Now > Deadline
            Threading.Thread.Sleep(200)
        Loop
        DalreFenFG2.InitInterfaces("127.0.0.1-1-1")
        Assert.True(DalreFenFG2.SearchDevices().ContainsKey(Serial))
        Assert.True(DalreFenFG2.ReadParameters(Serial))

        Dim Log As Model.LogFile = DalreFenFG2.DownloadData(Serial)
        Assert.NotNull(Log)
        Assert.Equal(145, Log.LogEntries.Count)
        Dim File As String = IO.Path.Combine(Folder, "log.xls")
        Assert.True(frmGplLogFG2.GenerateHeader(Serial, File))
        Assert.True(frmGplLogFG2.GenerateData(Serial, File, Log))
        Assert.Contains(IO.File.ReadAllLines(File), Function(Line) Line.EndsWith(" = log.xls"))

        Dim Result = frmViewData2.OpenXLSCSVFile(File)
        Assert.True(Result.OpenOkay, Result.ErrorMsg)
        Dim Viewed As frmViewData2.LogFile = Result.Data(0)
        Assert.Equal(145, Viewed.Data.Count)
        Assert.Equal(Log.LogEntries(0).TimeStamp, Viewed.Data(0).TimeStamp)
        Assert.Equal(Log.LogEntries(0).Values(0), Viewed.Data(0).Values(0), 2)
        Assert.Equal(Log.LogEntries(144).Values(1), Viewed.Data(144).Values(1), 2)
        Assert.InRange(Viewed.Data(144).Values(1), 18.0F, 26.0F)
    End Sub

    ''' <summary>
    ''' Two gateways hear the same logger: the search keeps the other loggers, and the last gateway
    ''' that heard the logger is its interface.
    ''' </summary>
    <Fact>
    Public Sub TwoGatewaysHearingOneLoggerKeepAllLoggers()
        Dim Loggers As List(Of NetDongle.Logger) = NetDongle.Logger.Standard()
        Dim First As New NetDongle.Dongle(Folder, New List(Of NetDongle.Logger) From {Loggers(0)})
        Dim Second As New NetDongle.Dongle(Folder, Loggers)
        First.Start(IPAddress.Parse("127.0.0.2"), NetDongle.Dongle.PORT)
        Second.Start(IPAddress.Parse("127.0.0.3"), NetDongle.Dongle.PORT)
        Try
            DalreFenFG2.InitInterfaces("127.0.0.2-1-1,127.0.0.3-1-1")
            Dim Found = DalreFenFG2.SearchDevices()
            Assert.Equal({Serial, &HCA00456UI}, Found.Keys)
            Assert.Equal("127.0.0.3", DalreFenFG2.Devices(Serial).InterfaceAddress)
        Finally
            First.Stop()
            Second.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' The flash-full date of frmGplLogFG2 counts three bytes more per header for bit &amp;H10 of the
    ''' logger's header bits, as for the others.
    ''' </summary>
    <Fact>
    Public Sub FlashFullDateCountsHeaderBitFour()
        Dim Block(640 + 64 - 1) As Byte
        Block(11) = 150 ' interval: 300 s
        Block(21) = 10  ' HkdReload
        Block(640 + 25) = 3
        Block(672 + 25) = 1
        Dim Dates As New List(Of Date)
        For Each Bits As Byte In {&H3, &H13}
            Block(23) = Bits
            Dim Dev As New DalreFenFG2.DeviceInfo(Serial) With {.FlashSize = 32768}
            Dev.TakeParams(New Model.DeviceParameters(Block))
            Dates.Add(Dev.CalcFlashFullTime())
        Next
        Assert.True(Dates(1) < Dates(0).AddHours(-1))
    End Sub

End Class

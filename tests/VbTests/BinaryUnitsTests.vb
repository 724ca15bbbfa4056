Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>
''' The units on the binary protocol against their kinds of the instrument stand-in
''' (stubs/DeviceStub) started in-process on a free loopback port: frmMain's monitoring keeps a
''' HygroLog NT online and runs its automatic download, and the dialogs of the tree's nodes (made as frmMain makes them, by type
''' name for the unit in Var.StrTrv_.iMem) read the unit, write a changed setting with OK and read
''' it back.
''' </summary>
Public Class BinaryUnitsTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Sub Click(ByVal Button As Button)
        GetType(Button).GetMethod("OnClick", Flags).Invoke(Button, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs a job on the stand-in of a kind with unit 1 joined over Ethernet to it as the device
    ''' search adds it, with its first values, and selected in the tree; the program's lists and
    ''' port flag are restored.
    ''' A message box (a failed read asks to retry) is closed and counted as a failure.
    ''' </summary>
    Private Shared Sub WithUnit(ByVal Kind As String, ByVal Job As Action(Of DeviceStub.BinaryInstrument))
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, OldMem As Integer = Var.StrTrv_.iMem
        Dim Device As DeviceStub.BinaryInstrument = DeviceStub.BinaryInstrument.OfKind(Kind)
        Dim Stub As New DeviceStub.Server(Device)
        Stub.Start(0)
        Dim Boxes As Integer = 0
        Dim Guard As Timer = CloseMessageBoxes(Sub() Boxes += 1)
        Try
            Dim Unit As DeviceSettings = SetUnit("127.0.0.1:" & Stub.Port, Device.ID, CByte(Device.Address), Device.SerialNumber)
            Var.StrTrv_.iMem = 1
            Assert.Equal(Protocol.eCODE.SUCCESS, Cmd.ReadMeasurementData(Var.INI.GetComSettings(1), Device.ID, CByte(Device.Address), Var.StrMyUnitDB(1).MyData))
            Job(Device)
            Assert.Equal(0, Boxes)
        Finally
            Guard.Stop()
            For Each F As Form In Application.OpenForms.Cast(Of Form).ToArray
                If TypeOf F Is MyBaseForm Then F.Dispose()
            Next
            Stub.Stop()
            Var.ComportIsUsed = False
            Var.StrTrv_.iMem = OldMem
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>The dialog of a tree node as frmMain.trvMenu_AfterSelect makes it, shown (it reads the unit on Load).</summary>
    Private Shared Function Open(ByVal Name As String) As Form
        Dim Dialog As Form = DirectCast(GetType(MyBaseForm).Assembly.CreateInstance("HW4." & Name), Form)
        Dialog.Show()
        Application.DoEvents()
        Assert.False(Dialog.IsDisposed)
        Return Dialog
    End Function

    ''' <summary>Opens the dialog, puts Value into a text box, writes with OK (the dialog closes) and gives the box of a new read.</summary>
    Private Shared Function WriteAndReadBack(ByVal Name As String, ByVal Box As String, ByVal Value As String) As String
        Dim Dialog As Form = Open(Name)
        Assert.NotEqual(Value, C(Of TextBox)(Dialog, Box).Text)
        C(Of TextBox)(Dialog, Box).Text = Value
        Click(C(Of Button)(Dialog, "BtnOK"))
        Assert.True(Dialog.IsDisposed)
        Return C(Of TextBox)(Open(Name), Box).Text
    End Function

    Private Shared ReadOnly MainType As Type = GetType(IniFile).Assembly.GetType("HW4.frmMain")

    ''' <summary>
    ''' The NT found by the IP search stays available over two passes of frmMain's own
    ''' monitoring, which knows it by its serial number, and each pass renews its values.
    ''' </summary>
    <Fact>
    Public Sub MonitoringKeepsTheLoggerOnlineAndRenewsItsValues()
        WithUnit("nt", Sub()
                           Dim Port As String = IniFile.StrUnit(1).sUnitInterfaceAdr
                           IniFile.StrUnit = New DeviceSettings() {New DeviceSettings}
                           Var.StrMyUnitDB = New Var.StrUnitDB(0) {}
                           Dim ReadOnlyMode As Boolean = Var.INI.ReadOnlyMode
                           Var.INI.ReadOnlyMode = True ' no HW4.INI is written
                           Dim Main As Form = NewMain()
                           Try
                               MainType.GetMethod("SearchIPAddress", Flags).Invoke(Main, {Port})
                               Assert.True(IniFile.StrUnit(1).bAvailable)

                               Dim Humidity(1) As Single
                               For Pass As Integer = 0 To 1
                                   Threading.Thread.Sleep(1500)
                                   Dim Worker As New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}
                                   MainType.GetMethod("Monitoring", Flags).Invoke(Main, {Worker, New ComponentModel.DoWorkEventArgs(Nothing)})
                                   Assert.True(IniFile.StrUnit(1).bAvailable)
                                   Assert.Equal("0061234569", Var.StrMyUnitDB(1).MyData.SerialNumber)
                                   Humidity(Pass) = Var.StrMyUnitDB(1).MyData.Probe(0).Value1
                               Next
                               Assert.NotEqual(Humidity(0), Humidity(1))
                           Finally
                               Main.Dispose()
                               Var.INI.ReadOnlyMode = ReadOnlyMode
                           End Try
                       End Sub)
    End Sub

    ''' <summary>
    ''' The NT's automatic download with "PDF" ticked, due since yesterday, from passes of
    ''' frmMain's monitoring on a worker thread while this thread runs the forms as the program's UI
    ''' thread: the first pass writes the log file and its PDF, the next finds no new file and sets
    ''' the next download for tomorrow.
    ''' </summary>
    <Fact>
    Public Sub AutoDownloadWritesTheLogAndItsPdfAndMonitoringGoesOn()
        WithUnit("nt", Sub()
                           Dim Dir As String = Path.Combine(Path.GetTempPath, "hw4-autodl-" & Guid.NewGuid.ToString("N"))
                           Dim IniPath As String = Var.INI.IniFilePath
                           Dim Today As Integer = DateDiff(DateInterval.Day, #1/1/2000#, Now)
                           Directory.CreateDirectory(Dir)
                           Var.INI.IniFilePath = Dir ' the settings the download saves
                           IniFile.StrUnit(1).AutoDownload = New AutoDownloadSetting With {.Enable = True, .CreatePDF = True, .FilePath = Dir, .UserFileName = "Room", .NextDownloadDate = Today - 1}
                           Dim Main As Form = NewMain()
                           Dim MainRef As FieldInfo = MainType.GetField("MainFormRef", BindingFlags.Static Or BindingFlags.NonPublic)
                           MainRef.SetValue(Nothing, Main)
                           Dim Window As IntPtr = Main.Handle ' the window the program's threads invoke on
                           Try
                               For Pass As Integer = 0 To 1
                                   Dim Worker As New Threading.Thread(Sub() MainType.GetMethod("Monitoring", Flags).Invoke(Main, {New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}, New ComponentModel.DoWorkEventArgs(Nothing)}))
                                   Worker.Start()
                                   Dim Until As Date = Date.Now.AddSeconds(60)
                                   Do While (Worker.IsAlive OrElse Application.OpenForms.OfType(Of frmProgress).Any) AndAlso Date.Now < Until
                                       Application.DoEvents()
                                   Loop
                                   Assert.False(Worker.IsAlive)
                               Next
                               Assert.True(File.Exists(Path.Combine(Dir, "Room.XLS")))
                               Assert.True(File.Exists(Path.Combine(Dir, "Room.pdf")))
                               Assert.Equal(Today + 1, IniFile.StrUnit(1).AutoDownload.NextDownloadDate)
                           Finally
                               MainRef.SetValue(Nothing, Nothing)
                               Main.Dispose()
                               Var.INI.IniFilePath = IniPath
                               Directory.Delete(Dir, True)
                           End Try
                       End Sub)
    End Sub

    ''' <summary>
    ''' frmsys of the NT reads and writes its pages past the probes (the empty probe slots are
    ''' typed as such): the date format of the units page goes out with OK and a new read shows it.
    ''' </summary>
    <Fact>
    Public Sub SysWritesTheDateFormatOfALaterPage()
        WithUnit("nt", Sub()
                           ReDim Var.StrMyUnitDB(1).AlarmSettings(6) ' as the monitoring's ReadAlarmSettings leaves it
                           Dim Sys As Form = Open("frmsys")
                           Assert.Equal(0, C(Of ComboBox)(Sys, "cmb1kData").SelectedIndex)
                           C(Of ComboBox)(Sys, "cmb1kData").SelectedIndex = 2
                           Click(C(Of Button)(Sys, "BtnOK"))
                           Assert.True(Sys.IsDisposed)
                           Assert.Equal(2, C(Of ComboBox)(Open("frmsys"), "cmb1kData").SelectedIndex)
                       End Sub)
    End Sub

    ''' <summary>
    ''' frmsys's Logo laden (licence 99) with a 128x88 1-bit BMP picked in the file dialog
    ''' sends the six blocks of command 17; the NT then holds the 1408 display bytes (11 pages of
    ''' 128 columns, a column's 8 pixels top-down from bit 0, inverted) made from the picture.
    ''' </summary>
    <Fact>
    Public Sub SysUploadsTheLogoToTheUnit()
        WithUnit("nt", Sub(Device)
                           Dim FileName As String = Path.Combine(Path.GetTempPath, "hw4-logo-" & Guid.NewGuid.ToString("N") & ".bmp")
                           Dim Pixels(1407) As Byte, Header(61) As Byte
                           Call New Random(51).NextBytes(Pixels)
                           Header(0) = 66 : Header(1) = 77 : Header(2) = &HBE : Header(3) = 5 : Header(10) = 62 : Header(14) = 40 ' "BM", 1470 bytes, pixels at 62
                           Header(18) = 128 : Header(22) = 88 : Header(26) = 1 : Header(28) = 1 : Header(58) = 255 : Header(59) = 255 : Header(60) = 255 ' 1 bit, black and white
                           File.WriteAllBytes(FileName, Header.Concat(Pixels).ToArray)
                           Dim Licence As Byte = IniFile.StrLiscense.ByLiscenseID
                           IniFile.StrLiscense.ByLiscenseID = 99
                           ReDim Var.StrMyUnitDB(1).AlarmSettings(6)
                           Try
                               Dim Link As LinkLabel = C(Of LinkLabel)(Open("frmsys"), "LkLLoadLogo")
                               FillFileDialog(FileName)
                               GetType(LinkLabel).GetMethod("OnLinkClicked", Flags).Invoke(Link, {New LinkLabelLinkClickedEventArgs(Link.Links(0))})
                           Finally
                               IniFile.StrLiscense.ByLiscenseID = Licence
                               File.Delete(FileName)
                           End Try
                           ' the pixel of column x, row y from the top: bottom-up rows of 16 bytes, leftmost pixel in bit 7
                           Dim Expected = Enumerable.Range(0, 1408).Select(Function(i) CByte(255 - Enumerable.Range(0, 8).Sum(Function(k) ((Pixels((87 - (i \ 128) * 8 - k) * 16 + (i Mod 128) \ 8) >> (7 - i Mod 8)) And 1) << k))).ToArray
                           Assert.Equal(Expected, DirectCast(Device, DeviceStub.NtInstrument).Logo)
                       End Sub)
    End Sub

    ''' <summary>
    ''' frmsys's relay test: relay 1 switched on from its page (test 23) and off again (25); the
    ''' monitoring's read of the NT after each gives the relay's state, relay 2 stays off.
    ''' </summary>
    <Fact>
    Public Sub SysRelayTestSwitchesTheRelay()
        WithUnit("nt", Sub()
                           ReDim Var.StrMyUnitDB(1).AlarmSettings(6)
                           Dim Sys As Form = Open("frmsys")
                           Dim Relay As Control = DirectCast(GetType(frmsys).GetProperty("Relais1", Flags).GetValue(Sys), Control)
                           For Each Press In {New With {.Link = "llRelaisOn", .State = 1}, New With {.Link = "llRelaisOff", .State = 0}}
                               Dim Link As LinkLabel = C(Of LinkLabel)(Relay, Press.Link)
                               GetType(LinkLabel).GetMethod("OnLinkClicked", Flags).Invoke(Link, {New LinkLabelLinkClickedEventArgs(Link.Links(0))})
                               Dim Data As New Command.tsMeasurement
                               Assert.Equal(Protocol.eCODE.SUCCESS, Cmd.ReadMeasurementData(Var.INI.GetComSettings(1), "L"c, CByte(1), Data))
                               Assert.Equal({CByte(Press.State), CByte(0)}, Data.Relais.Select(Function(R) R.Value).ToArray)
                           Next
                       End Sub)
    End Sub

    ''' <summary>
    ''' frmFlex: a value on each page past the probes (description, units, display, keys, baud rate,
    ''' formula and its alert) goes into the property block and comes back; the status gives the
    ''' release, the output stage and the lock that the unit keeps.
    ''' </summary>
    <Fact>
    Public Sub FlexDialogWritesEachPageAndShowsTheStatus()
        WithUnit("flex", Sub()
                             Dim Boxes() As String = {"txbUsertext", "txtFormula", "txtAlertHigh"}, Values() As String = {"Room 12", "TEMP1*2", "77"}
                             Dim Lists() As String = {"cmbUnitTemperature", "CBx1dVis", "cbBaudrate"}
                             Dim Checks() As String = {"ChkBx1fclose2", "ckbFormulaEnable"}
                             Dim Dialog As Form = Open("frmFlex")
                             Assert.Equal({"HygroFlex stand-in", "HUMI1-HUMI2", "100"}, Boxes.Select(Function(N) C(Of TextBox)(Dialog, N).Text))
                             Assert.Equal({0, 0, 0}, Lists.Select(Function(N) C(Of ComboBox)(Dialog, N).SelectedIndex))
                             Assert.Equal({"V2.13", "0..10V"}, {C(Of Label)(Dialog, "LblResultRelease").Text, C(Of Label)(Dialog, "lblType").Text})
                             For i As Integer = 0 To 2
                                 C(Of TextBox)(Dialog, Boxes(i)).Text = Values(i)
                                 C(Of ComboBox)(Dialog, Lists(i)).SelectedIndex = 1
                             Next
                             Array.ForEach(Checks, Sub(N) C(Of CheckBox)(Dialog, N).Checked = True)
                             C(Of RadioButton)(Dialog, "rbLanguageExtern").Checked = True
                             Click(C(Of Button)(Dialog, "BtnOK"))
                             Assert.True(Dialog.IsDisposed)

                             Dialog = Open("frmFlex")
                             Assert.Equal(Values, Boxes.Select(Function(N) C(Of TextBox)(Dialog, N).Text))
                             Assert.Equal({1, 1, 1}, Lists.Select(Function(N) C(Of ComboBox)(Dialog, N).SelectedIndex))
                             Assert.All(Checks, Sub(N) Assert.True(C(Of CheckBox)(Dialog, N).Checked))
                             Assert.True(C(Of RadioButton)(Dialog, "rbLanguageExtern").Checked)
                             Dialog.Dispose()

                             Assert.Equal(Command.eCode.SUCCESS, Cmd.SetDeviceLock(Var.INI.GetComSettings(1), "M"c, 1, True, "secret"))
                             Dialog = Open("frmFlex")
                             Assert.Equal(Var.INI.ReadLanguageFile("[form.sys1b]", "000017"), C(Of Label)(Dialog, "lblDeviceLockStatus").Text)
                             Assert.Equal(Var.INI.ReadLanguageFile("[form.sys1b]", "000019"), C(Of LinkLabel)(Dialog, "llDeviceLock").Text)
                         End Sub)
    End Sub

    ''' <summary>frmFlex's probe page (ShowData, then GetData on OK) keeps an analog humidity probe, which shares the digital list entry.</summary>
    <Fact>
    Public Sub FlexProbePageKeepsAnAnalogProbe()
        LoadSettings()
        Using Page As New uCtrlFlexProbe
            Dim Data As New Flex.tsADCConfig With {.ProbeTyp = Flex.eFlexProbeType.SENSOR_ANALOG}
            Dim Calc As New Flex.tsCalc, Alert As New Flex.tsAlert
            Page.ShowData(Data, Calc, Alert, New Flex.tsProbeStatus, Flex.eOutputType.undef)
            Page.GetData(Data, Calc, Alert)
            Assert.Equal(Flex.eFlexProbeType.SENSOR_ANALOG, Data.ProbeTyp)
        End Using
    End Sub

    ''' <summary>frmAdjust of a Flex unit (its service node) reads the unit and stays online for the adjustment.</summary>
    <Fact>
    Public Sub FlexAdjustmentOpensOnline()
        WithUnit("flex", Sub()
                             Dim Adjust As Form = Open("frmAdjust")
                             Assert.False(CBool(GetType(frmAdjust).GetField("OfflineAdj", Flags).GetValue(Adjust)))
                         End Sub)
    End Sub

    ''' <summary>frmDigiInterface: the name of probe 1 goes into the 240-byte block (command 24) and comes back.</summary>
    <Fact>
    Public Sub DigiDialogWritesTheProbeName()
        WithUnit("digi", Sub() Assert.Equal("Room 12", WriteAndReadBack("frmDigiInterface", "txbProbeName1", "Room 12")))
    End Sub

    ''' <summary>frmDigiInterface: an alert 3 limit of a vapour concentration probe in gr/ft3 comes back as it was written.</summary>
    <Fact>
    Public Sub DigiDialogKeepsAConcentrationLimitInGrainsPerCubicFoot()
        WithUnit("digi", Sub()
                             Dim Dialog As Form = Open("frmDigiInterface")
                             C(Of ComboBox)(Dialog, "cbCalc1").SelectedIndex = 5               ' vapour concentration
                             C(Of ComboBox)(Dialog, "cmbUnitConcentration").SelectedIndex = 1  ' gr/ft3
                             C(Of TextBox)(Dialog, "txbCalcHi1").Text = "50"
                             Click(C(Of Button)(Dialog, "BtnOK"))
                             Assert.Equal("50", C(Of TextBox)(Open("frmDigiInterface"), "txbCalcHi1").Text)
                         End Sub)
    End Sub

    ''' <summary>frmHygroStat: the set point of relay 1 goes into the IM configuration and comes back.</summary>
    <Fact>
    Public Sub HygroStatDialogWritesTheRelaySetPoint()
        WithUnit("stat", Sub() Assert.Equal("45.5", WriteAndReadBack("frmHygroStat", "TxtBx1", "45.5")))
    End Sub

    ''' <summary>frmHygroStat: with a limit that is no number, OK writes nothing, not even the set point before it, and keeps the form open.</summary>
    <Fact>
    Public Sub HygroStatDialogWithALimitThatIsNoNumberWritesNothing()
        WithUnit("stat", Sub()
                             Dim Dialog As Form = Open("frmHygroStat")
                             C(Of TextBox)(Dialog, "TxtBx1").Text = "45.5"
                             C(Of TextBox)(Dialog, "txbHumiHi1").Text = "high"
                             Click(C(Of Button)(Dialog, "BtnOK"))
                             Assert.False(Dialog.IsDisposed)
                             Dialog.Dispose()
                             Assert.NotEqual("45.5", C(Of TextBox)(Open("frmHygroStat"), "TxtBx1").Text)
                         End Sub)
    End Sub

    ''' <summary>
    ''' The NT's event file as the explorer's Ereignisse entry reads it (LoadFDA: test 27 puts the
    ''' event memory on the card as its .EV2 file) and frmEvent lists it, each event with its text
    ''' and the end of the read last.
    ''' </summary>
    <Fact>
    Public Sub ExplorerReadsTheEventFileThatTheEventListNames()
        WithUnit("nt", Sub()
                           Dim FileName As String = Path.Combine(Path.GetTempPath(), "HW4Test.EVT")
                           Dim Explorer As New frmExplorer(1)
                           Explorer.Show()
                           Try
                               Assert.True(Explorer.LoadFDA(FileName))
                               Using Viewer As New frmEvent
                                   Viewer.ShowEventData(FileName, Date.MinValue)
                                   Dim Texts = C(Of ListView)(Viewer, "lwDataTable").Items.Cast(Of ListViewItem).Select(Function(Row) Row.SubItems(2).Text).ToList
                                   Assert.Equal({Var.INI.ReadLanguageFile("[Event.Messages]", "000002"), Var.INI.ReadLanguageFile("[Event.Messages]", "000999")}, Texts)
                                   Assert.DoesNotContain("", Texts)
                               End Using
                           Finally
                               File.SetAttributes(FileName, FileAttributes.Normal)
                               File.Delete(FileName)
                           End Try
                       End Sub)
    End Sub

    ''' <summary>
    ''' The explorer that a unit's label opens (frmMain: New frmExplorer(unit)) while the tree shows
    ''' another node reads that unit's card and names its event file by that unit's serial number.
    ''' </summary>
    <Fact>
    Public Sub ExplorerOpenedForAUnitReadsThatUnit()
        WithUnit("nt", Sub(Device)
                           Var.StrTrv_.iMem = 0
                           Dim Explorer As New frmExplorer(1)
                           Explorer.Show()
                           Assert.Equal(MyBaseForm.eStatus.Success, Explorer.CommunicationStatus)
                           Assert.Equal(Device.SerialNumber & ".EVT", C(Of ListView)(Explorer, "LsVUnitSys").Items(0).Text)
                       End Sub)
    End Sub

    ''' <summary>frmAlarmCard2: the name of relay 1, a list in the configuration beside the 1720-byte logic, comes back.</summary>
    <Fact>
    Public Sub AlarmCardDialogWritesTheRelayName()
        WithUnit("alarm", Sub() Assert.Equal("Fan", WriteAndReadBack("frmAlarmCard2", "txtRelais1", "Fan")))
    End Sub

    ''' <summary>frmAlarmCard2: each input has its own name box; a new name of input 2 comes back beside input 1's name.</summary>
    <Fact>
    Public Sub AlarmCardDialogKeepsEachInputName()
        WithUnit("alarm", Sub()
                              Assert.Equal("Window", WriteAndReadBack("frmAlarmCard2", "txtInput2", "Window"))
                              Assert.Equal("Input 1", C(Of TextBox)(Application.OpenForms("frmAlarmCard2"), "txtInput1").Text)
                          End Sub)
    End Sub

End Class

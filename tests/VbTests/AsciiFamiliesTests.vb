Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>
''' The settings dialogs of the other ASCII families against their kinds of the instrument
''' stand-in (stubs/DeviceStub, Families.vb), started in-process on a free loopback port. Each
''' dialog is made as frmMain makes it from the unit's tree node (by type name, for the unit in
''' StrTrv_.iMem), reads the unit, takes one changed setting, writes it, and the unit's next read
''' through IxlaVia brings the change back.
''' </summary>
Public Class AsciiFamiliesTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Sub Click(ByVal Target As Control)
        GetType(Control).GetMethod("OnClick", Flags).Invoke(Target, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Unit 1 on the stand-in's port as the device search adds it, its dialog made and read as
    ''' frmMain does on a click on the dialog's node; then Job changes, writes and checks.
    ''' </summary>
    Private Shared Sub WithDialog(ByVal Device As DeviceStub.Instrument, ByVal DialogName As String, ByVal Job As Action(Of MyBaseForm, Integer))
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, OldMem As Integer = Var.StrTrv_.iMem
        Dim Protocols() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen}
        Dim Stub As New DeviceStub.Server(Device)
        Stub.Start(0)
        Dim Dlg As MyBaseForm = Nothing
        Try
            Dim Unit As DeviceSettings = SetUnit("127.0.0.1:" & Stub.Port, Device.ID, CByte(Device.Address), Device.SerialNumber, CStr(Device.Type))
            Var.StrTrv_.iMem = 1
            MyBaseForm.SelectedProbeNumber = 0
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False

            Dlg = CType(GetType(MyBaseForm).Assembly.CreateInstance("HW4." & DialogName), MyBaseForm)
            AwaitRead(Dlg)
            Dlg.Show()
            Application.DoEvents()
            Job(Dlg, Stub.Port)
        Finally
            If Dlg IsNot Nothing AndAlso Not Dlg.IsDisposed Then Dlg.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db : Var.StrTrv_.iMem = OldMem
            IniFile.StrHW4Set.bNewUnitProcoll = Protocols(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Protocols(1)
        End Try
    End Sub

    ''' <summary>The dialog shows °C; °F chosen and OK writes the unit's properties.</summary>
    Private Shared Sub ChooseFahrenheit(ByVal Dlg As MyBaseForm)
        Dim Unit As ComboBox = C(Of ComboBox)(Dlg, "cmbUnitTemperature")
        Assert.Equal("°C", Unit.Text)
        Unit.SelectedIndex = 1
        Click(C(Of Button)(Dlg, "btnOK"))
    End Sub

    <Fact>
    Public Sub LowDpDialogWritesTheTemperatureUnit()
        WithDialog(New DeviceStub.Instrument("lowdp"), "frmLowDp",
            Sub(Dlg, Port)
                Assert.Equal("HC2-LDP", C(Of Label)(Dlg, "lblDeviceNameData").Text)
                ChooseFahrenheit(Dlg)
                Dim Probe As New IxlaVia.LowDp("f"c) With {.PortType = IxlaVia.Communication.ePortType.TCP, .PortAddress = "127.0.0.1:" & Port}
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.Properties))
                Assert.Equal(IxlaVia.LowDp.DeviceProperties.eTempUnit.Fahrenheit, Probe.Properties.UnitTemp)
            End Sub)
    End Sub

    ''' <summary>An HL21 (type 121): its logger's mode goes out with "program settings".</summary>
    <Fact>
    Public Sub HL20LogDialogWritesTheLoggerMode()
        WithDialog(New DeviceStub.Instrument("hl20", 121), "frmHL20Log",
            Sub(Dlg, Port)
                Dim Mode As ComboBox = C(Of ComboBox)(Dlg, "cbMode")
                Assert.Equal(0, Mode.SelectedIndex)
                Mode.SelectedIndex = 1
                Click(C(Of Button)(Dlg, "btWriteSettings"))
                Dim Logger As New IxlaVia.HL20("F"c) With {.PortType = IxlaVia.Communication.ePortType.TCP, .PortAddress = "127.0.0.1:" & Port}
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Logger.Read(Logger.LoggSettings))
                Assert.Equal(IxlaVia.HygroClip.DeviceLogSettings.eLogMode.RingBuffer, Logger.LoggSettings.Mode)
            End Sub)
    End Sub

    <Fact>
    Public Sub HygroFlexDialogWritesTheTemperatureUnit()
        WithDialog(New DeviceStub.Instrument("hf5"), "frmHF53",
            Sub(Dlg, Port)
                Assert.Equal("HF532", C(Of Label)(Dlg, "lblDeviceNameData").Text.Trim)
                ChooseFahrenheit(Dlg)
                Dim Unit As New IxlaVia.HF5(IxlaVia.Communication.ePortType.TCP, "127.0.0.1:" & Port, "H"c, 0, False)
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Unit.Read(Unit.Properties))
                Assert.Equal(IxlaVia.HF5.DeviceProperties.eUnit.UNIT_F, Unit.Properties.UnitTemp)
            End Sub)
    End Sub

    <Fact>
    Public Sub HM77DialogWritesTheTemperatureUnit()
        WithDialog(New DeviceStub.Instrument("hm77"), "frmHM77",
            Sub(Dlg, Port)
                Assert.Equal("HM77", C(Of Label)(Dlg, "lblDeviceNameData").Text.Trim)
                ChooseFahrenheit(Dlg)
                Dim Unit As New IxlaVia.HM77("H"c) With {.PortType = IxlaVia.Communication.ePortType.TCP, .PortAddress = "127.0.0.1:" & Port}
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Unit.Read(Unit.Properties))
                Assert.Equal(IxlaVia.HM77.HM77Properties.eUnit.UNIT_F, Unit.Properties.UnitTemp)
            End Sub)
    End Sub

    ''' <summary>A unit of its kind that does not answer an address change (REN).</summary>
    Private Class AddressRefused
        Inherits DeviceStub.Instrument
        Public Sub New(ByVal Kind As String)
            MyBase.New(Kind)
        End Sub
        Public Overrides Function Answer(ByVal Frame As String) As String
            If Mid(Frame, 5, 3) = "REN" Then Return Nothing
            Return MyBase.Answer(Frame)
        End Function
    End Class

    ''' <summary>A transmitter of its kind that does not answer an address change (REN).</summary>
    Private Class TransmitterAddressRefused
        Inherits DeviceStub.Transmitter
        Public Sub New(ByVal Kind As String)
            MyBase.New(Kind)
        End Sub
        Public Overrides Function Answer(ByVal Frame As String) As String
            If Mid(Frame, 5, 3) = "REN" Then Return Nothing
            Return MyBase.Answer(Frame)
        End Function
    End Class

    ''' <summary>
    ''' A new address entered (as llChangeAddress leaves it) that the unit does not take, then OK:
    ''' the dialog shows the error and stays open, not OK with the address change lost.
    ''' </summary>
    <Theory>
    <InlineData("hm77", "frmHM77")>
    <InlineData("lowdp", "frmLowDp")>
    <InlineData("hf5", "frmHF53")>
    <InlineData("hp23", "frmHP23")>
    <InlineData("hc2", "frmRoPcb")>
    <InlineData("pf4", "frmPF4")>
    <InlineData("awd", "frmAWD")>
    Public Sub AddressChangeTheUnitRefusesIsShownAsAnError(ByVal Kind As String, ByVal DialogName As String)
        Dim Unit As DeviceStub.Instrument = If(DeviceStub.Transmitter.Make(Kind) Is Nothing, New AddressRefused(Kind), New TransmitterAddressRefused(Kind))
        WithDialog(Unit, DialogName,
            Sub(Dlg, Port)
                Dlg.GetType.GetField("NewAddress", Flags).SetValue(Dlg, 5)
                Dlg.GetType.GetField("DataIsChanged", Flags).SetValue(Dlg, True)
                Click(C(Of Button)(Dlg, "btnOK"))
                Dim Failed As String = CStr(Dlg.GetType.GetMethod("LNG", Flags, Nothing, {GetType(String)}, Nothing).Invoke(Dlg, {"$006Fehler"}))
                Assert.Equal(Failed, CType(Dlg.GetType.GetProperty("lblStatus", Flags).GetValue(Dlg), ToolStripStatusLabel).Text)
                Assert.False(Dlg.IsDisposed)
            End Sub)
    End Sub

    ''' <summary>A batch that cannot be written (its export folder is missing) is reported as an error, not as OK.</summary>
    <Fact>
    Public Sub HygroLabBatchThatCannotBeWrittenIsReportedAsAnError()
        WithDialog(New DeviceStub.Instrument("hygrolab"), "frmHygroLab",
            Sub(Dlg, Port)
                Dim Folder As String = IniFile.StrHW4Set.sDefaultPathSaveLogFile
                IniFile.StrHW4Set.sDefaultPathSaveLogFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
                Try
                    DirectCast(Dlg, frmHygroLab).DownloadBatch(0)
                    Dim Text As String = CStr(Dlg.GetType.GetMethod("LNG", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Dlg, {"$006Error"}))
                    Assert.Equal(Text, C(Of StatusStrip)(Dlg, "StatusStrip1").Items("lblStatus").Text)
                Finally
                    IniFile.StrHW4Set.sDefaultPathSaveLogFile = Folder
                    For Each Viewer In Application.OpenForms.OfType(Of frmShowTextFile).ToList
                        Viewer.Close()
                    Next
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub HygroLabDialogWritesTheTemperatureUnit()
        WithDialog(New DeviceStub.Instrument("hygrolab"), "frmHygroLab",
            Sub(Dlg, Port)
                Assert.Equal("HygroLab 3", C(Of Label)(Dlg, "lblDeviceNameData").Text.Trim)
                ChooseFahrenheit(Dlg)
                Dim Unit As New IxlaVia.HygroLab("T"c) With {.PortType = IxlaVia.Communication.ePortType.TCP, .PortAddress = "127.0.0.1:" & Port}
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Unit.Read(Unit.Properties))
                Assert.Equal(IxlaVia.HygroLab.HygroLabProperties.eUnit.UNIT_F, Unit.Properties.UnitTemp)
            End Sub)
    End Sub

End Class

Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>
''' Bound controls of the device dialogs under Mono, as frmMain opens the dialogs for unit 1 on the
''' instrument stand-in (stubs/DeviceStub) started in-process on a free loopback port: an edit that
''' a bound control writes reaches the unit by Adopt (frmCRP, frmCRP1, frmAwTherm), the LowDp
''' service dialog shows the probe's values, and the fast configurer closes after a failed read
''' and while it reads.
''' </summary>
Public Class MonoBindingTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Sub Click(ByVal F As Control, ByVal Name As String)
        GetType(Button).GetMethod("OnClick", Flags).Invoke(C(Of Button)(F, Name), {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Private Shared Sub WaitFor(ByVal Done As Func(Of Boolean))
        Dim Until As Date = Date.Now.AddSeconds(20)
        Do Until Done() OrElse Date.Now > Until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Unit 1 entered as the IP search enters a unit of the stand-in's kind (Silent: the stand-in
    ''' stopped, its port closed); Job gets the form that Open makes, shown as frmMain shows it, and
    ''' the stand-in's address. The user may write to devices. Settings and units are restored
    ''' afterwards.
    ''' </summary>
    Private Shared Sub WithDialog(ByVal Device As DeviceStub.Instrument, ByVal Open As Func(Of Form), ByVal Job As Action(Of Form, String), Optional ByVal Silent As Boolean = False)
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, Rights As String = Var.sUserright
        Dim Saved() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen, IniFile.StrHW4Set.HideLDPAdjustDisclaimer}
        Dim Stub As New DeviceStub.Server(Device)
        Stub.Start(0)
        Dim Port As Integer = Stub.Port
        Dim Dlg As Form = Nothing
        Try
            If Silent Then Stub.Stop()
            Dim Unit As DeviceSettings = SetUnit("127.0.0.1:" & Port, Device.ID, CByte(Device.Address), Device.SerialNumber, CStr(Device.Type), "57600")
            ReDim Var.StrMyUnitDB(1).MyData.Probe(8)
            Var.sUserright = "1111111111"
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            IniFile.StrHW4Set.HideLDPAdjustDisclaimer = True
            Dlg = Open()
            Dim Base As MyBaseForm = CType(Dlg, MyBaseForm)
            WaitFor(Function() Base.CommunicationStatus <> MyBaseForm.eStatus.InProgress)
            Dlg.Show()
            WaitFor(Function() Base.CommunicationStatus >= MyBaseForm.eStatus.Failed OrElse Not Dlg.Visible)
            Application.DoEvents()
            Job(Dlg, Unit.sUnitInterfaceAdr)
        Finally
            If Dlg IsNot Nothing AndAlso Not Dlg.IsDisposed Then Dlg.Close() : Dlg.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db : Var.sUserright = Rights
            IniFile.StrHW4Set.bNewUnitProcoll = Saved(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Saved(1) : IniFile.StrHW4Set.HideLDPAdjustDisclaimer = Saved(2)
        End Try
    End Sub

    ''' <summary>The dialog's description edited in its text box, which writes it to the bound properties.</summary>
    Private Shared Sub EditDescription(ByVal Dlg As Form)
        Dim Description As TextBox = C(Of TextBox)(Dlg, "tbDevDescription")
        Assert.Equal("Stand-in", Description.Text.Trim)
        Description.Text = "Room 12"
        Description.DataBindings("Text").WriteValue()
        Assert.True(C(Of Button)(Dlg, "btAdopt").Enabled)
        Click(Dlg, "btAdopt")
    End Sub

    <Fact>
    Public Sub CRPDialogWritesAnEditedDescription()
        WithDialog(New DeviceStub.Transmitter("crp"), Function() New frmCRP(1),
            Sub(Dlg, Address)
                ' its HygroClip probe: serial number and version of the probe record
                Assert.Equal("0061234567 / V1.7", C(Of Label)(Dlg, "lblProbeDescVers").Text)
                EditDescription(Dlg)
                Dim Device As New IxlaVia.CRP(IxlaVia.Communication.ePortType.TCP, Address, "C"c, 0, False)
                Dim Props As New IxlaVia.CRP.DeviceProperties
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(Props))
                Assert.Equal("Room 12", Props.Description.Trim)
            End Sub)
    End Sub

    ''' <summary>frmCRP: a description with umlauts stays in its 12 bytes; the next one is kept.</summary>
    <Fact>
    Public Sub CRPDialogKeepsAnUmlautDescriptionInItsField()
        WithDialog(New DeviceStub.Transmitter("crp"), Function() New frmCRP(1),
            Sub(Dlg, Address)
                Dim Description As TextBox = C(Of TextBox)(Dlg, "tbDevDescription")
                Description.Text = "Kühlraum Süd"
                Description.DataBindings("Text").WriteValue()
                Click(Dlg, "btAdopt")
                Dim Device As New IxlaVia.CRP(IxlaVia.Communication.ePortType.TCP, Address, "C"c, 0, False)
                Dim Props As New IxlaVia.CRP.DeviceProperties
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(Props))
                Assert.Equal("Kühlraum S", Props.Description)
                Assert.Equal("Diff. press.", Props.DescriptionPressure)
            End Sub)
    End Sub

    <Fact>
    Public Sub CRP1DialogWritesAnEditedDescription()
        WithDialog(New DeviceStub.Transmitter("crp1"), Function() New frmCRP1(1),
            Sub(Dlg, Address)
                EditDescription(Dlg)
                Dim Device As New IxlaVia.C1RP(IxlaVia.Communication.ePortType.TCP, Address, "c"c, 0, False)
                Dim Props As New IxlaVia.C1RP.DeviceProperties
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(Props))
                Assert.Equal("Room 12", Props.Description.Trim)
            End Sub)
    End Sub

    ''' <summary>frmAwTherm: the trend indicator switched off enables OK and Adopt; Adopt writes it.</summary>
    <Fact>
    Public Sub AwThermDialogEnablesAdoptOnAnEdit()
        WithDialog(New DeviceStub.AwThermInstrument(), Function() New frmAwTherm(1),
            Sub(Dlg, Address)
                Assert.False(C(Of Button)(Dlg, "btAdpot").Enabled)
                C(Of ComboBox)(Dlg, "cbTrendIndicator").SelectedValue = False
                Assert.True(C(Of Button)(Dlg, "btAdpot").Enabled)
                Assert.True(C(Of Button)(Dlg, "btOK").Enabled)
                Click(Dlg, "btAdpot")
                Dim Device As New IxlaVia.AwTherm.AwTherm(IxlaVia.Communication.ePortType.TCP, Address)
                Dim Info As New IxlaVia.AwTherm.AwThermInfo
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(Info))
                Assert.False(Info.TrendIndicator)
            End Sub)
    End Sub

    ''' <summary>
    ''' frmAdjustLowDp: the current-value label shows the probe's temperature and unit; a fresh probe
    ''' has no acquired points, and a point acquired at the reference -40 °C Dp is listed with it.
    ''' </summary>
    <Fact>
    Public Sub AdjustLowDpShowsTheProbesTemperatureAndAcquiredPoints()
        WithDialog(New DeviceStub.Instrument("lowdp"), Function() New frmAdjustLowDp(1),
            Sub(Dlg, Address)
                WaitFor(Function() CType(Dlg, MyBaseForm).CommunicationStatus = MyBaseForm.eStatus.Completed)
                Assert.Matches("^-?[0-9]+[.,][0-9]+ ?°C$", C(Of Label)(Dlg, "lblTemp").Text)
                Dim Points As ListView = C(Of ListView)(Dlg, "lwHumi")
                Assert.Equal(0, Points.Items.Count)
                C(Of TextBox)(Dlg, "txbHumiRef").Text = "-40"
                Dim Acquire As LinkLabel = C(Of LinkLabel)(Dlg, "llHumiAquire")
                GetType(LinkLabel).GetMethod("OnLinkClicked", Flags).Invoke(Acquire, {New LinkLabelLinkClickedEventArgs(Acquire.Links(0))})
                Dim Point As String = Points.Items.Cast(Of ListViewItem).Single.SubItems(1).Text
                Assert.EndsWith("°C Dp", Point)
                Assert.InRange(Var.RoVal(Point.Split("°"c)(0)), -40.5, -39.5)
            End Sub)
    End Sub

    ''' <summary>
    ''' frmAdjustLowDp: a reference dew point above the probe's temperature (some 20 °C), which is
    ''' over 100 %rh, is refused; no point is acquired.
    ''' </summary>
    <Fact>
    Public Sub AdjustLowDpRefusesAReferenceAboveTheProbesTemperature()
        WithDialog(New DeviceStub.Instrument("lowdp"), Function() New frmAdjustLowDp(1),
            Sub(Dlg, Address)
                C(Of TextBox)(Dlg, "txbHumiRef").Text = "40"
                Dim Acquire As LinkLabel = C(Of LinkLabel)(Dlg, "llHumiAquire")
                GetType(LinkLabel).GetMethod("OnLinkClicked", Flags).Invoke(Acquire, {New LinkLabelLinkClickedEventArgs(Acquire.Links(0))})
                Assert.Equal(0, C(Of ListView)(Dlg, "lwHumi").Items.Count)
            End Sub)
    End Sub

    ''' <summary>
    ''' frmAdjustLowDp of a probe that shows the frost point: a point acquired at the reference
    ''' 15 °C Fp, above freezing, is listed at 15 °C.
    ''' </summary>
    <Fact>
    Public Sub AdjustLowDpListsAFrostPointAboveFreezingAsAcquired()
        WithDialog(New DeviceStub.Instrument("lowdp"),
            Function()
                Dim Probe As New IxlaVia.LowDp("f"c) With {.PortType = IxlaVia.Communication.ePortType.TCP, .PortAddress = IniFile.StrUnit(1).sUnitInterfaceAdr}
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.Properties))
                Probe.Properties.Calculation = IxlaVia.LowDp.DeviceProperties.eCalculation.Frostpunkt
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Probe.Write(Probe.Properties, -1))
                Return New frmAdjustLowDp(1)
            End Function,
            Sub(Dlg, Address)
                C(Of TextBox)(Dlg, "txbHumiRef").Text = "15"
                Dim Acquire As LinkLabel = C(Of LinkLabel)(Dlg, "llHumiAquire")
                GetType(LinkLabel).GetMethod("OnLinkClicked", Flags).Invoke(Acquire, {New LinkLabelLinkClickedEventArgs(Acquire.Links(0))})
                Dim Point As String = C(Of ListView)(Dlg, "lwHumi").Items.Cast(Of ListViewItem).Single.SubItems(1).Text
                Assert.InRange(Var.RoVal(Point.Split("°"c)(0)), 14.5, 15.5)
            End Sub)
    End Sub

    ''' <summary>frmFastConfLogger of an HL20 that does not answer closes after the failed read.</summary>
    <Fact>
    Public Sub FastConfLoggerClosesAfterAFailedRead()
        WithDialog(New DeviceStub.Instrument("hl20"), Function() New frmFastConfLogger(1),
            Sub(Dlg, Address)
                Assert.False(Dlg.Visible)
            End Sub, True)
    End Sub

    ''' <summary>
    ''' frmFastConfLogger closed by its owner while its read of an HL20 runs, before the window has
    ''' shown any progress (FormClosing raised as the owner raises it; the form is disabled while
    ''' it reads, and Mono's Close passes over a disabled form): the closing ends the read and
    ''' returns. A watchdog ends the read after 20 s.
    ''' </summary>
    <Fact>
    Public Sub FastConfLoggerClosesWhileItReads()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Device As New DeviceStub.Instrument("hl20")
        Dim Stub As New DeviceStub.Server(Device)
        Stub.Start(0)
        Try
            SetUnit("127.0.0.1:" & Stub.Port, Device.ID, CByte(Device.Address), Device.SerialNumber, CStr(Device.Type))
            Using Dlg As New frmFastConfLogger(1)
                Dlg.Show()
                Threading.Thread.Sleep(500)
                Dim Worker As Threading.Thread = CType(GetType(frmFastConfLogger).GetField("_Thread", Flags).GetValue(Dlg), Threading.Thread)
                Dim Hung As Boolean = False
                Using Watchdog As New Threading.Timer(Sub()
                                                          Hung = True
                                                          Worker.Abort()
                                                      End Sub, Nothing, 20000, Threading.Timeout.Infinite)
                    GetType(Form).GetMethod("OnFormClosing", Flags).Invoke(Dlg, {New FormClosingEventArgs(CloseReason.FormOwnerClosing, False)})
                End Using
                Assert.False(Hung)
                Assert.False(Worker.IsAlive)
            End Using
            For i As Integer = 1 To 50
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Next
        Finally
            Stub.Stop()
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

End Class

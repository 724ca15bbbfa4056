Imports System.IO
Imports System.Reflection
Imports HW4
Imports IxlaVia

''' <summary>
''' The adjustment jobs of 005: the adjustment dialogs as the device tree opens them, the AW
''' measurement in AWE mode, and the group adjustment of a probe on the instrument stand-in
''' (stubs/DeviceStub) started in-process on a free loopback port.
''' </summary>
Public Class AdjustmentTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>Unit 1 of this ID over Ethernet at Address; the caller restores StrUnit and StrMyUnitDB.</summary>
    Private Shared Sub SetUnit(ByVal Address As String, ByVal ID As String)
        Dim Unit As New DeviceSettings
        Unit.iUnitInterface = Protocol.eINTERFACE.ETHERNET
        Unit.sUnitInterfaceAdr = Address
        Unit.sMasterInterfaceAdr = ""
        Unit.sUnitID = ID
        Unit.sUnitBaudrate = "19200"
        Unit.sUnitsName = "Test unit"
        Unit.bSeeF1FormProgNT = True
        IniFile.StrUnit = New DeviceSettings() {New DeviceSettings, Unit}
        Var.StrMyUnitDB = New Var.StrUnitDB(1) {}
    End Sub

    Private Shared Sub Click(ByVal Owner As Control, ByVal Name As String)
        Dim Button As Button = CType(Owner.Controls.Find(Name, True).First, Button)
        GetType(Button).GetMethod("OnClick", Flags).Invoke(Button, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Each adjustment dialog that the tree opens (probe, low dew point, PF4, AZHL, CRP) builds its
    ''' controls and its chart with the chart's layout from the form's resources. No unit answers:
    ''' the dialogs are made, not shown.
    ''' </summary>
    <Fact>
    Public Sub AdjustmentDialogsOpenWithTheirControlsAndChart()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, Disclaimer = IniFile.StrHW4Set.HideLDPAdjustDisclaimer
        Dim Free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Free.Start()
        Dim Port As Integer = CType(Free.LocalEndpoint, Net.IPEndPoint).Port
        Free.Stop()
        Dim Dialogs As New Dictionary(Of String, Func(Of Form)) From {
            {"F", Function() New frmAdjust2(1)}, {"f", Function() New frmAdjustLowDp(1)}, {"E", Function() New frmAdjustPF4(1)},
            {"a", Function() New frmAdjustAZHL(1)}, {"C", Function() New frmAdjustCRP(1)}}
        Try
            IniFile.StrHW4Set.HideLDPAdjustDisclaimer = True
            For Each Dialog In Dialogs
                SetUnit("127.0.0.1:" & Port, Dialog.Key)
                Using F As Form = Dialog.Value.Invoke()
                    Dim Chart = F.Controls.Find("RoChart1", True).OfType(Of RoChart.RoChart).SingleOrDefault
                    Assert.NotNull(Chart)
                    Assert.Contains("AnnoFormat=""DateLongTime""", Chart.PropBag)
                    Assert.NotEmpty(F.Controls.OfType(Of MenuStrip))
                    ' the dialog's read of the unit ends (failed) before the next test's units are set
                    Dim Workers = F.GetType.GetFields(Flags).Concat(GetType(MyBaseForm).GetFields(Flags)).Select(Function(x) TryCast(x.GetValue(F), ComponentModel.BackgroundWorker)).Where(Function(w) w IsNot Nothing).ToList
                    Dim Until As Date = Date.Now.AddSeconds(30)
                    Do While Workers.Any(Function(w) w.IsBusy) AndAlso Date.Now < Until
                        Application.DoEvents()
                    Loop
                End Using
            Next
        Finally
            IniFile.StrHW4Set.HideLDPAdjustDisclaimer = Disclaimer
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' AWE mode as the AW tab runs it (AwController of a humidity and a temperature AWE): a probe
    ''' that reads the same values ends with them once both series have settled.
    ''' </summary>
    <Fact>
    Public Sub AweMeasurementOfSteadyValuesEndsWithThem()
        Dim Aw As New AwController(0.001F, 0.1F, New AutoReportSettings())
        For i As Integer = 1 To 70
            Aw.Update(50.0F, "%rh", 25.0F, "°C")
        Next

        Assert.True(Aw.HasEnded)
        Assert.Equal(50.0F, Aw.HumiResult)
        Assert.Equal(25.0F, Aw.TempResult)
        Assert.Equal(AWE.Trend.Constant, Aw.HumiHandler.TrendResult)
    End Sub

    ''' <summary>
    ''' The group view's Adjust tab, built as the group view builds it, with one HygroClip of the
    ''' group on a stand-in of the given instrument and the group's saved adjust view; the units,
    ''' groups and protocol settings are restored afterwards.
    ''' </summary>
    Private Shared Sub WithGroupAdjust(ByVal Instrument As DeviceStub.Instrument, ByVal SavedView As String, ByVal Body As Action(Of uctrlGroupAdjust, HygroClip))
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, Nets = IniFile.StrNetz
        Dim Protocols() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen}
        Dim Stub As New DeviceStub.Server(Instrument)
        Stub.Start(0)
        Dim Adjust As New uctrlGroupAdjust()
        Try
            SetUnit("127.0.0.1:" & Stub.Port, "F")
            IniFile.StrUnit(1).sUnitSerialNumber = Stub.Instrument.SerialNumber
            IniFile.StrUnit(1).UnitGroupID = 1
            IniFile.StrNetz = New IniFile.StrNetzGroupHW4() {New IniFile.StrNetzGroupHW4}
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            Dim Group As New IniFile.StrNetzGroupHW4 With {.iNetzGroup = 1, .sNetzName = "Test group", .GroupAdjust = SavedView}
            GetType(uctrlGroupAdjust).GetMethod("InitGroupAdjust", Flags).Invoke(Adjust, {Group, IniFile.StrUnit, Var.StrMyUnitDB})
            Body(Adjust, New HygroClip(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "F"c, 0, False))
        Finally
            Adjust.Dispose()
            Stub.Stop()
            IniFile.StrHW4Set.bNewUnitProcoll = Protocols(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Protocols(1)
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db : IniFile.StrNetz = Nets
        End Try
    End Sub

    ''' <summary>
    ''' The group view's Adjust tab with one HygroClip of the group on the stand-in: read its state,
    ''' acquire the reference 50 %rh, adjust. The probe keeps the adjustment's record (date, count
    ''' and points) in its FDA block.
    ''' </summary>
    <Fact>
    Public Sub GroupAdjustmentWritesItsRecordToTheProbe()
        ' the group's saved adjust view: reference 50, typed reference, the probe selected
        WithGroupAdjust(New DeviceStub.Instrument("hc2"), "50;;;;0;0;1",
            Sub(Adjust, Probe)
                Click(Adjust, "btnHumiInfo")
                Click(Adjust, "btnHumiAcquire")
                Click(Adjust, "btnHumiAdjust")

                Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.FDAInfo))
                Assert.Equal(Date.Today, Probe.FDAInfo.HumiAdjustDate.Date)
                Assert.Equal(1, CInt(Probe.FDAInfo.HumiAdjustCount))
                Assert.Equal(50.0F, Probe.FDAInfo.HumiAdjustPoints(0))
            End Sub)
    End Sub

    ''' <summary>A HygroClip that misses its answer to the next read of its FDA block while Missing is set, as a disturbed line drops one.</summary>
    Private Class FdaAnswerMissed
        Inherits DeviceStub.Instrument
        Public Missing As Boolean

        Public Sub New()
            MyBase.New("hc2")
        End Sub

        Public Overrides Function Answer(ByVal Frame As String) As String
            If Missing AndAlso Frame.Contains("ERD 0;1698;123;") Then
                Missing = False
                Return Nothing
            End If
            Return MyBase.Answer(Frame)
        End Function
    End Class

    ''' <summary>
    ''' A probe of the group with an adjustment record of its own: when the read of that record
    ''' misses its answer after a taken humidity acquire, the probe keeps its record instead of
    ''' getting the program's blank one written over it.
    ''' </summary>
    <Fact>
    Public Sub GroupAcquireKeepsTheProbesRecordItCouldNotRead()
        Dim Instrument As New FdaAnswerMissed
        WithGroupAdjust(Instrument, "50;;;;0;0;1",
            Sub(Adjust, Probe)
                Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.FDAInfo))
                Probe.FDAInfo.HumiAdjustDate = #3/4/2021 10:00:00 AM#
                Probe.FDAInfo.HumiAdjustCount = 2
                Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Probe.Write(Probe.FDAInfo))

                Click(Adjust, "btnHumiInfo")
                Instrument.Missing = True
                Click(Adjust, "btnHumiAcquire")

                Assert.False(Instrument.Missing)
                Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.FDAInfo))
                Assert.Equal(#3/4/2021 10:00:00 AM#, Probe.FDAInfo.HumiAdjustDate)
                Assert.Equal(2, CInt(Probe.FDAInfo.HumiAdjustCount))
            End Sub)
    End Sub

    ''' <summary>
    ''' The same probe with no temperature point acquired: Adjust of the temperature adjusts
    ''' nothing, so the probe keeps no temperature adjustment record of today.
    ''' </summary>
    <Fact>
    Public Sub GroupTemperatureAdjustmentWithoutPointsRecordsNothing()
        WithGroupAdjust(New DeviceStub.Instrument("hc2"), "50;;;25;0;0;1",
            Sub(Adjust, Probe)
                Click(Adjust, "btnTempAdjust")

                Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.FDAInfo))
                Assert.NotEqual(Date.Today, Probe.FDAInfo.TempAdjustDate.Date)
            End Sub)
    End Sub

End Class

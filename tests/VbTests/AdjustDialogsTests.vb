Imports System.Reflection
Imports HW4

''' <summary>
''' The adjustment dialogs (frmAdjust2, frmAdjustLowDp, frmAdjustHM77) of unit 1 on the instrument
''' stand-in (stubs/DeviceStub, kinds hc2, lowdp and hm77) started in-process on a free loopback port.
''' </summary>
Public Class AdjustDialogsTests

    Private Shared Sub ClickLink(ByVal Dlg As Form, ByVal Name As String)
        Dim Link As LinkLabel = C(Of LinkLabel)(Dlg, Name)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Link, {New LinkLabelLinkClickedEventArgs(Link.Links(0))})
    End Sub

    ''' <summary>
    ''' A humidity adjustment uses up the acquired point: the dialog lists none afterwards, as the
    ''' probe has none, and holds the probe's new adjustment curve.
    ''' </summary>
    <Fact>
    Public Sub LowDpAdjustmentLeavesNoAcquiredPointListed()
        OnLowDp(New DeviceStub.Instrument("lowdp"),
                Sub(Dlg)
                    C(Of TextBox)(Dlg, "txbHumiRef").Text = "-40"
                    ClickLink(Dlg, "llHumiAquire")
                    Assert.Equal(1, C(Of ListView)(Dlg, "lwHumi").Items.Count)

                    ClickLink(Dlg, "llHumiAdjust")

                    Assert.Equal(0, C(Of ListView)(Dlg, "lwHumi").Items.Count)
                    ' the new curve, which Werkjustierung erstellen takes over
                    Dim Curve As IxlaVia.LowDp.HumiAdjustData = GetType(frmAdjustLowDp).GetField("DeviceSensorData", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Dlg)
                    Assert.NotEqual(0S, Curve.AdjustValues(50))
                End Sub)
    End Sub

    ''' <summary>
    ''' Job on frmAdjustLowDp of unit 1 on Probe, a low dew-point stand-in, once the dialog has read
    ''' the unit; the units and settings it changes are restored afterwards.
    ''' </summary>
    Private Shared Sub OnLowDp(ByVal Probe As DeviceStub.Instrument, ByVal Job As Action(Of frmAdjustLowDp))
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Saved() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen, IniFile.StrHW4Set.HideLDPAdjustDisclaimer}
        Dim Stub As New DeviceStub.Server(Probe)
        Stub.Start(0)
        Try
            SetUnit(Stub)
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            IniFile.StrHW4Set.HideLDPAdjustDisclaimer = True
            Using Dlg As New frmAdjustLowDp(1)
                AwaitCompleted(Dlg)
                Job(Dlg)
                Dlg.Close()
            End Using
        Finally
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
            IniFile.StrHW4Set.bNewUnitProcoll = Saved(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Saved(1) : IniFile.StrHW4Set.HideLDPAdjustDisclaimer = Saved(2)
        End Try
    End Sub

    ''' <summary>A low dew-point probe that drops its answers to writes while Dropping is set, as a disturbed line does.</summary>
    Private Class WritesDropped
        Inherits DeviceStub.Instrument
        Public Dropping As Boolean

        Public Sub New()
            MyBase.New("lowdp")
        End Sub

        Public Overrides Function Answer(ByVal Frame As String) As String
            If Dropping AndAlso Frame.Contains("EWR") Then Return Nothing
            Return MyBase.Answer(Frame)
        End Function
    End Class

    ''' <summary>Selektierter Messpunkt löschen on the first listed point, from the list's context menu.</summary>
    Private Shared Sub DeleteFirstPoint(ByVal Dlg As frmAdjustLowDp)
        Dim List As ListView = C(Of ListView)(Dlg, "lwHumi")
        List.Focus()
        List.SelectedItems.Clear()
        List.Items(0).Selected = True
        Application.DoEvents()
        CType(GetType(frmAdjustLowDp).GetProperty("cmDeleteItem", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Dlg), ToolStripMenuItem).PerformClick()
    End Sub

    ''' <summary>
    ''' A point delete that the probe does not take leaves the point in the dialog: the first point
    ''' deleted again, now taken, leaves the two points listed after it.
    ''' </summary>
    <Fact>
    Public Sub LowDpPointWhoseDeleteFailedIsDeletedAgainByItsRow()
        Dim Probe As New WritesDropped
        OnLowDp(Probe,
                Sub(Dlg)
                    For Each Reference As String In {"-40", "-30", "-20"}
                        C(Of TextBox)(Dlg, "txbHumiRef").Text = Reference
                        ClickLink(Dlg, "llHumiAquire")
                    Next
                    Dim List As ListView = C(Of ListView)(Dlg, "lwHumi")
                    Dim Points() As String = List.Items.Cast(Of ListViewItem).Select(Function(I) I.SubItems(1).Text).ToArray
                    Assert.Equal(3, Points.Length)

                    Probe.Dropping = True
                    DeleteFirstPoint(Dlg)
                    Probe.Dropping = False
                    DeleteFirstPoint(Dlg)

                    Assert.Equal(Points.Skip(1), List.Items.Cast(Of ListViewItem).Select(Function(I) I.SubItems(1).Text))
                End Sub)
    End Sub

    ''' <summary>
    ''' Werkjustierung erstellen whose sensor data write the probe does not take shows the
    ''' communication error, not OK, and leaves the dialog's FDA record, which later writes carry
    ''' to the probe, without the factory adjustment.
    ''' </summary>
    <Fact>
    Public Sub LowDpFactoryAdjustWhoseWriteFailedIsNotShownOrRecordedAsMade()
        Dim Probe As New WritesDropped
        Dim Yes As Timer = CloseMessageBoxes(Press:="Yes")
        Try
            OnLowDp(Probe,
                    Sub(Dlg)
                        C(Of TextBox)(Dlg, "txbHumiRef").Text = "-40"
                        ClickLink(Dlg, "llHumiAquire")
                        ClickLink(Dlg, "llHumiAdjust")

                        Probe.Dropping = True
                        Dim Member = Function(Name As String) GetType(frmAdjustLowDp).GetProperty(Name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Dlg)
                        CType(Member("tsmGenerateDefault"), ToolStripMenuItem).PerformClick()

                        Dim CommunicationError As String = GetType(frmAdjustLowDp).GetMethod("LNG", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Dlg, {"$006Kommunikationsfehler"})
                        Assert.Equal(CommunicationError, CType(Member("lblStatus"), ToolStripStatusLabel).Text)
                        Assert.Equal(0, CInt(CType(Member("Device"), IxlaVia.LowDp).FDA.OriginalHumiCount))
                    End Sub)
        Finally
            Yes.Stop()
        End Try
    End Sub

    ''' <summary>Shows the dialog and runs its read of the unit and the sensor data to its end.</summary>
    Private Shared Sub AwaitCompleted(ByVal Dlg As MyBaseForm)
        Dlg.Show()
        Dim Until As Date = Date.Now.AddSeconds(20)
        Do Until Dlg.CommunicationStatus = MyBaseForm.eStatus.Completed OrElse Date.Now > Until
            Application.DoEvents()
        Loop
        Assert.Equal(MyBaseForm.eStatus.Completed, Dlg.CommunicationStatus)
    End Sub

    ''' <summary>
    ''' A probe of Kind that answers the first Answered reads of its sensor data block and misses
    ''' its answer to the next one, as a disturbed line drops one.
    ''' </summary>
    Private Class SensorDataAnswerMissed
        Inherits DeviceStub.Instrument
        Private Reads As Integer

        Public Sub New(ByVal Kind As String, ByVal Answered As Integer)
            MyBase.New(Kind)
            Reads = -Answered
        End Sub

        Public Overrides Function Answer(ByVal Frame As String) As String
            If Frame.Contains("ERD 0;256;1392;") Then
                Reads += 1
                If Reads = 1 Then Return Nothing
            End If
            Return MyBase.Answer(Frame)
        End Function
    End Class

    ''' <summary>
    ''' The sensor data read fails after the unit's first reads (which take that block twice on
    ''' the low dew-point probe): the dialog shows the read error, and Retry, as frmMain offers it,
    ''' reads the unit again to the end.
    ''' </summary>
    <Theory>
    <InlineData("hc2", 0)>
    <InlineData("lowdp", 2)>
    <InlineData("hm77", 0)>
    Public Sub RetryAfterAFailedSensorDataReadReadsAgain(ByVal Kind As String, ByVal FirstReads As Integer)
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Saved() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen, IniFile.StrHW4Set.HideLDPAdjustDisclaimer}
        Dim Stub As New DeviceStub.Server(New SensorDataAnswerMissed(Kind, FirstReads))
        Stub.Start(0)
        Try
            SetUnit(Stub)
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            IniFile.StrHW4Set.HideLDPAdjustDisclaimer = True
            Using Dlg As MyBaseForm = If(Kind = "hc2", New frmAdjust2(1), If(Kind = "lowdp", CType(New frmAdjustLowDp(1), MyBaseForm), New frmAdjustHM77(1)))
                Dlg.Show()
                Dim Until As Date = Date.Now.AddSeconds(20)
                Do Until Dlg.CommunicationStatus = MyBaseForm.eStatus.Failed OrElse Date.Now > Until
                    Application.DoEvents()
                Loop
                Assert.Equal(MyBaseForm.eStatus.Failed, Dlg.CommunicationStatus)

                Dlg.DoRetry()

                AwaitCompleted(Dlg)
                Dlg.Close()
            End Using
        Finally
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
            IniFile.StrHW4Set.bNewUnitProcoll = Saved(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Saved(1) : IniFile.StrHW4Set.HideLDPAdjustDisclaimer = Saved(2)
        End Try
    End Sub

    ''' <summary>
    ''' frmAdjust2 on an HC2 after a two-point humidity adjustment made in it (two points acquired,
    ''' adjusted), then Job; the questions that Job's menu item asks are answered Yes.
    ''' </summary>
    Private Shared Sub AfterTwoPointAdjustment(ByVal Job As Action(Of frmAdjust2))
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Saved() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen}
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hc2"))
        Stub.Start(0)
        Dim Yes As Timer = CloseMessageBoxes(Press:="Yes")
        Try
            SetUnit(Stub)
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            Using Dlg As New frmAdjust2(1)
                AwaitCompleted(Dlg)
                For Each Reference As String In {"75", "80"}
                    C(Of TextBox)(Dlg, "txbHumiRef").Text = Reference
                    ClickLink(Dlg, "llHumiAquire")
                Next
                ClickLink(Dlg, "llHumiAdjust")
                Job(Dlg)
                Dlg.Close()
            End Using
        Finally
            Yes.Stop()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
            IniFile.StrHW4Set.bNewUnitProcoll = Saved(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Saved(1)
        End Try
    End Sub

    Private Shared Sub ClickMenu(ByVal Dlg As Form, ByVal Name As String)
        CType(GetType(frmAdjust2).GetProperty(Name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Dlg), ToolStripMenuItem).PerformClick()
    End Sub

    ''' <summary>A new read of unit 1's sensor data (adjustment tables and acquired points).</summary>
    Private Shared Function UnitSensorData() As IxlaVia.HygroClip.DeviceSensorData
        Dim Unit As New IxlaVia.HygroClip("F"c)
        frmAdjust2.SetRoPCBPortSettings(1, Unit)
        Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Unit.Read(Unit.SensorData))
        Return Unit.SensorData
    End Function

    ''' <summary>Kalibrierwerte wiederherstellen sets the unit's point count back to the adjustment's two points.</summary>
    <Fact>
    Public Sub RestoreCalibrationSetsTheAdjustmentsPointCount()
        AfterTwoPointAdjustment(Sub(Dlg)
                                    Assert.Equal(0, CInt(UnitSensorData().AquireCount))

                                    ClickMenu(Dlg, "tsmRestoreKalibration")

                                    Assert.Equal(2, CInt(UnitSensorData().AquireCount))
                                End Sub)
    End Sub

    ''' <summary>
    ''' Werkjustierung erstellen moves the unit's adjustment curve into its factory table: the curve
    ''' is zero afterwards and the factory correction alone gives the corrected value it gave before.
    ''' </summary>
    <Fact>
    Public Sub GenerateDefaultMovesTheCurveIntoTheFactoryTable()
        AfterTwoPointAdjustment(Sub(Dlg)
                                    Dim Before = UnitSensorData()
                                    Assert.NotEqual(0S, Before.AdjustValues(40))
                                    Dim Corrected As Single = Before.CalcA1(40) + Before.CalcA2(40 + Before.CalcA1(40))

                                    ClickMenu(Dlg, "tsmGenerateDefault")

                                    Dim After = UnitSensorData()
                                    Assert.All(After.AdjustValues, Sub(V) Assert.Equal(0S, V))
                                    Assert.Equal(Corrected, After.CalcA1(40), 0.02F)
                                End Sub)
    End Sub

    ''' <summary>The HM77's humidity page, where the dialog opens, shows the unit's next reading.</summary>
    <Fact>
    Public Sub HM77HumidityPageFollowsTheUnit()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hm77"))
        Stub.Start(0)
        Try
            SetUnit(Stub)
            Using Dlg As New frmAdjustHM77(1)
                AwaitCompleted(Dlg)
                Assert.Equal("pnlHumiAdjust", C(Of SplitContainer)(Dlg, "SplitContainer1").Panel2.Tag)
                Dim Shown As String = C(Of Label)(Dlg, "Label32").Text
                Dim Until As Date = Date.Now.AddSeconds(12)
                Do While C(Of Label)(Dlg, "Label32").Text = Shown AndAlso Date.Now < Until
                    Application.DoEvents()
                Loop

                Assert.NotEqual(Shown, C(Of Label)(Dlg, "Label32").Text)
                Dlg.Close()
            End Using
        Finally
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' The measurement chart of the adjustment dialogs (PF4, CRP, AZHL, low dew point, HC2) with
    ''' recorded values all above 100 (1000 to 1002, as a pressure in mbar): moved, the span bar
    ''' scales the Y axis to them with the margin of 1/40 of their range.
    ''' </summary>
    <Theory>
    <InlineData("pf4")>
    <InlineData("crp")>
    <InlineData("azhl")>
    <InlineData("lowdp")>
    <InlineData("hc2")>
    Public Sub MeasurementChartScalesToValuesAbove100(ByVal Kind As String)
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, Disclaimer = IniFile.StrHW4Set.HideLDPAdjustDisclaimer
        Dim Stub As New DeviceStub.Server(If(Kind = "pf4" OrElse Kind = "crp", New DeviceStub.Transmitter(Kind), If(Kind = "azhl", New DeviceStub.AzhlInstrument(), New DeviceStub.Instrument(Kind))))
        Stub.Start(0)
        Try
            SetUnit(Stub)
            IniFile.StrHW4Set.HideLDPAdjustDisclaimer = True
            Var.StrMyUnitDB(1).MyDatumZeit = New List(Of Double) From {Now.AddSeconds(-20).ToOADate, Now.AddSeconds(-10).ToOADate, Now.ToOADate}
            Var.StrMyUnitDB(1).MyF1MW1 = New List(Of Single) From {1000, 1001, 1002}
            Dim Dialogs As New Dictionary(Of String, Func(Of MyBaseForm)) From {
                {"pf4", Function() New frmAdjustPF4(1)}, {"crp", Function() New frmAdjustCRP(1)}, {"azhl", Function() New frmAdjustAZHL(1)},
                {"lowdp", Function() New frmAdjustLowDp(1)}, {"hc2", Function() New frmAdjust2(1)}}
            Using Dlg As MyBaseForm = Dialogs(Kind).Invoke()
                AwaitCompleted(Dlg)
                GetType(TrackBar).GetMethod("OnScroll", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(C(Of TrackBar)(Dlg, "TrackBar1"), {EventArgs.Empty})

                Dim Axis = C(Of RoChart.RoChart)(Dlg, "RoChart1").ChartArea.AxisY
                Assert.Equal(999.95, Axis.Min, 3)
                Assert.Equal(1002.05, Axis.Max, 3)
                Dlg.Close()
            End Using
        Finally
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
            IniFile.StrHW4Set.HideLDPAdjustDisclaimer = Disclaimer
        End Try
    End Sub

End Class

Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>
''' The device jobs of 005 against the instrument stand-in (stubs/DeviceStub) started in-process on
''' a free loopback port, with a unit in IniFile.StrUnit joined over Ethernet to 127.0.0.1:port as
''' the device search adds it: a device dialog reads and writes its settings, and the single-device
''' view shows the unit's changing values.
''' </summary>
Public Class StandInJobsTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Field(Of T)(ByVal Owner As Object, ByVal Name As String) As T
        Return CType(Owner.GetType.GetField(Name, Flags).GetValue(Owner), T)
    End Function

    ''' <summary>
    ''' frmRoPcb as frmMain opens it for a HygroClip unit: its read shows the probe's description
    ''' and the pages its build has, an edited description goes out through Adopt (WriteDeviceData) and the probe's next read
    ''' brings it back; the unit's name follows.
    ''' </summary>
    <Fact>
    Public Sub HygroClipDialogReadsAndWritesTheProbeSettings()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Protocols() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen}
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hc2"))
        Stub.Start(0)
        Dim Dlg As frmRoPcb = Nothing
        Try
            SetUnit(Stub)
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            Dlg = New frmRoPcb(1)
            Dim Pages As TreeNode() = C(Of TreeView)(Dlg, "TreeView1").Nodes.Cast(Of TreeNode).ToArray
            AwaitRead(Dlg)
            Dlg.Show()
            Application.DoEvents()
            ' the pages follow the probe's build (MFG): display, but no outputs and no relays
            Dim Shown = C(Of TreeView)(Dlg, "TreeView1").Nodes.Cast(Of TreeNode).ToList
            Assert.Contains(Pages(4), Shown)
            Assert.DoesNotContain(Pages(3), Shown)
            Assert.DoesNotContain(Pages(5), Shown)

            Dim Description As TextBox = C(Of TextBox)(Dlg, "txtDeviceDescription")
            Assert.Equal("Stand-in", Description.Text.Trim)
            Description.Text = "Room 12"
            Description.DataBindings("Text").WriteValue() ' what leaving the box does
            GetType(Button).GetMethod("OnClick", Flags).Invoke(C(Of Button)(Dlg, "btAdopt"), {EventArgs.Empty})

            Assert.False(Field(Of Boolean)(Dlg, "DataIsChanged"))
            Assert.Equal("Room 12", IniFile.StrUnit(1).sUnitsName.Trim)
            Dim Again As New IxlaVia.HygroClip(IxlaVia.Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "F"c, 0, False)
            Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Again.Read(Again.Properties))
            Assert.Equal("Room 12", Again.Properties.Description.Trim)
        Finally
            If Dlg IsNot Nothing AndAlso Not Dlg.IsDisposed Then Dlg.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db : IniFile.StrHW4Set.bNewUnitProcoll = Protocols(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Protocols(1)
        End Try
    End Sub

    ''' <summary>
    ''' frmRoPcb on a probe built with fixed values: a fixed humidity value typed in beyond what the
    ''' dialog allows goes out through Adopt clamped to 9999.99, as its bound fixed value does.
    ''' </summary>
    <Fact>
    Public Sub HygroClipDialogWritesTypedValuesWithinTheirLimits()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Protocols() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen}
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hc2"))
        Stub.Start(0)
        Dim Dlg As frmRoPcb = Nothing
        Try
            SetUnit(Stub)
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            Dim Probe As New IxlaVia.HygroClip(IxlaVia.Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "F"c, 0, False)
            Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.MFG))
            Probe.MFG.FixedValues = True
            Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Probe.Write(Probe.MFG))
            Dlg = New frmRoPcb(1)
            AwaitRead(Dlg)
            Dlg.Show()
            Application.DoEvents()
            Assert.True(C(Of TextBox)(Dlg, "txtFix1").Visible)
            C(Of TextBox)(Dlg, "txtFix1").Text = "99999"
            GetType(Button).GetMethod("OnClick", Flags).Invoke(C(Of Button)(Dlg, "btAdopt"), {EventArgs.Empty})

            Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.Properties))
            Assert.Equal(9999.99F, Probe.Properties.FixValue1)
        Finally
            If Dlg IsNot Nothing AndAlso Not Dlg.IsDisposed Then Dlg.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db : IniFile.StrHW4Set.bNewUnitProcoll = Protocols(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Protocols(1)
        End Try
    End Sub

    ''' <summary>
    ''' The single-device view: the monitoring's read (Cmd.ReadMeasurementData with the unit's
    ''' port settings, into StrMyUnitDB(i).MyData) and the view as frmMain fills it on selecting the
    ''' unit (pickAll, resetMe) and after each pass (pikData). The humidity row shows the read
    ''' value, and a later read shows a new one.
    ''' </summary>
    <Fact>
    Public Sub SingleViewShowsTheChangingValuesOfTheUnit()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, OldMem As Integer = Var.StrTrv_.iMem
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hc2"))
        Stub.Start(0)
        Dim Host As New Form
        Try
            SetUnit(Stub)
            Var.StrTrv_.iMem = 1
            Dim View As New uCtrlSingle
            Host.Controls.Add(View)
            Host.Show()

            Dim Shown(1) As String
            For Pass As Integer = 0 To 1
                If Pass = 1 Then Threading.Thread.Sleep(1500)
                Dim Data As New Command.tsMeasurement
                Assert.Equal(Protocol.eCODE.SUCCESS, Cmd.ReadMeasurementData(Var.INI.GetComSettings(1), "F"c, 0, Data))
                Var.StrMyUnitDB(1).MyData = Data
                If Pass = 0 Then
                    View.pickAll() : View.resetMe()
                Else
                    View.pikData(1)
                End If
                Application.DoEvents()
                Dim Row As ListViewItem = Field(Of ListViewItem())(View, "DataItem")(0)
                Dim Cells = Row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToList
                Dim Humidity As String = Format(Data.Probe(0).Value1, "0.00") & Data.Probe(0).Value1Unit
                Assert.Contains(Cells, Function(t) t.StartsWith(Humidity))
                Assert.Contains(Cells, Function(t) t.StartsWith(Format(Data.Probe(0).Value2, "0.00") & Data.Probe(0).Value2Unit))
                Shown(Pass) = String.Join("|", Cells)
            Next
            ' humidity, temperature and dew point all move with the stand-in's clock
            Assert.NotEqual(Shown(0), Shown(1))
        Finally
            Host.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            Var.StrTrv_.iMem = OldMem
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' The single-device view with trends shown: a rising humidity ("+" from the unit) ends in " +",
    ''' a falling one in " -".
    ''' </summary>
    <Fact>
    Public Sub SingleViewShowsTheTrendOfTheUnit()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, OldMem As Integer = Var.StrTrv_.iMem, OldTrend As Boolean = IniFile.StrHW4Set.bTrendVisible
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hc2"))
        Stub.Start(0)
        Dim Host As New Form
        Try
            SetUnit(Stub)
            Var.StrTrv_.iMem = 1
            IniFile.StrHW4Set.bTrendVisible = True
            Dim View As New uCtrlSingle
            Host.Controls.Add(View)
            Host.Show()
            Dim Data As New Command.tsMeasurement
            Assert.Equal(Protocol.eCODE.SUCCESS, Cmd.ReadMeasurementData(Var.INI.GetComSettings(1), "F"c, 0, Data))
            Var.StrMyUnitDB(1).MyData = Data
            View.pickAll() : View.resetMe()
            Application.DoEvents()
            Dim Trend As Command.eTrend = Data.Probe(0).Value1Status.Trend
            Dim Shown As String = Format(Data.Probe(0).Value1, "0.00") & Data.Probe(0).Value1Unit & If(Trend = Command.eTrend.TREND_UP, " +", If(Trend = Command.eTrend.TREND_DOWN, " -", " ="))
            Assert.Contains(Shown, Field(Of ListViewItem())(View, "DataItem")(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text))
        Finally
            Host.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            Var.StrTrv_.iMem = OldMem : IniFile.StrHW4Set.bTrendVisible = OldTrend
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' The single-device view with HW4's OPC server on, as frmMain shows a unit on selecting it: a
    ''' HygroLog NT (ID L, whose OPC list has a file entry) selected after an AwTherm (whose list has
    ''' none) gets the rest of its view, here the quick page of a unit that is no AwTherm.
    ''' </summary>
    <Fact>
    Public Sub SingleViewWithOpcShowsALoggerAfterAUnitWithoutFileExport()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, OldMem As Integer = Var.StrTrv_.iMem, OldOPC As frmOPC = Var.MyOPC
        Dim Host As New Form
        Try
            Dim Logger As DeviceSettings = SetUnit("127.0.0.1:1", "L", 1)
            IniFile.StrUnit = {New DeviceSettings, SetUnit("127.0.0.1:1", "F", 0, Type:="110"), Logger}
            Var.StrMyUnitDB = New Var.StrUnitDB(2) {}
            Var.MyOPC = New frmOPC(Nothing)
            Dim View As New uCtrlSingle
            Host.Controls.Add(View)
            Host.Show()
            For Each Unit As Integer In {1, 2}
                Var.StrTrv_.iMem = Unit
                View.pickAll() : View.resetMe()
            Next
            Assert.True(C(Of TabControl)(View, "TabCtrl").TabPages.ContainsKey("TabQuick"))
        Finally
            Host.Dispose()
            Var.MyOPC.Dispose() : Var.MyOPC = OldOPC
            Var.StrTrv_.iMem = OldMem
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' frmRoPcb's File > Save as and File > Open with a file chosen by a path with "/": the settings
    ''' are written, the folder is remembered for the next dialog, and opening the file again brings
    ''' its description back into the form.
    ''' </summary>
    <Fact>
    Public Sub HygroClipSettingsSaveToAFileAndOpenAgain()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, Folder As String = IniFile.StrHW4Set.DirectoryProperties
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hc2"))
        Stub.Start(0)
        Dim Dir As String = Path.Combine(Path.GetTempPath, "hw4-settings-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Dir)
        Dim FileName As String = Dir & "/probe.DAT"
        Dim Dlg As frmRoPcb = Nothing
        Try
            SetUnit(Stub)
            Dlg = New frmRoPcb(1)
            AwaitRead(Dlg)
            Dlg.Show()
            Application.DoEvents()
            Dim Description As TextBox = C(Of TextBox)(Dlg, "txtDeviceDescription")
            Description.Text = "Saved 7"
            Description.DataBindings("Text").WriteValue()

            FillFileDialog(FileName)
            Dlg.GetType.GetMethod("tsmSaveAs_Click", Flags).Invoke(Dlg, {Nothing, EventArgs.Empty})
            Assert.True(File.Exists(FileName))
            Assert.Equal(Dir, IniFile.StrHW4Set.DirectoryProperties)

            IniFile.StrHW4Set.DirectoryProperties = ""
            Description.Text = "Changed"
            Description.DataBindings("Text").WriteValue()
            FillFileDialog(FileName)
            Dlg.GetType.GetMethod("tsmOpen_Click", Flags).Invoke(Dlg, {Nothing, EventArgs.Empty})
            Application.DoEvents()
            Assert.Equal("Saved 7", C(Of TextBox)(Dlg, "txtDeviceDescription").Text.Trim)
            Assert.Equal(Dir, IniFile.StrHW4Set.DirectoryProperties)
        Finally
            If Dlg IsNot Nothing AndAlso Not Dlg.IsDisposed Then Dlg.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db : IniFile.StrHW4Set.DirectoryProperties = Folder
            Directory.Delete(Dir, True)
        End Try
    End Sub

    ''' <summary>
    ''' A water activity measurement started in the Aw view of a unit runs on when another view
    ''' (a new uCtrlAw, as each device view makes one) is opened.
    ''' </summary>
    <Fact>
    Public Sub AwMeasurementRunsOnWhenAnotherViewOpens()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hc2"))
        Stub.Start(0)
        Dim View As New uCtrlAw
        Try
            SetUnit(Stub).bSeeF1FormProgNT = True ' its probe shown, as the device search sets it
            Assert.Equal(Protocol.eCODE.SUCCESS, Cmd.ReadMeasurementData(Var.INI.GetComSettings(1), "F"c, 0, Var.StrMyUnitDB(1).MyData))
            GetType(uCtrlAw).GetMethod("Init", Flags, Nothing, {GetType(Integer), GetType(DeviceSettings()), GetType(Var.StrUnitDB())}, Nothing).Invoke(View, {1, IniFile.StrUnit, Var.StrMyUnitDB})
            GetType(Button).GetMethod("OnClick", Flags).Invoke(C(Of Button)(View, "btnStart"), {EventArgs.Empty})
            Using Other As New uCtrlAw
                View.UpdateView()
            End Using
            Assert.Equal(AwGridViewModel.AwStatus.Running, Field(Of List(Of AwGridViewModel))(View, "_ViewData").Single.Status)
        Finally
            GetType(Button).GetMethod("OnClick", Flags).Invoke(C(Of Button)(View, "btnStop"), {EventArgs.Empty})
            View.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

End Class

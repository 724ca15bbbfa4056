Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>
''' Values shown and kept against the stand-ins: the HP23's humidity limits, the HC2 logger's date
''' pickers, the calculator's first save, the PC recording right after a start and the AwTherm
''' programme's points.
''' </summary>
Public Class DialogAndRecordingValuesTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function ErrorLog() As String
        Dim LogFile As String = Path.Combine(Var.AppDirectory, "HW4_Error.log")
        Return If(File.Exists(LogFile), File.ReadAllText(LogFile), "")
    End Function

    ''' <summary>
    ''' frmHP23 on the HP23 stand-in shows the humidity limits of probe 1 (0 / 100 / 1), and a new
    ''' high limit goes to the device through Adopt.
    ''' </summary>
    <Fact>
    Public Sub HP23ShowsAndWritesTheHumidityLimits()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Protocols() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen}
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hp23"))
        Stub.Start(0)
        Dim Dlg As frmHP23 = Nothing
        Try
            SetUnit(Stub)
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            Dlg = New frmHP23(1)
            AwaitRead(Dlg)
            Dlg.Show()
            Application.DoEvents()
            Assert.Equal({"0", "100", "1"}, {"txtHumiLow", "txtHumiHigh", "txtHumiHysterese"}.Select(Function(N) C(Of TextBox)(Dlg, N).Text).ToArray)

            C(Of TextBox)(Dlg, "txtHumiHigh").Text = "85"
            C(Of TextBox)(Dlg, "txtHumiHigh").DataBindings("Text").WriteValue() ' what leaving the box does
            GetType(Button).GetMethod("OnClick", Flags).Invoke(C(Of Button)(Dlg, "btAdopt"), {EventArgs.Empty})

            Dim Again As New IxlaVia.HP23(IxlaVia.Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "H"c, 0, False)
            Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Again.Read(Again.Properties))
            Assert.Equal(85.0F, Again.Properties.Probes(0).Alarm1Hi)
        Finally
            If Dlg IsNot Nothing AndAlso Not Dlg.IsDisposed Then Dlg.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db : IniFile.StrHW4Set.bNewUnitProcoll = Protocols(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Protocols(1)
        End Try
    End Sub

    ''' <summary>
    ''' frmRoPcbLog on the HygroClip stand-in opens with no error, and its download range stays
    ''' linked: a later first entry moves the last one by as much.
    ''' </summary>
    <Fact>
    Public Sub HC2LoggerOpensWithLinkedDatePickers()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hc2"))
        Stub.Start(0)
        Dim Dlg As frmRoPcbLog = Nothing
        Dim LogBefore As String = ErrorLog()
        Try
            SetUnit(Stub)
            Dlg = New frmRoPcbLog(1)
            AwaitRead(Dlg)
            Dlg.Show()
            Application.DoEvents()
            Assert.Equal("", ErrorLog().Substring(LogBefore.Length))

            Dim First As DateTimePicker = C(Of DateTimePicker)(Dlg, "dtpFirstEntry"), Last As DateTimePicker = C(Of DateTimePicker)(Dlg, "dtpLastEntry")
            Dim LastBefore As Date = Last.Value
            First.Value = First.Value.AddDays(1)
            Assert.Equal(LastBefore.AddDays(1), Last.Value)
        Finally
            If Dlg IsNot Nothing AndAlso Not Dlg.IsDisposed Then Dlg.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' The calculator's first Save (toolbar) writes Calculate.txt read-only and opens it in the
    ''' viewer, with nothing in the error log.
    ''' </summary>
    <Fact>
    Public Sub CalculatorFirstSaveIsReadOnlyAndShown()
        LoadSettings()
        Dim Saved() As Object = {IniFile.StrHW4Set.sDefaultPathProtokollFile, IniFile.StrHW4Set.bNewUnitProcollOpen}
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "DialogAndRecordingValuesTests_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Folder)
        Dim LogBefore As String = ErrorLog()
        Dim Calc As New frmCalc
        Try
            IniFile.StrHW4Set.sDefaultPathProtokollFile = Folder
            IniFile.StrHW4Set.bNewUnitProcollOpen = True
            Calc.Show()
            Dim Bar As ToolBar = C(Of ToolBar)(Calc, "ToolBar1")
            Dim Save As ToolBarButton = Bar.Buttons.Cast(Of ToolBarButton).First(Function(B) CStr(B.Tag) = "SaveCalculation")
            GetType(ToolBar).GetMethod("OnButtonClick", Flags).Invoke(Bar, {New ToolBarButtonClickEventArgs(Save)})

            Assert.Equal("", ErrorLog().Substring(LogBefore.Length))
            Assert.True(New FileInfo(Path.Combine(Folder, "Calculate.txt")).IsReadOnly)
            Dim Viewer As frmShowTextFile = Application.OpenForms.OfType(Of frmShowTextFile).Single
            Viewer.Dispose()
        Finally
            Calc.Dispose()
            IniFile.StrHW4Set.sDefaultPathProtokollFile = CStr(Saved(0)) : IniFile.StrHW4Set.bNewUnitProcollOpen = CBool(Saved(1))
            File.SetAttributes(Path.Combine(Folder, "Calculate.txt"), FileAttributes.Normal)
            Directory.Delete(Folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' The calculator in °F, humidity from the vapour pressure (hPa): 11.69 hPa at 68 °F (20 °C) is
    ''' 50 %rh.
    ''' </summary>
    <Fact>
    Public Sub CalculatorFindsTheHumidityOfAVapourPressureInFahrenheit()
        LoadSettings()
        Dim Saved() As Byte = {IniFile.StrHW4Set.bUnitTemperature, IniFile.StrHW4Set.bUnitPressure}
        IniFile.StrHW4Set.bUnitTemperature = 1 : IniFile.StrHW4Set.bUnitPressure = 0
        Dim Calc As New frmCalc
        Try
            Calc.Show()
            CType(GetType(frmCalc).GetProperty("MenuItem410", Flags).GetValue(Calc), MenuItem).PerformClick()
            C(Of TextBox)(Calc, "TextBox1").Text = "11.69"
            C(Of TextBox)(Calc, "TextBox2").Text = "68"
            C(Of TextBox)(Calc, "TextBox3").Text = "1013.25"
            Dim Bar As ToolBar = C(Of ToolBar)(Calc, "ToolBar1")
            Dim Start As ToolBarButton = Bar.Buttons.Cast(Of ToolBarButton).First(Function(B) CStr(B.Tag) = "StartCalculation")
            GetType(ToolBar).GetMethod("OnButtonClick", Flags).Invoke(Bar, {New ToolBarButtonClickEventArgs(Start)})

            Assert.InRange(Var.RoVal(C(Of Label)(Calc, "lbl_resH").Text), 49.5, 50.5)
        Finally
            Calc.Dispose()
            IniFile.StrHW4Set.bUnitTemperature = Saved(0) : IniFile.StrHW4Set.bUnitPressure = Saved(1)
        End Try
    End Sub

    ''' <summary>
    ''' PC recording right after a start: the unit has no values yet (no calculation) while its file
    ''' was begun with three channels; the row has "--.-" for each, and the viewer reads it.
    ''' </summary>
    <Fact>
    Public Sub RecordingBeforeTheFirstReadWritesRowsAsLongAsTheHeader()
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "DialogAndRecordingValuesTests_" & Guid.NewGuid.ToString("N"))
        Try
            Dim Setting As New ProbeRecordSetting With {.Activated = True, .Ready = True, .Intervall = 5, .SaveDirectory = Folder, .FileName = "rec.xls"}
            Dim Unit As New DeviceSettings With {.sUnitsName = "Room 1", .bAvailable = True, .RecordSettings = New List(Of ProbeRecordSetting) From {Setting}}
            IniFile.StrUnit = {New DeviceSettings, Unit}
            Dim Read As New Var.StrUnitDB
            Read.MyData.Probe = {New Command.tsProbeMeasurementValues With {.Value1 = 45.5F, .Value2 = 21.25F, .Value1Unit = "%rh", .Value2Unit = "°C",
                                 .Calculation = Command.eCalculations.CALC_DEWPOINT_DP, .CalcValue = 9.5F, .CalcUnit = "°C"}}
            Var.StrMyUnitDB = {New Var.StrUnitDB, Read}
            Dim Slot As New Date(2026, 3, 2, 10, 0, 0)
            Call New OnlineRecording().DoRecord(Slot, Nothing)

            ' a new start: the unit is available from the INI, its values not read yet
            Dim NotRead As New Var.StrUnitDB
            Dim Status As New Command.tsValueStatus With {.Value = Command.eValueStatus.NOT_UPDATED}
            NotRead.MyData.Probe = {New Command.tsProbeMeasurementValues With {.Value1Status = Status, .Value2Status = Status}}
            Var.StrMyUnitDB = {New Var.StrUnitDB, NotRead}
            Call New OnlineRecording().DoRecord(Slot.AddSeconds(5), Nothing)

            Dim Rows() As String = File.ReadAllLines(Path.Combine(Folder, "rec.xls"))
            Assert.Equal({"--.-", "--.-", "--.-"}, Rows.Last.Split(CChar(vbTab)).Skip(2).ToArray)
            Dim Log = frmViewData2.OpenXLSCSVFile(Path.Combine(Folder, "rec.xls")).Data.Single
            Assert.Equal(3, Log.UnitInfos.Count)
            Assert.Equal(2, Log.Data.Count)
        Finally
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
            If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' The AwTherm programme's pass over its points (AWThermController.Update, each monitoring
    ''' slot): a finished point keeps the values it ended with; the point in its dwell time takes
    ''' the live ones.
    ''' </summary>
    <Fact>
    Public Sub AwThermFinishedPointKeepsItsValues()
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Try
            SetUnit("127.0.0.1", "F", 0)
            Dim Controller As New AWThermController(1)
            Dim Done As New AWThermPoint With {.Status = AwThermPointStatus.Done, .Humi = 0.5F, .Temp = 25}
            Dim Dwell As New AWThermPoint With {.Status = AwThermPointStatus.DwellTime, .EndOfTempStability = Date.Now, .GuardTime = TimeSpan.FromHours(1)}
            Controller.Points.AddRange({Done, Dwell})
            Var.StrMyUnitDB(1).MyData.Probe = {New Command.tsProbeMeasurementValues With {.Value1 = 0.75F, .Value2 = 30}}
            Controller.Update()
            Assert.Equal({0.5F, 25, 0.75F, 30}, {Done.Humi, Done.Temp, Dwell.Humi, Dwell.Temp})
        Finally
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

End Class

Imports System.IO
Imports System.Reflection
Imports HW4
Imports IxlaVia

''' <summary>
''' Datei > Öffnen (frmMain.OpenFile) on the files that the program saves: the settings of each
''' device form, and a LOG that the data viewer saves.
''' </summary>
Public Class OpenFileTests

    ''' <summary>
    ''' Runs frmMain.OpenFile with its own dialog, filled with FileName as a user would; returns the
    ''' forms that open (message boxes with their text) and the errors that 007 reports, each form
    ''' closed again. Only OpenFile and the dialog of frmMain are used, so the window itself is not
    ''' built.
    ''' </summary>
    Private Shared Function OpenThroughMain(ByVal FileName As String) As List(Of String)
        Dim MainType As Type = GetType(Var).Assembly.GetType("HW4.frmMain")
        Dim Main As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(MainType)
        GC.SuppressFinalize(Main)
        MainType.GetProperty("ofd", F).SetValue(Main, New OpenFileDialog)
        Return Opening(FileName, Sub() MainType.GetMethod("OpenFile", F).Invoke(Main, Nothing))
    End Function

    Private Const F As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ''' <summary>Runs Open, which asks for a file: FileName goes into its dialog; as OpenThroughMain.</summary>
    Private Shared Function Opening(ByVal FileName As String, ByVal Open As Action) As List(Of String)
        Dim Opened As New List(Of String)
        Dim Driver As New Timer With {.Interval = 200}
        AddHandler Driver.Tick,
            Sub()
                For Each Shown As Form In Application.OpenForms.Cast(Of Form).ToArray
                    Dim Ok As Button = AllControls(Shown).OfType(Of Button).FirstOrDefault(Function(B) B.Text.Replace("&", "") = "Open")
                    If Ok IsNot Nothing Then
                        AllControls(Shown).OfType(Of ComboBox).First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                        Ok.PerformClick()
                    ElseIf Shown.GetType.Name.Contains("MessageBox") Then
                        Opened.Add("MessageBox " & Shown.Text & " " & String.Join(" ", AllControls(Shown).Select(Function(C) C.Text)))
                        Shown.Close()
                    Else
                        Opened.Add(Shown.GetType.Name & Values(Shown))
                        Shown.Close()
                    End If
                Next
            End Sub
        ' what 007 reports, which the program writes to its error log (frmMain.Evlog)
        Dim Report As Communication.ExceptionEventEventHandler = Sub(Msg, Stack) Opened.Add("Error " & Msg)
        AddHandler Communication.ExceptionEvent, Report
        Driver.Start()
        Try
            Open()
        Finally
            Driver.Stop()
            RemoveHandler Communication.ExceptionEvent, Report
        End Try
        Return Opened
    End Function

    ''' <summary>What a form opened on a file shows of the values that SaveAs put in, after a space.</summary>
    Private Shared Function Values(ByVal F As Form) As String
        Select Case F.GetType.Name
            Case "frmAWD" : Return " " & C(Of TextBox)(F, "txtHumiHigh").Text
            Case "frmCRP1" : Return " " & C(Of TreeView)(F, "tvNavigation").Nodes.Cast(Of TreeNode).Last.Text
            Case "frmHP23Log" : Return " " & C(Of Label)(F, "Label20").Text & " " & C(Of Label)(F, "lblStatusData").Text
        End Select
        Return ""
    End Function

    Private Shared Function ErrorLog() As String
        Dim LogFile As String = Path.Combine(Var.AppDirectory, "HW4_Error.log")
        Return If(File.Exists(LogFile), File.ReadAllText(LogFile), "")
    End Function

    ''' <summary>Writes the settings file of a kind as that form's own Save writes it.</summary>
    Private Shared Sub SaveAs(ByVal Kind As String, ByVal FileName As String)
        Select Case Kind
            Case "frmsys" ' frmsys's Save, with the settings of the HygroLog NT stand-in
                Dim Stub As New DeviceStub.Server(New DeviceStub.NtInstrument())
                Stub.Start(0)
                Try
                    Dim Logger As New HygroLogNT(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, " "c, 19200, 255, False)
                    Assert.Equal(HygroLogBase.eCode.SUCCESS, Logger.ReadProperties())
                    Assert.True(Logger.WritePropertiesToFile(FileName, Logger.Properties))
                Finally
                    Stub.Stop()
                End Try
            Case "frmHygroStat" ' the Save of each of these three forms: its GetProperties, then Cmd
                Assert.True(Cmd.SaveHygroStat(FileName, New frmHygroStat.tsIM_Config With {.Display = New frmHygroStat.tsIM_Disp With {.Contrast = 18}}))
            Case "frmDigiInterface"
                Assert.True(Cmd.SaveDigiInterface(FileName, New frmDigiInterface.tsProperties With {.Probe = New frmDigiInterface.tsProbeSettings(1) {}}))
            Case "frmAlarmCard2"
                Dim Names As String() = {"1", "2", "3", "4"}
                Assert.True(Cmd.WriteAlarmConfigToFile(FileName, New frmAlarmCard2.tsAlarmConfig With {
                    .InputNames = {"1", "2"}, .InputAlertEnable = New Boolean(1) {}, .InputAlert = New Byte(1) {},
                    .RelaisNames = Names, .RelaisAlertEnable = New Boolean(3) {}, .RelaisAlert = New Byte(3) {},
                    .VirtualKeyNames = Names, .VirtualSwitchNames = Names, .InvalidTimeout = 5, .Lines = {"R1 = 1"}}))
            Case "frmFlex" ' frmFlex.MenuItem111_Click: the property block of a Flex (its unit ID first)
                Assert.True(Flex.SaveProperties(FileName, New Flex.tsFlexProperties With {
                    .sSys = New Flex.tsSys With {.sSysConf = New Flex.tsSysConf With {.RS_ID = "M"c}},
                    .sADC = New Flex.tsADCConfig(3) {}, .sCalc = New Flex.tsCalc(3) {},
                    .sAlert = New Flex.tsAlert(3) {}, .sDAC = New Flex.tsDACConfig(2) {}}))
            Case "frmHygroLab"
                HygroLab.SaveToXML(FileName, New HygroLab.HygroLabProperties)
            Case "frmLowDp"
                DeviceBase.SaveToXML(FileName, New LowDp.DeviceProperties)
            Case "frmRoPcb" ' frmRoPcb's Save, with the settings of the HygroClip stand-in
                Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hc2"))
                Stub.Start(0)
                Try
                    Dim Probe As New HygroClip(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "F"c, 0, False)
                    Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.Properties))
                    DeviceBase.SaveToXML(FileName, Probe.Properties)
                Finally
                    Stub.Stop()
                End Try
            Case "frmCRP"
                DeviceBase.SaveToXML(FileName, New CRP.DeviceProperties)
            Case "frmCRP1"
                DeviceBase.SaveToXML(FileName, New C1RP.DeviceProperties)
            Case "frmAwTherm"
                DeviceBase.SaveToXML(FileName, New AwTherm.AwThermInfo)
            Case "frmAWD"
                DeviceBase.SaveToXML(FileName, New AWD.DeviceProperties With {.Alarm1Hi = 100})
            Case "frmHP23Log" ' its Speichern: the log settings
                DeviceBase.SaveToXML(FileName, New HP23.DeviceLogSettings With {.BatchName1 = "Lot A"})
        End Select
    End Sub

    ''' <summary>
    ''' Each device form's saved settings (*.DAT, the HP23 log's *.PRG) open in that form from
    ''' Datei > Öffnen, with no message and nothing in the error log, also when no unit is entered,
    ''' and show the file's values (AWD: humidity limit; CRP1: its relays; HP23: batch name, status).
    ''' </summary>
    <Theory>
    <InlineData("frmsys")>
    <InlineData("frmHygroStat")>
    <InlineData("frmDigiInterface")>
    <InlineData("frmAlarmCard2")>
    <InlineData("frmFlex")>
    <InlineData("frmHygroLab")>
    <InlineData("frmLowDp")>
    <InlineData("frmRoPcb")>
    <InlineData("frmCRP")>
    <InlineData("frmCRP1", " Relais")>
    <InlineData("frmAwTherm")>
    <InlineData("frmAWD", " 100")>
    <InlineData("frmHP23Log", " Lot A Gestoppt")>
    Public Sub SavedSettingsOpenInTheirForm(ByVal Kind As String, Optional ByVal Shows As String = "")
        LoadSettings()
        Dim FileName As String = Path.Combine(Path.GetTempPath(), "OpenFileTests_" & Kind & If(Kind = "frmHP23Log", ".PRG", ".DAT"))
        Dim LogBefore As String = ErrorLog()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, Selected As Integer = Var.StrTrv_.iMem
        Try
            SaveAs(Kind, FileName)
            ' no units, as frmMain.Virtual_Unit leaves the lists: index 0 unused
            IniFile.StrUnit = New DeviceSettings() {Nothing, New DeviceSettings}
            Var.StrMyUnitDB = New Var.StrUnitDB(1) {}
            Var.StrTrv_.iMem = 1
            Dim Opened As List(Of String) = OpenThroughMain(FileName)
            Assert.Equal("", ErrorLog().Substring(LogBefore.Length))
            Assert.Equal({Kind & Shows}, Opened.ToArray)
        Finally
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db : Var.StrTrv_.iMem = Selected
            File.Delete(FileName)
        End Try
    End Sub

    ''' <summary>
    ''' frmFlex's own Datei > Öffnen refuses a file that is no Flex property block, here the
    ''' program's HW4.INI, with its message (Mono's box draws its text, so its title is compared).
    ''' </summary>
    <Fact>
    Public Sub FlexRefusesAFileThatIsNoPropertyBlock()
        LoadSettings()
        Using Dialog As New frmFlex(1)
            Dim Shown = Opening(Path.Combine(Var.AppDirectory, "HW4.INI"), Sub() GetType(frmFlex).GetMethod("MenuItem110_Click", F).Invoke(Dialog, {Nothing, EventArgs.Empty}))
            Assert.Equal("MessageBox " & Var.INI.ReadLanguageFile("[form.Flex]", "000067") & " OK", Shown.Single)
        End Using
    End Sub

    ''' <summary>
    ''' A log the viewer opened (here a text log) and saved as LOG (SaveToLOG) opens again with its
    ''' channels and rows.
    ''' </summary>
    <Fact>
    Public Sub LogSavedByTheViewerOpensAgain()
        LoadSettings()
        Dim Xls As String = Path.Combine(Path.GetTempPath(), "OpenFileTests.xls")
        Dim Log As String = Path.ChangeExtension(Xls, ".LOG")
        Try
            File.WriteAllLines(Xls, {"[#I]Test unit", "[#1]", "Feuchte = %rh", "Alarm low = -.-", "Alarm high = -.-",
                                     "[#2]", "Temperatur = °C", "Alarm low = -.-", "Alarm high = -.-", "[#H]",
                                     "Datum" & vbTab & "Zeit" & vbTab & "Feuchte" & vbTab & "Temperatur", "[#D]",
                                     "01/02/2020" & vbTab & "10:00:00" & vbTab & "45.5" & vbTab & "21.25",
                                     "01/02/2020" & vbTab & "10:01:00" & vbTab & "46" & vbTab & "21.5"}, Text.Encoding.Default)
            Dim Opened = frmViewData2.OpenXLSCSVFile(Xls)
            Assert.True(frmViewData2.SaveToLOG(Opened.Data, Log).SaveOkay)

            Dim Again = frmViewData2.OpenBinaryFile(Log)
            Assert.True(Again.OpenOkay, Again.ErrorMsg)
            Dim Rows = Again.Data.Single.Data
            Assert.Equal({"Feuchte", "Temperatur"}, Again.Data.Single.UnitInfos.Select(Function(U) U.Name).ToArray)
            Assert.Equal({45.5F, 21.25F}, Rows(0).Values.Take(2).ToArray)
            Assert.Equal({46.0F, 21.5F}, Rows(1).Values.Take(2).ToArray)
            Assert.Equal(2, Rows.Count)
        Finally
            File.Delete(Xls) : File.Delete(Log)
        End Try
    End Sub

    ''' <summary>
    ''' Two logs that the viewer saves as one XLS (SaveToXLS, "[#T1]" to "[#/T2]") open again as
    ''' two logs, the second with its row.
    ''' </summary>
    <Fact>
    Public Sub TwoLogsSavedAsOneXlsOpenAgainAsTwo()
        LoadSettings()
        Dim Xls As String = Path.Combine(Path.GetTempPath(), "OpenFileTests_one.xls")
        Dim Both As String = Path.Combine(Path.GetTempPath(), "OpenFileTests_two.xls")
        Try
            File.WriteAllLines(Xls, {"[#I]Test unit", "[#1]", "Feuchte = %rh", "Alarm low = -.-", "Alarm high = -.-", "[#H]",
                                     "Datum" & vbTab & "Zeit" & vbTab & "Feuchte", "[#D]",
                                     "01/02/2020" & vbTab & "10:00:00" & vbTab & "45.5"}, Text.Encoding.Default)
            Dim Logs As New List(Of frmViewData2.LogFile) From {frmViewData2.OpenXLSCSVFile(Xls).Data.Single, frmViewData2.OpenXLSCSVFile(Xls).Data.Single}
            Assert.True(frmViewData2.SaveToXLS(Logs, Both).SaveOkay)

            Dim Again = frmViewData2.OpenXLSCSVFile(Both)
            Assert.True(Again.OpenOkay, Again.ErrorMsg)
            Assert.Equal(2, Again.Data.Count)
            Assert.Equal(45.5F, Again.Data(1).Data.Single.Values(0))
        Finally
            File.Delete(Xls) : File.Delete(Both)
        End Try
    End Sub

    ''' <summary>
    ''' Speichern unter onto a read-only XLS (overwrite confirmed) writes nothing, so the log opened
    ''' in the viewer keeps its own file and tab name.
    ''' </summary>
    <Fact>
    Public Sub SaveAsOntoAReadOnlyFileKeepsTheLogsOwnFile()
        LoadSettings()
        Dim Xls As String = Path.Combine(Path.GetTempPath(), "OpenFileTests_saveas.xls")
        Dim Target As String = Path.Combine(Path.GetTempPath(), "OpenFileTests_readonly.xls")
        Dim Saved As Alarm.AlarmSettings = Var.INI.AlarmSettings
        ' as the program's start sets them when HW4_AlarmSettings.xml is missing
        If Saved Is Nothing Then Var.INI.AlarmSettings = Alarm.CreateDefaultAlarmSettings()
        Try
            File.WriteAllLines(Xls, {"[#I]Test unit", "[#1]", "Feuchte = %rh", "Alarm low = -.-", "Alarm high = -.-", "[#H]",
                                     "Datum" & vbTab & "Zeit" & vbTab & "Feuchte", "[#D]",
                                     "01/02/2020" & vbTab & "10:00:00" & vbTab & "45.5"}, Text.Encoding.Default)
            File.WriteAllText(Target, "") : File.SetAttributes(Target, FileAttributes.ReadOnly)
            Using Viewer As New frmViewData2
                Viewer.Show()
                Viewer.LoadFiles(Xls)
                Dim Dialog As Timer = FillFileDialog(Target), Boxes As Timer = CloseMessageBoxes(Press:="OK")
                Try
                    GetType(frmViewData2).GetMethod("SpeichernUnternToolStripMenuItem_Click", F).Invoke(Viewer, {Nothing, EventArgs.Empty})
                Finally
                    Dialog.Stop() : Boxes.Stop()
                End Try
                Dim Logs = CType(GetType(frmViewData2).GetField("TabPagesLogFileDict", F).GetValue(Viewer), Dictionary(Of TabPage, frmViewData2.LogFile))
                Assert.Equal(Xls, Logs.Values.Single.FullPath)
                Assert.Equal("OpenFileTests_saveas.xls", Logs.Keys.Single.Text.Trim)
            End Using
        Finally
            Var.INI.AlarmSettings = Saved
            File.Delete(Xls)
            If File.Exists(Target) Then File.SetAttributes(Target, FileAttributes.Normal) : File.Delete(Target)
        End Try
    End Sub

    ''' <summary>
    ''' The table viewer (frmViewData) on an XLS of two tables: the first channel block has three
    ''' limit levels (low upper limit 50), the second only its high level, unset. A value of 60 is
    ''' coloured in the first table only.
    ''' </summary>
    <Fact>
    Public Sub LaterTableIsColouredByItsOwnLimitLevels()
        LoadSettings()
        Dim Xls As String = Path.Combine(Path.GetTempPath(), "OpenFileTests_levels.xls")
        Dim Row As String = "01/02/2020" & vbTab & "10:00:00" & vbTab & "60"
        Dim Boxes As Timer = CloseMessageBoxes()
        Dim Saved As Alarm.AlarmSettings = Var.INI.AlarmSettings
        ' as the program's start sets them when HW4_AlarmSettings.xml is missing
        If Saved Is Nothing Then Var.INI.AlarmSettings = Alarm.CreateDefaultAlarmSettings()
        Try
            File.WriteAllLines(Xls, {"[#T1]", "One", "[#1]", "Feuchte = %rh", "Alarm low = -.-", "Alarm high = -.-", "Alarm low = -.-",
                                     "Alarm high = -.-", "Alarm low = -.-", "Alarm high = 50", "[#D]", Row, "[#/T1]", "",
                                     "[#T2]", "Two", "[#1]", "Feuchte = %rh", "Alarm low = -.-", "Alarm high = -.-", "[#D]", Row, "[#/T2]"}, Text.Encoding.Default)
            Using Viewer As New frmViewData(Xls, frmViewData.eFileType.TextFile)
                Dim Tables = CType(GetType(frmViewData).GetField("lwDataTables", F).GetValue(Viewer), ListView())
                Dim Low As Drawing.Color = Drawing.Color.FromArgb(Var.INI.AlarmSettings.LowPriorityColor)
                Assert.Equal(Low, Tables(0).Items(0).SubItems(3).BackColor)
                Assert.NotEqual(Low, Tables(1).Items(0).SubItems(3).BackColor)
            End Using
        Finally
            Boxes.Stop()
            Var.INI.AlarmSettings = Saved
            File.Delete(Xls)
        End Try
    End Sub

    ''' <summary>
    ''' The table viewer (frmViewData) on an XLS of eleven tables, as it saves them ("[#T1]" to
    ''' "[#/T11]"): each table gets its own tab with its own title and row, tables 10 and 11 too.
    ''' </summary>
    <Fact>
    Public Sub TablesTenAndElevenGetTheirOwnTabs()
        LoadSettings()
        Dim Xls As String = Path.Combine(Path.GetTempPath(), "OpenFileTests_eleven.xls")
        Dim Boxes As Timer = CloseMessageBoxes()
        Dim Saved As Alarm.AlarmSettings = Var.INI.AlarmSettings
        ' as the program's start sets them when HW4_AlarmSettings.xml is missing
        If Saved Is Nothing Then Var.INI.AlarmSettings = Alarm.CreateDefaultAlarmSettings()
        Try
            Dim Lines As New List(Of String)
            For t As Integer = 1 To 11
                Lines.AddRange({"[#T" & t & "]", "Table " & t, "[#1]", "Feuchte = %rh", "Alarm low = -.-", "Alarm high = -.-", "[#D]",
                                "01/02/2020" & vbTab & "10:00:00" & vbTab & t & ".5", "[#/T" & t & "]", ""})
            Next
            File.WriteAllLines(Xls, Lines, Text.Encoding.Default)
            Using Viewer As New frmViewData(Xls, frmViewData.eFileType.TextFile)
                Dim Tabs = CType(GetType(frmViewData).GetField("TabPages", F).GetValue(Viewer), TabPage())
                Dim Tables = CType(GetType(frmViewData).GetField("lwDataTables", F).GetValue(Viewer), ListView())
                Assert.Equal(Enumerable.Range(1, 11).Select(Function(t) "Table " & t), Tabs.Select(Function(p) p.Text))
                Assert.Equal(Enumerable.Range(1, 11).Select(Function(t) t & ".5"), Tables.Select(Function(l) l.Items.Cast(Of ListViewItem).Single.SubItems(3).Text))
            End Using
        Finally
            Boxes.Stop()
            Var.INI.AlarmSettings = Saved
            File.Delete(Xls)
        End Try
    End Sub

End Class

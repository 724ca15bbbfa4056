Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>
''' The AZHL logger (unit ID "a", IxlaVia's HL1 protocol) against its kind of the instrument
''' stand-in (stubs/DeviceStub, AzhlInstrument) started in-process on a free loopback port: the IP
''' search enters it, its settings dialog writes and reads back, its log dialog downloads the log.
''' </summary>
Public Class AzhlTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Sub Click(ByVal Target As Control)
        GetType(Control).GetMethod("OnClick", Flags).Invoke(Target, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Geräte > IP Adresse durchsuchen (frmMain.SearchIPAddress, the main form made without its
    ''' constructor as CmdTests does): the search finds the AZHL after the binary and IxlaVia reads
    ''' time out, enters it over Ethernet with its values as an AZHL probe, and its tree node leads
    ''' to the quick configuration and the three AZHL dialogs.
    ''' </summary>
    <Fact>
    Public Sub IPSearchEntersTheAzhl()
        LoadSettings()
        Dim Stub As New DeviceStub.Server(New DeviceStub.AzhlInstrument())
        Stub.Start(0)
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, ReadOnlyMode As Boolean = Var.INI.ReadOnlyMode
        Dim Main As Form = Nothing
        Try
            Var.INI.ReadOnlyMode = True ' no HW4.INI is written
            IniFile.StrUnit = New DeviceSettings() {New DeviceSettings}
            Var.StrMyUnitDB = New Var.StrUnitDB(0) {}
            Main = NewMain()
            Dim MainType As Type = Main.GetType
            MainType.GetMethod("SearchIPAddress", Flags).Invoke(Main, {"127.0.0.1:" & Stub.Port})

            Dim Unit As DeviceSettings = IniFile.StrUnit(1)
            Assert.Equal({"a", "0", "0061234575"}, {Unit.sUnitID, Unit.sUnitType, Unit.sUnitSerialNumber})
            Assert.Equal(CInt(Protocol.eINTERFACE.ETHERNET), Unit.iUnitInterface)
            Assert.Equal(Command.eProbeType.AZHL, Var.StrMyUnitDB(1).MyData.Probe(0).Type)
            Assert.InRange(Var.StrMyUnitDB(1).MyData.Probe(0).Value1, 30.0F, 70.0F)
            Dim Tree As TreeView = DirectCast(MainType.GetProperty("trvMenu", Flags).GetValue(Main, Nothing), TreeView)
            Dim Node As TreeNode = Assert.Single(Tree.Nodes.Cast(Of TreeNode))
            Assert.Equal({"HW4.frmFastConfLogger", "HW4.frmAZHL", "HW4.frmAZHLLog", "HW4.frmAdjustAZHL"},
                         Node.Nodes.Cast(Of TreeNode).Select(Function(n) CType(n.Tag, Var.MyNewChild).FormTypeName).ToArray)
        Finally
            Main?.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            Var.INI.ReadOnlyMode = ReadOnlyMode
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' Unit 1 on the stand-in's port as the IP search enters it (with the alarm settings the
    ''' monitoring reads for it), its dialog made and read as frmMain does on a click on the
    ''' dialog's node, shown; then Job.
    ''' </summary>
    Private Shared Sub WithDialog(ByVal DialogName As String, ByVal Job As Action(Of MyBaseForm, Integer))
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, OldMem As Integer = Var.StrTrv_.iMem
        Dim Protocols() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen}
        Dim Stub As New DeviceStub.Server(New DeviceStub.AzhlInstrument())
        Stub.Start(0)
        Dim Dlg As MyBaseForm = Nothing
        Try
            SetUnit("127.0.0.1:" & Stub.Port, "a", 0, "0061234575", "0")
            ReDim Var.StrMyUnitDB(1).AlarmSettings(0)
            Var.StrTrv_.iMem = 1
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            Dlg = CType(GetType(MyBaseForm).Assembly.CreateInstance("HW4." & DialogName), MyBaseForm)
            AwaitRead(Dlg)
            Dlg.Show()
            Application.DoEvents()
            Job(Dlg, Stub.Port)
        Finally
            If Dlg IsNot Nothing AndAlso Not Dlg.IsDisposed Then Dlg.Close() : Dlg.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db : Var.StrTrv_.iMem = OldMem
            IniFile.StrHW4Set.bNewUnitProcoll = Protocols(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Protocols(1)
        End Try
    End Sub

    ''' <summary>
    ''' frmAZHL shows the unit's description and alarm limits; a new humidity limit and description
    ''' go out with Übernehmen, the unit's next read brings them back and the unit's name follows.
    ''' </summary>
    <Fact>
    Public Sub SettingsDialogWritesAndReadsBack()
        WithDialog("frmAZHL",
            Sub(Dlg, Port)
                Assert.Equal("Stand-in", C(Of TextBox)(Dlg, "tbDescription").Text.Trim)
                Dim High As TextBox = C(Of TextBox)(Dlg, "tbHumiHigh")
                Assert.Equal("80", High.Text)
                High.Text = "75.5"
                High.DataBindings("Text").WriteValue() ' what leaving the box does
                C(Of TextBox)(Dlg, "tbDescription").Text = "Lager 3"
                C(Of TextBox)(Dlg, "tbDescription").DataBindings("Text").WriteValue()
                Click(C(Of Button)(Dlg, "btAdopt"))

                Dim Again As New IxlaVia.HL1.HL1DeviceProperties
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, New IxlaVia.HL1.HL1Device(IxlaVia.Communication.ePortType.TCP, "127.0.0.1:" & Port).Read(Again))
                Assert.Equal(75.5F, Again.Alarm1Hi)
                Assert.Equal("Lager 3", Again.Description.Trim)
                Assert.Equal("Lager 3", IniFile.StrUnit(1).sUnitsName.Trim)
            End Sub)
    End Sub

    ''' <summary>
    ''' frmAZHL on a unit that was write-protected (password "secret") after its settings were saved
    ''' to a file: the file opened from Datei > Öffnen and adopted asks for the unit's password;
    ''' cancelled, nothing is written and the unit keeps its protection, password and description.
    ''' </summary>
    <Fact>
    Public Sub SettingsDialogAsksTheUnitsPasswordForAnOpenedFile()
        WithDialog("frmAZHL",
            Sub(Dlg, Port)
                Dim Unit As New IxlaVia.HL1.HL1Device(IxlaVia.Communication.ePortType.TCP, "127.0.0.1:" & Port)
                Dim Props As New IxlaVia.HL1.HL1DeviceProperties
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Unit.Read(Props))
                Dim FileName As String = Path.Combine(Path.GetTempPath, "hw4-azhl-" & Guid.NewGuid.ToString("N") & ".DAT")
                Props.Description = "From file"
                IxlaVia.DeviceBase.SaveToXML(FileName, Props)
                Props.Description = "Stand-in" : Props.DeviceProtectionEnabled = True : Props.DeviceProtectionPassword = "secret"
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Unit.Write(Props))
                Dlg.DoRetry()
                AwaitRead(Dlg)
                FillFileDialog(FileName)
                Dlg.GetType.GetMethod("tsmOpen_Click", Flags).Invoke(Dlg, {Nothing, EventArgs.Empty})
                File.Delete(FileName)
                Dim Asked As Boolean = False
                Dim Cancel As New Timer With {.Interval = 300}
                AddHandler Cancel.Tick, Sub()
                                            For Each Box As ProtectionInputBox In Application.OpenForms.OfType(Of ProtectionInputBox).ToArray
                                                Asked = True : Box.DialogResult = DialogResult.Cancel
                                            Next
                                        End Sub
                Cancel.Start()
                Click(C(Of Button)(Dlg, "btAdopt"))
                Cancel.Stop()
                Assert.True(Asked)
                Dim Again As New IxlaVia.HL1.HL1DeviceProperties
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Unit.Read(Again))
                Assert.True(Again.DeviceProtectionEnabled)
                Assert.Equal("secret", Again.DeviceProtectionPassword.Trim)
                Assert.Equal("Stand-in", Again.Description.Trim)
            End Sub)
    End Sub

    ''' <summary>
    ''' frmAZHLLog: Stopp ends the running log, the download (its worker, as the button starts it
    ''' after the file dialog) writes the log's records in °C, as the unit's own log holds them.
    ''' </summary>
    <Fact>
    Public Sub LogDialogDownloadsTheRecords()
        WithDialog("frmAZHLLog",
            Sub(Dlg, Port)
                Click(C(Of Button)(Dlg, "btStopLog"))
                Dim Log As New IxlaVia.HL1.HL1DeviceLogFile
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, New IxlaVia.HL1.HL1Device(IxlaVia.Communication.ePortType.TCP, "127.0.0.1:" & Port).ReadLogFile(Log))
                Assert.InRange(Log.Entries.Count, 120, 125)

                Dim File As String = Path.Combine(Path.GetTempPath(), "azhl_" & Guid.NewGuid().ToString("N") & ".xls")
                Dim Viewed As frmViewData2.LogFile = Downloaded(Dlg, File)
                Assert.Equal(Log.Entries.Count, Viewed.Data.Count)
                Dim Last As IxlaVia.HL1.HL1DeviceLogFile.LogFileEntry = Log.Entries.Last
                Assert.Equal(Last.TimeStamp, Viewed.Data.Last.TimeStamp)
                Assert.Equal(Last.Humidity, Viewed.Data.Last.Values(0), 0.06)
                Assert.Equal(Last.Temperature, Viewed.Data.Last.Values(1), 0.006)
                Assert.InRange(Viewed.Data.Last.Values(1), 18.0F, 26.0F)
                IO.File.SetAttributes(File, FileAttributes.Normal)
                IO.File.Delete(File)
            End Sub)
    End Sub

    ''' <summary>
    ''' frmMain's Download Manager on a stand-in of the given AZHL, as the unit list holds it, saving
    ''' to a folder of its own without PDF; the units and the folder are removed afterwards.
    ''' </summary>
    Private Shared Sub WithDownloadManager(ByVal Instrument As DeviceStub.AzhlInstrument, ByVal Body As Action(Of frmDownloadManager, frmDownloadManager.DownloadManagerSelectItem, DeviceStub.Server, String))
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Stub As New DeviceStub.Server(Instrument)
        Stub.Start(0)
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "azhl_dm_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Dim MainRef As FieldInfo = GetType(IniFile).Assembly.GetType("HW4.frmMain").GetField("MainFormRef", BindingFlags.Static Or BindingFlags.NonPublic)
        Dim Main As Form = NewMain()
        Dim Window As IntPtr = Main.Handle ' the window that the results are opened on
        MainRef.SetValue(Nothing, Main)
        Dim Before As Form() = Application.OpenForms.Cast(Of Form).ToArray
        Try
            SetUnit("127.0.0.1:" & Stub.Port, "a", 0, "0061234575", "0")
            Dim Dm As New frmDownloadManager
            Dm.Show()
            C(Of TextBox)(Dm, "tbDownloadPath").Text = Folder
            C(Of CheckBox)(Dm, "cbCreatePDF").Checked = False
            Dim Item = DirectCast(Assert.Single(C(Of DataGridView)(Dm, "dgvDevSel").Rows.Cast(Of DataGridViewRow)).DataBoundItem, frmDownloadManager.DownloadManagerSelectItem)
            Body(Dm, Item, Stub, Folder)
        Finally
            For Each F As Form In Application.OpenForms.Cast(Of Form).Except(Before).ToArray
                F.Dispose()
            Next
            MainRef.SetValue(Nothing, Nothing)
            Main.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
            For Each Name As String In Directory.GetFiles(Folder)
                File.SetAttributes(Name, FileAttributes.Normal)
            Next
            Directory.Delete(Folder, True)
        End Try
    End Sub

    ''' <summary>Checks the unit's row as a click on its box does, starts the batch and waits until it has ended.</summary>
    Private Shared Sub RunBatch(ByVal Dm As frmDownloadManager, ByVal Item As frmDownloadManager.DownloadManagerSelectItem)
        Item.Selected = True
        Click(C(Of Button)(Dm, "btStartDl"))
        Dim Until As Date = Date.Now.AddSeconds(60)
        Do Until Dm.Enabled OrElse Date.Now > Until
            Threading.Thread.Sleep(20)
            Application.DoEvents()
        Loop
        Assert.True(Dm.Enabled)
    End Sub

    ''' <summary>
    ''' frmMain's Download Manager downloads the AZHL and unchecks it; checked again while the unit
    ''' no longer answers, the next batch fails and leaves it checked for another try.
    ''' </summary>
    <Fact>
    Public Sub DownloadManagerKeepsALoggerThatFailsInTheNextBatchChecked()
        WithDownloadManager(New DeviceStub.AzhlInstrument(),
            Sub(Dm, Item, Stub, Folder)
                For Batch As Integer = 1 To 2
                    If Batch = 2 Then Stub.Stop()
                    RunBatch(Dm, Item)
                    Assert.Equal(Batch = 2, Item.Selected)
                Next
            End Sub)
    End Sub

    ''' <summary>An AZHL that leaves one command unanswered, as a unit on a disturbed line does.</summary>
    Private Class Unanswering
        Inherits DeviceStub.AzhlInstrument
        Private ReadOnly Command As String

        Public Sub New(ByVal Command As String)
            Me.Command = Command
        End Sub

        Public Overrides Function Answer(ByVal Frame As String) As String
            If Frame.StartsWith("{A00" & Command) Then Return Nothing
            Return MyBase.Answer(Frame)
        End Function
    End Class

    ''' <summary>
    ''' The Download Manager with delete and restart on the logging AZHL, which leaves the log's read
    ''' (HRD) or its clearing (CLR) unanswered, or answers all while its file can't be written in the
    ''' folder (SAVE: the file's name is taken by a folder): the unit's row shows the failure instead
    ''' of done, and the unit is logging again afterwards.
    ''' </summary>
    <Theory>
    <InlineData("HRD")>
    <InlineData("CLR")>
    <InlineData("SAVE")>
    Public Sub DownloadManagerShowsAFailedReadOrClearAndLeavesTheLoggerLogging(ByVal Unanswered As String)
        WithDownloadManager(New Unanswering(Unanswered),
            Sub(Dm, Item, Stub, Folder)
                If Unanswered = "SAVE" Then Directory.CreateDirectory(Path.Combine(Folder, "0061234575_Test unit.xls"))
                C(Of CheckBox)(Dm, "cbDelAfter").Checked = True
                C(Of CheckBox)(Dm, "cbRestartAfter").Checked = True
                RunBatch(Dm, Item)
                Assert.Equal(If(Unanswered = "SAVE", "Saving file failed", Var.INI.ReadLanguageFile("[form.frmDownloadManager]", "000300").Trim), Item.Status)
                Dim Log As New IxlaVia.HL1.HL1DeviceLogConfig
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, New IxlaVia.HL1.HL1Device(IxlaVia.Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port).Read(Log))
                Assert.True(Log.LoggingEnabled)
            End Sub)
    End Sub

End Class

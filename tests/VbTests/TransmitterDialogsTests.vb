Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>
''' The settings dialogs of the PF4, AWD, CRP, CRP1 and AwTherm units and of the CRP's probe as
''' frmMain opens them (New frmX(unit), waiting for CommunicationStatus, then shown), against the instrument stand-in
''' (stubs/DeviceStub, kinds pf4, awd, crp, crp1, awtherm) started in-process on a free loopback
''' port, with unit 1 entered as the IP search enters it: each dialog reads the unit, one setting
''' is changed and written through the dialog, and a new read of the unit brings it back.
''' </summary>
Public Class TransmitterDialogsTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Sub Click(ByVal F As Control, ByVal Name As String)
        GetType(Button).GetMethod("OnClick", Flags).Invoke(C(Of Button)(F, Name), {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs Job on the dialog that Open makes for unit 1, entered as the IP search enters a unit of
    ''' the stand-in's kind (Ethernet, the address, ID, type and serial number it answers with); the
    ''' dialog has read the unit. Settings and units are restored afterwards.
    ''' </summary>
    Private Shared Sub WithDialog(ByVal Device As DeviceStub.Instrument, ByVal Open As Func(Of MyBaseForm), ByVal Job As Action(Of MyBaseForm, String))
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Protocols() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen}
        Dim Stub As New DeviceStub.Server(Device)
        Stub.Start(0)
        Dim Dlg As MyBaseForm = Nothing
        Try
            Dim Unit As DeviceSettings = SetUnit("127.0.0.1:" & Stub.Port, Device.ID, CByte(Device.Address), Device.SerialNumber, CStr(Device.Type), "57600")
            ReDim Var.StrMyUnitDB(1).MyData.Probe(8)
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            ' frmMain waits while the dialog reads and shows it; a dialog whose reader has not
            ' marked itself busy yet (Unused) is shown at once and reads while shown.
            Dlg = Open()
            Dim Until As Date = Date.Now.AddSeconds(20)
            Do While Dlg.CommunicationStatus = MyBaseForm.eStatus.InProgress AndAlso Date.Now < Until
                Application.DoEvents()
            Loop
            Dlg.Show()
            Do While Dlg.CommunicationStatus <> MyBaseForm.eStatus.Success AndAlso Dlg.CommunicationStatus <> MyBaseForm.eStatus.Failed AndAlso Date.Now < Until
                Application.DoEvents()
            Loop
            Assert.Equal(MyBaseForm.eStatus.Success, Dlg.CommunicationStatus)
            Application.DoEvents()
            Job(Dlg, Unit.sUnitInterfaceAdr)
        Finally
            If Dlg IsNot Nothing AndAlso Not Dlg.IsDisposed Then Dlg.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db : IniFile.StrHW4Set.bNewUnitProcoll = Protocols(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Protocols(1)
        End Try
    End Sub

    ''' <summary>frmPF4: the description read, edited and adopted; the PF4's settings block holds it.</summary>
    <Fact>
    Public Sub PF4DialogWritesTheDescription()
        WithDialog(New DeviceStub.Transmitter("pf4"), Function() New frmPF4(1),
            Sub(Dlg, Address)
                Dim Description As TextBox = C(Of TextBox)(Dlg, "txtDeviceDescription")
                Assert.Equal("Stand-in", Description.Text.Trim)
                Description.Text = "Room 12"
                Description.DataBindings("Text").WriteValue()
                Click(Dlg, "btAdopt")
                Dim Again As New IxlaVia.PF4(IxlaVia.Communication.ePortType.TCP, Address, "E"c, 0, False)
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Again.Read(Again.Properties))
                Assert.Equal("Room 12", Again.Properties.Description)
                Assert.Equal("Room 12", IniFile.StrUnit(1).sUnitsName.Trim)
            End Sub)
    End Sub

    ''' <summary>frmPF4's Datei > Speichern unter: the relay alarm source chosen on the relay page is in the file.</summary>
    <Fact>
    Public Sub PF4SaveAsHoldsTheChosenRelaySource()
        WithDialog(New DeviceStub.Transmitter("pf4"), Function() New frmPF4(1),
            Sub(Dlg, Address)
                Dim FileName As String = Path.Combine(Path.GetTempPath, "hw4-pf4-" & Guid.NewGuid.ToString("N") & ".DAT")
                C(Of ComboBox)(Dlg, "cbAlarmSource").SelectedValue = IxlaVia.PF4.DeviceProperties.eDataSelect.PT100
                FillFileDialog(FileName)
                Dlg.GetType.GetMethod("tsmSaveAs_Click", Flags).Invoke(Dlg, {Nothing, EventArgs.Empty})
                Dim Saved As New IxlaVia.PF4.DeviceProperties
                Assert.True(IxlaVia.DeviceBase.LoadFromXML(FileName, Saved))
                File.Delete(FileName)
                Assert.True(Saved.RelaisOnPT100Alarm)
            End Sub)
    End Sub

    ''' <summary>frmAWD: the description read, edited and adopted; the AWD's settings hold it.</summary>
    <Fact>
    Public Sub AWDDialogWritesTheDescription()
        WithDialog(New DeviceStub.Transmitter("awd"), Function() New frmAWD(1),
            Sub(Dlg, Address)
                Dim Description As TextBox = C(Of TextBox)(Dlg, "txtDeviceDescription")
                Assert.Equal("Stand-in", Description.Text.Trim)
                Description.Text = "Room 12"
                Description.DataBindings("Text").WriteValue()
                Click(Dlg, "btAdopt")
                Dim Again As New IxlaVia.AWD(IxlaVia.Communication.ePortType.TCP, Address, "d"c, 0, False)
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Again.Read(Again.Properties))
                Assert.Equal("Room 12", Again.Properties.Description)
            End Sub)
    End Sub

    ''' <summary>
    ''' frmCRP: the valves' zero adjustment every 2 days, set to 3 and adopted (in minutes on the
    ''' unit); the written temperature alarm, on while the calculated one is off, is the unit's
    ''' temperature alarm for the monitoring.
    ''' </summary>
    <Fact>
    Public Sub CRPDialogWritesTheZeroAdjustmentInterval()
        WithDialog(New DeviceStub.Transmitter("crp"), Function() New frmCRP(1),
            Sub(Dlg, Address)
                Dim Days As TextBox = C(Of TextBox)(Dlg, "tbValveZeroRepeat")
                Assert.Equal("2", Days.Text)
                Days.Text = "3"
                Dim Written As IxlaVia.CRP.DeviceProperties = DirectCast(GetType(frmCRP).GetField("_DeviceProps", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Dlg), IxlaVia.CRP.DeviceProperties)
                Written.AlarmTempEnable = True : Written.AlarmCalcEnable = False
                Click(Dlg, "btAdopt")
                Dim Device As New IxlaVia.CRP(IxlaVia.Communication.ePortType.TCP, Address, "C"c, 0, False)
                Dim Props As New IxlaVia.CRP.DeviceProperties
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(Props))
                Assert.Equal(3UI * 24 * 60, Props.ValvesZeroAdjustRepeatTime)
                Assert.True(Var.StrMyUnitDB(1).AlarmSettings(1).Enable2)
                Assert.False(Var.StrMyUnitDB(1).AlarmSettings(1).Enable3)
            End Sub)
    End Sub

    ''' <summary>
    ''' frmCRP's firmware update from a .hex file that ends before its end record, which the unit's
    ''' update refuses: the dialog reports the update failed and stamps no update date on the unit.
    ''' </summary>
    <Fact>
    Public Sub CRPFirmwareUpdateOfACutOffFileFails()
        ' a user who may write to units, for whom the dialog offers the update
        Dim Rights As String = Var.sUserright
        Var.sUserright = "0100010000"
        Try
            WithDialog(New DeviceStub.Transmitter("crp"), Function() New frmCRP(1),
                Sub(Dlg, Address)
                    Dim Folder As String = Path.Combine(Path.GetTempPath, "hw4-crp-" & Guid.NewGuid.ToString("N"))
                    Directory.CreateDirectory(Folder)
                    Dim FileName As String = Path.Combine(Folder, "CRP_V2.hex")
                    File.WriteAllText(FileName, ":10000000000102030405060708090A0B0C0D0E0F78" & vbCrLf)
                    Dim Yes As Timer = CloseMessageBoxes(Press:="Yes")
                    FillFileDialog(FileName)
                    Try
                        CType(GetType(frmCRP).GetProperty("FirmwareUpdateToolStripMenuItem", Flags).GetValue(Dlg), ToolStripMenuItem).PerformClick()
                    Finally
                        Yes.Stop()
                        Directory.Delete(Folder, True)
                    End Try

                    Assert.Equal("Update fehlerhaft", CType(GetType(frmCRP).GetProperty("tslblStatus", Flags).GetValue(Dlg), ToolStripStatusLabel).Text)
                    Dim Device As New IxlaVia.CRP(IxlaVia.Communication.ePortType.TCP, Address, "C"c, 0, False)
                    Dim FDA As New IxlaVia.CRP.DeviceFDAInfo
                    Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(FDA))
                    Assert.NotEqual(Date.Today, FDA.UpdateDate.Date)
                End Sub)
        Finally
            Var.sUserright = Rights
        End Try
    End Sub

    ''' <summary>frmCRP1: the display contrast moved from 50 to 40 and adopted.</summary>
    <Fact>
    Public Sub CRP1DialogWritesTheDisplayContrast()
        WithDialog(New DeviceStub.Transmitter("crp1"), Function() New frmCRP1(1),
            Sub(Dlg, Address)
                Dim Contrast As TrackBar = C(Of TrackBar)(Dlg, "tbDispContrast")
                Assert.Equal(50, Contrast.Value)
                Contrast.Value = 40
                Contrast.DataBindings("Value").WriteValue()
                Click(Dlg, "btAdopt")
                Dim Device As New IxlaVia.C1RP(IxlaVia.Communication.ePortType.TCP, Address, "c"c, 0, False)
                Dim Props As New IxlaVia.C1RP.DeviceProperties
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(Props))
                Assert.Equal(CByte(40), Props.DisplayContrast)
            End Sub)
    End Sub

    ''' <summary>
    ''' frmCRP1 on a write-protected unit (password "secret"): a settings file opened from Datei >
    ''' Öffnen and adopted asks for the unit's password; cancelled, nothing is written and the unit
    ''' keeps its protection, password and description.
    ''' </summary>
    <Fact>
    Public Sub CRP1DialogAsksTheUnitsPasswordForAnOpenedFile()
        Dim FileName As String = Path.Combine(Path.GetTempPath, "hw4-crp1-" & Guid.NewGuid.ToString("N") & ".DAT")
        IxlaVia.DeviceBase.SaveToXML(FileName, New IxlaVia.C1RP.DeviceProperties With {.Description = "From file"})
        WithDialog(New DeviceStub.Transmitter("crp1"),
            Function()
                Dim Unit As New IxlaVia.C1RP(IxlaVia.Communication.ePortType.TCP, IniFile.StrUnit(1).sUnitInterfaceAdr, "c"c, 0, False)
                Dim Props As New IxlaVia.C1RP.DeviceProperties
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Unit.Read(Props))
                Props.Protection = True : Props.Password = "secret"
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Unit.Write(Props))
                Return New frmCRP1(1)
            End Function,
            Sub(Dlg, Address)
                FillFileDialog(FileName)
                Dlg.GetType.GetMethod("ÖffnenToolStripMenuItem_Click", Flags).Invoke(Dlg, {Nothing, EventArgs.Empty})
                File.Delete(FileName)
                Dim Asked As Boolean = False
                Dim Cancel As New Timer With {.Interval = 300}
                AddHandler Cancel.Tick, Sub()
                                            For Each Box As ProtectionInputBox In Application.OpenForms.OfType(Of ProtectionInputBox).ToArray
                                                Asked = True : Box.DialogResult = DialogResult.Cancel
                                            Next
                                        End Sub
                Cancel.Start()
                Click(Dlg, "btAdopt")
                Cancel.Stop()
                Assert.True(Asked)
                Dim Device As New IxlaVia.C1RP(IxlaVia.Communication.ePortType.TCP, Address, "c"c, 0, False)
                Dim Props As New IxlaVia.C1RP.DeviceProperties
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(Props))
                Assert.True(Props.Protection)
                Assert.Equal("secret", Props.Password)
                Assert.Equal("Stand-in", Props.Description.Trim)
            End Sub)
    End Sub

    ''' <summary>
    ''' frmRoPcb on the probe node of a CRP (probe 2, as frmMain selects it) talks to the CRP's
    ''' HygroClip through the unit (HCC): it shows the probe's serial number, not the unit's, and
    ''' an adopted description goes to the probe, where a new read through the CRP finds it.
    ''' </summary>
    <Fact>
    Public Sub CRPProbeSettingsGoThroughTheUnit()
        MyBaseForm.SelectedProbeNumber = 1
        Try
            WithDialog(New DeviceStub.Transmitter("crp"), Function() New frmRoPcb(1),
                Sub(Dlg, Address)
                    Assert.Equal("0061234567", C(Of Label)(Dlg, "lblDeviceSerialData").Text)
                    Dim Description As TextBox = C(Of TextBox)(Dlg, "txtDeviceDescription")
                    Description.Text = "Room 12"
                    Description.DataBindings("Text").WriteValue()
                    Click(Dlg, "btAdopt")
                    Dim Probe As New IxlaVia.HygroClip(IxlaVia.Communication.ePortType.TCP, Address, "C"c, 0, False) With {.CommViaHCC = True, .HCCProbeNumber = 1}
                    Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.Properties))
                    Assert.Equal("Room 12", Probe.Properties.Description.Trim)
                End Sub)
        Finally
            MyBaseForm.SelectedProbeNumber = 0
        End Try
    End Sub

    ''' <summary>
    ''' frmAwTherm on a unit that the IP search entered (its port type from the unit's own
    ''' interface, not the master's): the set-point read, a new one set, and the AwTherm's settings
    ''' read again give it.
    ''' </summary>
    <Fact>
    Public Sub AwThermDialogSetsTheSetpoint()
        WithDialog(New DeviceStub.AwThermInstrument(), Function() New frmAwTherm(1),
            Sub(Dlg, Address)
                Dim Setpoint As TextBox = C(Of TextBox)(Dlg, "tbSetpoint")
                Assert.Equal(25.0, Double.Parse(Setpoint.Text))
                Setpoint.Text = "30"
                Click(Dlg, "btSetSetpoint")
                Dim Device As New IxlaVia.AwTherm.AwTherm(IxlaVia.Communication.ePortType.TCP, Address)
                Dim Info As New IxlaVia.AwTherm.AwThermInfo
                Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(Info))
                Assert.Equal(30.0F, Info.TempSetpoint)
            End Sub)
    End Sub

End Class

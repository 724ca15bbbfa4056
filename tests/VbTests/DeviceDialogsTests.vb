Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>
''' The device dialogs of 005 as frmMain opens them for unit 1, against the instrument stand-in
''' (stubs/DeviceStub) started in-process on a free loopback port.
''' </summary>
Public Class DeviceDialogsTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' frmAWD, read from an AWD with the humidity limits 0 and 100 %rh: its own Datei > Öffnen
    ''' loads a file with 5 and 85, and OK writes these to the unit.
    ''' </summary>
    <Fact>
    Public Sub AWDOpenThenOKWritesTheFilesLimits()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, Protocol As Boolean = IniFile.StrHW4Set.bNewUnitProcoll
        Dim Stub As New DeviceStub.Server(New DeviceStub.Transmitter("awd"))
        Stub.Start(0)
        Dim FileName As String = Path.Combine(Path.GetTempPath(), "DeviceDialogsTests_AWD.DAT")
        Dim Driver As New Timer With {.Interval = 200}
        Try
            Dim Address As String = SetUnit(Stub).sUnitInterfaceAdr
            IniFile.StrHW4Set.bNewUnitProcoll = False
            Dim Unit As New IxlaVia.AWD(IxlaVia.Communication.ePortType.TCP, Address, "d"c, 0, False)
            Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Unit.Read(Unit.Properties))
            Unit.Properties.Alarm1Low = 5 : Unit.Properties.Alarm1Hi = 85
            IxlaVia.DeviceBase.SaveToXML(FileName, Unit.Properties)
            Using Dlg As New frmAWD(1)
                Dim Until As Date = Date.Now.AddSeconds(20)
                Dlg.Show()
                Do While Dlg.CommunicationStatus <> MyBaseForm.eStatus.Success AndAlso Date.Now < Until
                    Application.DoEvents()
                Loop
                Assert.Equal("100", C(Of TextBox)(Dlg, "txtHumiHigh").Text)
                ' the open dialog, filled as a user fills it
                AddHandler Driver.Tick,
                    Sub()
                        For Each Shown As Form In Application.OpenForms.Cast(Of Form).ToArray
                            Dim Ok As Button = AllControls(Shown).OfType(Of Button).FirstOrDefault(Function(B) B.Text.Replace("&", "") = "Open")
                            If Ok Is Nothing Then Continue For
                            AllControls(Shown).OfType(Of ComboBox).First(Function(Cb) Cb.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                            Ok.PerformClick()
                        Next
                    End Sub
                Driver.Start()
                GetType(frmAWD).GetMethod("tsmOpen_Click", Flags).Invoke(Dlg, {Nothing, EventArgs.Empty})
                Driver.Stop()
                GetType(Button).GetMethod("OnClick", Flags).Invoke(C(Of Button)(Dlg, "btnOK"), {EventArgs.Empty})
            End Using
            Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Unit.Read(Unit.Properties))
            Assert.Equal({5.0F, 85.0F}, {Unit.Properties.Alarm1Low, Unit.Properties.Alarm1Hi})
        Finally
            Driver.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db : IniFile.StrHW4Set.bNewUnitProcoll = Protocol
            File.Delete(FileName)
        End Try
    End Sub

End Class

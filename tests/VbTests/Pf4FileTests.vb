Imports System.IO
Imports HW4

''' <summary>frmPF4 on a settings file, as frmMain's Datei > Öffnen opens it (New frmPF4(file)).</summary>
Public Class Pf4FileTests

    ''' <summary>
    ''' The file-mode dialog builds without an error, its probe page shows the HygroClip panel with the
    ''' probe element, and Speichern unter keeps the file's relay alarm source.
    ''' </summary>
    <Fact>
    Public Sub SavedSettingsOpenAndShowTheProbePage()
        LoadSettings()
        Dim FileName As String = Path.Combine(Path.GetTempPath(), "Pf4FileTests.DAT"), Again As String = FileName & ".DAT"
        Dim LogFile As String = Path.Combine(Var.AppDirectory, "HW4_Error.log")
        Dim LogBefore As String = If(File.Exists(LogFile), File.ReadAllText(LogFile), "")
        Try
            IxlaVia.DeviceBase.SaveToXML(FileName, New IxlaVia.PF4.DeviceProperties With {.RelaisOnTempAlarm = True})
            Using Dlg As New frmPF4(FileName)
                Dlg.Show()
                Dim Tree As TreeView = C(Of TreeView)(Dlg, "TreeView1")
                Tree.SelectedNode = Tree.Nodes.Find("pnlProbe", True).First
                Application.DoEvents()
                Assert.Equal("?", C(Of Label)(Dlg, "lblProbeVersionData").Text)
                Assert.True(C(Of Panel)(Dlg, "pnlProbeHC2").Visible AndAlso Not C(Of Panel)(Dlg, "pnlProbeAnalog").Visible)
                FillFileDialog(Again)
                Dlg.GetType.GetMethod("tsmSaveAs_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Dlg, {Nothing, EventArgs.Empty})
            End Using
            Assert.Contains("<RelaisOnTempAlarm>true<", File.ReadAllText(Again))
            Assert.Equal("", If(File.Exists(LogFile), File.ReadAllText(LogFile), "").Substring(LogBefore.Length))
        Finally
            File.Delete(FileName) : File.Delete(Again)
        End Try
    End Sub

    ''' <summary>
    ''' frmPF4 online: Datei > Öffnen of a file saved with another relay alarm source (PT100) than the
    ''' unit's (off) shows the file's source, and Speichern unter keeps it.
    ''' </summary>
    <Fact>
    Public Sub OpenedFileKeepsItsRelaySourceOnline()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim FileName As String = Path.Combine(Path.GetTempPath(), "Pf4FileTestsOnline.DAT"), Again As String = FileName & ".DAT"
        Dim Stub As New DeviceStub.Server(New DeviceStub.Transmitter("pf4"))
        Stub.Start(0)
        Try
            SetUnit(Stub)
            Using Dlg As New frmPF4(1)
                Dim Menu = Sub(Name As String, File As String)
                               FillFileDialog(File)
                               Dlg.GetType.GetMethod(Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Dlg, {Nothing, EventArgs.Empty})
                           End Sub
                AwaitRead(Dlg)
                Dlg.Show()
                Dim Source As ComboBox = C(Of ComboBox)(Dlg, "cbAlarmSource")
                Source.SelectedValue = IxlaVia.PF4.DeviceProperties.eDataSelect.PT100
                Menu("tsmSaveAs_Click", FileName)
                Source.SelectedValue = IxlaVia.PF4.DeviceProperties.eDataSelect.Unused
                Menu("tsmOpen_Click", FileName)
                Assert.Equal(IxlaVia.PF4.DeviceProperties.eDataSelect.PT100, CType(Source.SelectedValue, IxlaVia.PF4.DeviceProperties.eDataSelect))
                Menu("tsmSaveAs_Click", Again)
            End Using
            Assert.Contains("<RelaisOnPT100Alarm>true<", File.ReadAllText(Again))
        Finally
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
            File.Delete(FileName) : File.Delete(Again)
        End Try
    End Sub

End Class

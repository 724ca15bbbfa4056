Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>A logger download saved in the LOG format opens in the log viewer.</summary>
Public Class LogFormatTests

    ''' <summary>
    ''' frmRoPcbLog downloads the HC2 stand-in's log and writes it as LOG (GenerateHeader,
    ''' GenerateData); frmViewData2.OpenBinaryFile reads the records back.
    ''' </summary>
    <Fact>
    Public Sub HC2LogDownloadOpensInTheViewer()
        ' The test reaches the dialog's private _Device field and its private GenerateHeader and
        ' GenerateData methods through reflection with these flags.
        Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        LoadSettings()
        ' The global unit list and unit database are saved here so that Finally can restore them
        ' after SetUnit replaces them.
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hc2"))
        Stub.Start(0)
        ' A GUID in the name keeps parallel or repeated runs from sharing a file.
        Dim FileName As String = Path.Combine(Path.GetTempPath(), "LogFormatTests_" & Guid.NewGuid.ToString("N") & ".LOG")
        ' Starts as Nothing so that Finally disposes the dialog only if its constructor ran.
        Dim Dlg As frmRoPcbLog = Nothing
        Try
            SetUnit(Stub)
            ' A log started 90 s ago at 10 s holds ten records.
            Dim Probe As New IxlaVia.HygroClip(IxlaVia.Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "F"c, 0, False)
            Probe.LoggSettings.Status = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.Started
            Probe.LoggSettings.Mode = IxlaVia.HygroClip.DeviceLogSettings.eLogMode.StartStop
            Probe.LoggSettings.Intervall = TimeSpan.FromSeconds(10)
            ' The two extra seconds give the tenth record some slack against the read's timing.
            Probe.LoggSettings.StartTime = Date.Now.AddSeconds(-92)
            Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Probe.Write(Probe.LoggSettings, -1))

            Dlg = New frmRoPcbLog(1)
            ' Waits for the dialog's own device read, so that _Device is filled before it is
            ' fetched.
            AwaitRead(Dlg)
            Dim Device As IxlaVia.HygroClip = CType(GetType(frmRoPcbLog).GetField("_Device", Flags).GetValue(Dlg), IxlaVia.HygroClip)
            Device.LoggFile.StatusInfo = Device.LoggSettings
            Assert.Equal(IxlaVia.AsciiProtocol.eCODE.SUCCESS, Device.Read(Device.LoggFile))
            ' The header goes in first, and GenerateData then writes the records to the same file.
            GetType(frmRoPcbLog).GetMethod("GenerateHeader", Flags).Invoke(Dlg, {FileName})
            GetType(frmRoPcbLog).GetMethod("GenerateData", Flags).Invoke(Dlg, {FileName, False})

            Dim Result = frmViewData2.OpenBinaryFile(FileName)
            Assert.True(Result.OpenOkay, Result.ErrorMsg)
            Assert.Equal(10, Result.Data(0).Data.Count)
            Assert.False(Result.Data(0).HasCRCError)
        Finally
            If Dlg IsNot Nothing Then Dlg.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
            ' Clearing the attributes first lets File.Delete remove a read-only file.
            If File.Exists(FileName) Then File.SetAttributes(FileName, FileAttributes.Normal) : File.Delete(FileName)
        End Try
    End Sub

End Class

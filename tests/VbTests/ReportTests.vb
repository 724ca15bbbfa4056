Imports System.IO
Imports HW4

''' <summary>
''' 005's outside libraries at work: a log file's PDF report (PDFDataReport through MigraDocCore and
''' PdfSharpCore, made as the program makes it with OnlineRecording.CreatePDF) and an OPC client's
''' write request through the OPC server stand-in (stubs/SlikDa) to frmOPC's OnWrite handler.
''' </summary>
<Collection("HW4 globals")>
Public Class ReportTests

    Private Shared Function RunTool(ByVal tool As String, ByVal args As String) As String
        Dim p = Process.Start(New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    ''' <summary>A small text log (header as frmGplLog writes it): two channels, four rows.</summary>
    Private Shared Function WriteLog(ByVal dir As String) As String
        Dim name = Path.Combine(dir, "Room12.xls")
        Dim lines() As String = {
            "[#I]Room 12", "HC2", "", "[#S]Device info", "Version = 1.7", "Serial = 61234567", "File = Room12.xls", "Interval = 00:01:00", "",
            "[#1]", "Humidity = %rh", "Alarm low = -.-", "Alarm high = -.-", "",
            "[#2]", "Temperature = °C", "Alarm low = -.-", "Alarm high = -.-", "",
            "[#H]", "Datum" & vbTab & "Zeit" & vbTab & "Humidity" & vbTab & "Temperature", "", "[#D]",
            "01/15/2010" & vbTab & "10:00:00" & vbTab & "40.50" & vbTab & "21.10",
            "01/15/2010" & vbTab & "10:01:00" & vbTab & "41.25" & vbTab & "21.40",
            "01/15/2010" & vbTab & "10:02:00" & vbTab & "45.75" & vbTab & "22.30",
            "01/15/2010" & vbTab & "10:03:00" & vbTab & "42.00" & vbTab & "21.70"}
        File.WriteAllLines(name, lines, System.Text.Encoding.Default)
        Return name
    End Function

    ''' <summary>A log file's report, as the recording and download jobs make it: a PDF whose table holds the log's statistics.</summary>
    <Fact>
    Public Sub LogFileReportIsAPdfWithItsStatisticsTable()
        Dim dir = Path.Combine(Path.GetTempPath(), "ReportTests" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Dim savedCulture = Threading.Thread.CurrentThread.CurrentCulture
        Try
            If Var.INI Is Nothing Then Var.INI = New IniFile()
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
            Dim log = WriteLog(dir)
            Dim pdf = Path.Combine(dir, "Room12.pdf")

            Assert.True(OnlineRecording.CreatePDF(log, False, "", pdf))

            Dim head(3) As Byte
            Using fs = File.OpenRead(pdf)
                fs.Read(head, 0, 4)
            End Using
            Assert.Equal("%PDF", System.Text.Encoding.ASCII.GetString(head))
            Dim text = RunTool("pdftotext", "-layout """ & pdf & """ -")
            Assert.Contains("Room12", text)
            ' the statistics block of each channel: minimum, maximum, mean and the header's interval
            Assert.Contains("40.50", text)
            Assert.Contains("45.75", text)
            Assert.Contains("21.10", text)
            Assert.Contains("22.30", text)
            Assert.Contains("42.375", text)
            Assert.Contains("00:01:00", text)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = savedCulture
            Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>A report template's limits, saved under a German regional format, read back under an English one.</summary>
    <Fact>
    Public Sub ReportTemplateKeepsItsLimitsUnderAnotherRegionalFormat()
        Dim savedCulture = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Dim saved As New ReportOptions
            saved.LimitSettings.Add("Temperature [°C]", New LimitSetting With {.LowActive = True, .LowValue = 18.5F, .HighActive = True, .HighValue = 25.5F})
            saved.PrepareSerlialzation()

            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
            Dim loaded As New ReportOptions With {.LimitSettingsBack = saved.LimitSettingsBack}
            loaded.RestoreSerialization()

            Assert.Equal(18.5F, loaded.LimitSettings("Temperature [°C]").LowValue)
            Assert.Equal(25.5F, loaded.LimitSettings("Temperature [°C]").HighValue)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = savedCulture
        End Try
    End Sub

    ''' <summary>
    ''' frmOPC as frmMain starts it (StartRAGOpc, CreateSecurity, CreateTags of each unit) for a logger
    ''' with OPC file access; runs the test with it and puts the settings back.
    ''' </summary>
    Private Shared Sub WithOpc(ByVal test As Action(Of frmOPC, NDI.SLIKDA.Interop.SLIKServer))
        Dim savedUnits = IniFile.StrUnit, savedDb = Var.StrMyUnitDB
        Try
            If Var.INI Is Nothing Then Var.INI = New IniFile()
            Dim logger As New DeviceSettings With {.sUnitSerialNumber = "61234567", .sUnitsName = "Room 12", .sUnitID = "L", .bOpcFile = True}
            IniFile.StrUnit = {New DeviceSettings, logger}
            Dim db(1) As Var.StrUnitDB
            db(1).MySerieNummer = logger.sUnitSerialNumber
            Var.StrMyUnitDB = db
            Using opc As New frmOPC(Nothing)
                Assert.Equal(frmOPC.eOPC.Success, opc.StartRAGOpc())
                Assert.Equal(frmOPC.eOPC.Success, opc.CreateSecurity())
                Assert.Equal(frmOPC.eOPC.Success, opc.CreateTags(logger.sUnitSerialNumber, True))
                Assert.True(logger.bCreateOpcFile)
                Dim server = CType(GetType(frmOPC).GetProperty("SlikServer1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(opc), NDI.SLIKDA.Interop.SLIKServer)
                test(opc, server)
            End Using
        Finally
            IniFile.StrUnit = savedUnits
            Var.StrMyUnitDB = savedDb
        End Try
    End Sub

    Private Shared Function ChosenFile(ByVal opc As frmOPC) As frmOPC.tsChoosenFile
        Return CType(GetType(frmOPC).GetField("tsFileDwnld", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(opc), frmOPC.tsChoosenFile)
    End Function

    ''' <summary>
    ''' An OPC client writes a file name to the logger's File.Data: OnWrite takes it as the file to
    ''' download from that device and marks the device's download busy; a second request while busy
    ''' does not replace the file.
    ''' </summary>
    <Fact>
    Public Sub OpcWriteChoosesTheLoggersFileToDownload()
        WithOpc(Sub(opc, server)
                    Dim errors() As Integer = Nothing
                    Assert.Equal(0, server.ClientWrite({"0061234567.File.Data"}, {"LOG003.XLS"}, errors))
                    Assert.Equal({0}, errors)
                    Dim chosen = ChosenFile(opc)
                    Assert.Equal("0061234567", chosen.SNRDwnld)
                    Assert.Equal("LOG003.XLS", chosen.File)
                    Dim values() As Object = Nothing
                    server.ClientRead({"0061234567.File.Status", "0061234567.File.Data"}, values, errors)
                    Assert.Equal(CInt(frmOPC.eOPCDwnld.Busy), CInt(values(0)))
                    Assert.Equal("", values(1))

                    server.ClientWrite({"0061234567.File.Data"}, {"LOG004.XLS"}, errors)
                    Assert.Equal("LOG003.XLS", ChosenFile(opc).File)
                End Sub)
    End Sub

    ''' <summary>A client that writes the HW4 exception alert acknowledges it: the alert goes off.</summary>
    <Fact>
    Public Sub OpcWriteAcknowledgesTheExceptionAlert()
        WithOpc(Sub(opc, server)
                    opc.ActualException(True)
                    Dim values() As Object = Nothing, errors() As Integer = Nothing
                    server.ClientRead({"HW4Global.Alert.HW4Exception"}, values, errors)
                    Assert.Equal(True, values(0))

                    Assert.Equal(0, server.ClientWrite({"HW4Global.Alert.HW4Exception"}, {True}, errors))

                    server.ClientRead({"HW4Global.Alert.HW4Exception"}, values, errors)
                    Assert.Equal(False, values(0))
                End Sub)
    End Sub

End Class

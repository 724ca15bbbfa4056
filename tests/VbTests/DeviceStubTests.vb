Imports IxlaVia

''' <summary>
''' 007's device jobs against the instrument stand-in (stubs/DeviceStub: a HygroClip probe, an HP23
''' or a HygroLog NT) started
''' in-process on a free loopback port, joined as 005 joins a device: port type TCP, address
''' 127.0.0.1:port.
''' </summary>
Public Class DeviceStubTests

    Private Shared Function StartProbe(Optional ByVal Kind As String = "hc2") As DeviceStub.Server
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument(Kind))
        Stub.Start(0)
        Return Stub
    End Function

    ''' <summary>The IP search's read: any unit (ID " ", address 99) answers with its measurement.</summary>
    <Fact>
    Public Sub SearchReadsTheProbeAndItsMeasurement()
        Dim Stub As DeviceStub.Server = StartProbe()
        Try
            Dim Probe As New DeviceBase(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, " "c, 99, False, 1)

            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.Measure))
            Assert.Equal("F"c, Probe.ReceiveID)
            Assert.Equal(0, Probe.ReceiveAddress)
            Assert.Equal("0061234567", Probe.Measure.Serialnumber)
            Assert.Equal(5, Probe.Measure.Typ)
            Dim Value As DeviceBase.DeviceMeasurement.ProbeData = Probe.Measure.Probe(0)
            Assert.InRange(Value.Humi, 0.0F, 100.0F)
            Assert.Equal("°C", Value.TempUnit)
            Assert.Equal("Dp", Value.CalcType)
            Assert.True(Value.Calc < Value.Temp)
        Finally
            Stub.Stop()
        End Try
    End Sub

    ''' <summary>A settings dialog's round trip: properties read, changed, written (EWR + TST) and read back.</summary>
    <Fact>
    Public Sub WrittenPropertiesComeBackFromTheProbe()
        Dim Stub As DeviceStub.Server = StartProbe()
        Try
            Dim Probe As New HygroClip(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "F"c, 0, False)
            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.Properties))
            Probe.Properties.Description = "Room 12"
            Probe.Properties.UnitTemp = HygroClip.DeviceProperties.eTempUnit.Farenheit

            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Probe.Write(Probe.Properties, -1))

            Dim Again As New HygroClip(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "F"c, 0, False)
            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Again.Read(Again.Properties))
            Assert.Equal("Room 12", Again.Properties.Description)
            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Again.Read(Again.Measure))
            Assert.Equal("Room 12", Again.Measure.Description)
            Assert.Equal("°F", Again.Measure.Probe(0).TempUnit)
        Finally
            Stub.Stop()
        End Try
    End Sub

    ''' <summary>The logger dialog: start a log (LGC), read its state and download the records.</summary>
    <Fact>
    Public Sub StartedLogIsDownloadedWithItsTimes()
        Dim Stub As DeviceStub.Server = StartProbe()
        Try
            Dim Probe As New HygroClip(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "F"c, 0, False)
            ' 90 to 95 s ago, on the 5 s grid the logger counts in: records at 0, 10 .. 90 s
            Dim Start As Date = #1/1/2000#.AddSeconds(Math.Floor((Date.Now.AddSeconds(-90) - #1/1/2000#).TotalSeconds / 5) * 5)
            Probe.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started
            Probe.LoggSettings.Mode = HygroClip.DeviceLogSettings.eLogMode.StartStop
            Probe.LoggSettings.Intervall = TimeSpan.FromSeconds(10)
            Probe.LoggSettings.StartTime = Start
            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Probe.Write(Probe.LoggSettings, -1))

            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.LoggSettings))
            Assert.Equal(10, Probe.LoggSettings.Size)
            Probe.LoggFile.StatusInfo = Probe.LoggSettings
            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Probe.Read(Probe.LoggFile))

            Dim Log As List(Of HygroClip.DeviceLogFile.LoggEntry) = Probe.LoggFile.LoggData
            Assert.Equal(10, Log.Count)
            Assert.Equal(Start, Log(0).Time)
            Assert.Equal(TimeSpan.FromSeconds(90), Log(9).Time - Log(0).Time)
            Assert.All(Log, Sub(e) Assert.InRange(e.Humidity, 0.0F, 100.0F))
            ' the records follow the changing air (two of them may round to the same value)
            Assert.True(Log.Select(Function(e) e.Humidity).Distinct.Count > 1)
        Finally
            Stub.Stop()
        End Try
    End Sub

    ''' <summary>The HP23 dialog: one hex read of MFG, properties and FDA, sliced as frmHP23 does.</summary>
    <Fact>
    Public Sub HP23ReadsItsBlocksInOneHexRead()
        Dim Stub As DeviceStub.Server = StartProbe("hp23")
        Try
            Dim Unit As New HP23(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "H"c, 0, False)
            Dim All As New HP23.ReadAllClass

            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Unit.Read(All))
            All.SetMFG(Unit.MFG)
            All.SetProperties(Unit.Properties)

            Assert.Equal("HP23", Unit.MFG.DeviceName)
            Assert.Equal("0061234568", Unit.MFG.SerialNumber)
            Assert.Equal("Stand-in", Unit.Properties.Description)
            Assert.Equal("°C", Unit.Properties.TempUnitString)
            Assert.Equal(AsciiProtocol.eCODE.SUCCESS, Unit.Read(Unit.Measure))
            Assert.Equal(2, Unit.Measure.Probe.Length)
        Finally
            Stub.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' A HygroLog NT as the IP search and the NT settings dialog meet it: detected on the port
    ''' (address 255), its properties written and read back, and its card holds the log file that
    ''' the status names.
    ''' </summary>
    <Fact>
    Public Sub HygroLogNTIsDetectedKeepsItsPropertiesAndListsItsLog()
        Dim Stub As New DeviceStub.Server(New DeviceStub.NtInstrument())
        Stub.Start(0)
        Try
            Dim Logger As New HygroLogNT(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, " "c, 19200, 255, False)
            Assert.Equal(HygroLogBase.eCode.SUCCESS, Logger.DetectInstrument())
            Assert.Equal("L"c, Logger.DeviceDetect.ID)
            Assert.Equal(1, Logger.DeviceDetect.Address)

            Assert.Equal(HygroLogBase.eCode.SUCCESS, Logger.ReadProperties())
            Logger.Properties.Usertext = "Room 12"
            Assert.Equal(HygroLogBase.eCode.SUCCESS, Logger.WriteProperties(Logger.Properties))
            Dim Again As New HygroLogNT(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "L"c, 19200, 1, False)
            Assert.Equal(HygroLogBase.eCode.SUCCESS, Again.ReadProperties())
            Assert.Equal("Room 12", Again.Properties.Usertext)
            Assert.Equal(HygroLogNT.eLoggStatus.LOGGING, Again.StatusInfo.Probe(0).LoggStatus)

            Dim Files() As HygroLogNT.tsDirectoryEntry = Nothing
            Assert.Equal(HygroLogBase.eCode.SUCCESS, Again.ReadDirectory(Files))
            Assert.Equal(Again.StatusInfo.Probe(0).FileName, Assert.Single(Files).FileName)
            Assert.True(Files(0).Size > 0)
        Finally
            Stub.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' A HygroLog NT whose properties object is written twice, as a retry does, with the
    ''' temperature in °F: 77 °F reach the logger once as 25 °C and read back as 77 °F.
    ''' </summary>
    <Fact>
    Public Sub HygroLogNTWrittenTwiceInFahrenheitKeepsItsLimits()
        Dim Stub As New DeviceStub.Server(New DeviceStub.NtInstrument())
        Stub.Start(0)
        Try
            Dim Logger As New HygroLogNT(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "L"c, 19200, 1, False)
            Assert.Equal(HygroLogBase.eCode.SUCCESS, Logger.ReadProperties())
            Logger.Properties.UnitTemperature = HygroLogBase.eUnit.UNIT_F
            Logger.Properties.Probe(0).Alert2Low = 77
            Assert.Equal(HygroLogBase.eCode.SUCCESS, Logger.WriteProperties(Logger.Properties))
            Assert.Equal(HygroLogBase.eCode.SUCCESS, Logger.WriteProperties(Logger.Properties))
            Assert.Equal(HygroLogBase.eCode.SUCCESS, Logger.ReadProperties())
            Assert.Equal(77.0F, Logger.Properties.Probe(0).Alert2Low, 1)
        Finally
            Stub.Stop()
        End Try
    End Sub

End Class

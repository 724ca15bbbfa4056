Imports System.Threading
Imports HW4
Imports IxlaVia

''' <summary>
''' frmMain's monitoring and a unit's device dialog share the unit's port: both reach it through
''' IxlaVia's port drivers, one driver per port address, so while one of them holds the port the
''' other waits for it (a networked instrument serves one connection at a time) instead of
''' connecting a second time, or to another unit.
''' </summary>
Public Class MonitoringDialogsTests

    ''' <summary>
    ''' A unit on the HygroClip stand-in: its dialog (frmRoPcb's port settings) holds the port while
    ''' the monitoring reads the unit with the settings it takes from HW4.INI; the read waits and
    ''' succeeds once the dialog lets the port go.
    ''' </summary>
    <Fact>
    Public Sub MonitoringReadWaitsForTheDialogsPortAndReads()
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim Units = IniFile.StrUnit
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hc2"))
        Stub.Start(0)
        Try
            Dim Unit As New DeviceSettings
            Unit.iUnitInterface = Protocol.eINTERFACE.ETHERNET
            Unit.sUnitInterfaceAdr = "127.0.0.1:" & Stub.Port
            Unit.sMasterInterfaceAdr = ""
            Unit.sUnitID = "F"
            Unit.sUnitBaudrate = "19200"
            IniFile.StrUnit = New DeviceSettings() {New DeviceSettings, Unit}
            Dim Dialog As New HygroClip("F")
            frmRoPcb.SetRoPcbPortSettings(1, Dialog)

            ' an earlier monitoring pass has read the unit
            Dim Measurement As New Command.tsMeasurement
            Assert.Equal(Protocol.eCODE.SUCCESS, Cmd.ReadMeasurementData(Var.INI.GetComSettings(1), "F"c, 0, Measurement))

            Dim Handle As Integer = Communication.Open(Dialog.PortType, Dialog.PortAddress, 1000)
            Assert.True(Handle > 0)
            Dim Result As Protocol.eCODE = Protocol.eCODE.UNKNOWN_ERROR
            Dim Released As Boolean = False, ReadAfterRelease As Boolean = False
            Dim Monitoring As New Thread(Sub()
                                             Result = Cmd.ReadMeasurementData(Var.INI.GetComSettings(1), "F"c, 0, Measurement)
                                             ReadAfterRelease = Released
                                         End Sub)
            Monitoring.Start()
            Thread.Sleep(300)
            Released = True
            Communication.Close(Handle)
            Monitoring.Join()

            Assert.Equal(Protocol.eCODE.SUCCESS, Result)
            Assert.True(ReadAfterRelease, "the monitoring read did not wait for the port")
            Assert.Equal("0061234567", Measurement.SerialNumber)
        Finally
            Stub.Stop()
            IniFile.StrUnit = Units
        End Try
    End Sub

End Class

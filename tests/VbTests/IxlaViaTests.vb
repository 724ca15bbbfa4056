Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports IxlaVia

''' <summary>
''' IxlaVia's binary HygroLog layer: the byte conversions of HygroLogBase and a command sent
''' through BinaryProtocol to a device answering on a loopback TCP port (127.0.0.1).
''' </summary>
Public Class IxlaViaTests

    ''' <summary>Reaches the protected conversions of the base class.</summary>
    Private Class Frame
        Inherits HygroLogBase
        Public Shared Function RoundTrip(ByVal F As Single, ByVal W As Integer, ByVal S As String, ByVal D As Date, ByVal Id As String) As Object()
            Dim Data(40) As Byte
            FloatToArray(F, Data, 0)
            WordToArray(W, Data, 4)
            StringToArray(S, Data, 6, 10)
            DateToArray(D, Data, 16)
            PutHW4ID(Id, Data, 20)
            LongToArray(-5, Data, 29)
            Return New Object() {ByteToFloat(Data, 0), ByteToWord(Data, 4), ByteToString(Data, 6, 10), ByteToTime(Data, 16), GetHW4ID(Data, 20), ByteToLong(Data, 29), RoVal("12,5")}
        End Function
    End Class

    <Fact>
    Public Sub ConversionsRoundTripThroughAByteFrame()
        Dim Back() As Object = Frame.RoundTrip(-12.75F, 54321, "HC2-S", New Date(2024, 5, 17, 13, 45, 22), "07 12345678 00042")
        Assert.Equal(-12.75F, CSng(Back(0)))
        Assert.Equal(54321, CInt(Back(1)))
        Assert.Equal("HC2-S", CStr(Back(2)))
        Assert.Equal(New Date(2024, 5, 17, 13, 45, 22), CDate(Back(3)))
        Assert.Equal("07 12345678 00042", CStr(Back(4)))
        Assert.Equal(-5L, CLng(Back(5)))
        Assert.Equal(12.5, CDbl(Back(6)))
    End Sub

    ''' <summary>
    ''' Serves one request on a loopback port: reads the request frame and answers with the
    ''' frame that Answer builds from it.
    ''' </summary>
    Private Shared Function ServeOnce(ByVal Answer As Func(Of Byte(), Byte()), ByVal Box As Byte()(), ByRef Port As Integer) As Thread
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        Port = CType(Listener.LocalEndpoint, IPEndPoint).Port
        Dim Worker As New Thread(Sub()
                                     Using Client As TcpClient = Listener.AcceptTcpClient()
                                         Dim Stream As NetworkStream = Client.GetStream()
                                         Dim Head(6) As Byte
                                         ReadExactly(Stream, Head, 0, 7)
                                         Dim Length As Integer = Head(5) + Head(6) * 256
                                         Dim Req(7 + Length + 1) As Byte
                                         Array.Copy(Head, Req, 7)
                                         ReadExactly(Stream, Req, 7, Length + 2)
                                         Box(0) = Req
                                         Dim Reply() As Byte = Answer(Req)
                                         Stream.Write(Reply, 0, Reply.Length)
                                         Thread.Sleep(200)
                                     End Using
                                     Listener.Stop()
                                 End Sub)
        Worker.IsBackground = True
        Worker.Start()
        Return Worker
    End Function

    Private Shared Sub ReadExactly(ByVal Stream As NetworkStream, ByVal Buffer() As Byte, ByVal Offset As Integer, ByVal Count As Integer)
        While Count > 0
            Dim n As Integer = Stream.Read(Buffer, Offset, Count)
            If n <= 0 Then Throw New IO.EndOfStreamException()
            Offset += n : Count -= n
        End While
    End Sub

    ''' <summary>The identity block a device at address 7 answers with.</summary>
    Private Shared Function Identity(ByVal Request() As Byte) As Byte()
        Dim Data(26) As Byte
        Text.Encoding.ASCII.GetBytes("0061234567", 0, 10, Data, 0)
        Data(10) = Asc("L"c)
        Data(11) = 3
        Text.Encoding.ASCII.GetBytes("HygroLog", 0, 8, Data, 12)
        Return New BinaryProtocol("L"c, 7, False).AssembleFrame(Request(3), 0, Data.Length, Data)
    End Function

    <Fact>
    Public Sub DetectInstrumentFramesTheCommandAndReadsTheAnswer()
        Dim Box As Byte()() = New Byte(0)() {}, Port As Integer
        Dim Device As Thread = ServeOnce(AddressOf Identity, Box, Port)
        Dim Logger As New HygroLogBase(Communication.ePortType.TCP, "127.0.0.1:" & Port, " "c, 19200, 255, False)

        Dim Result As HygroLogBase.eCode = Logger.DetectInstrument()
        Device.Join(5000)

        Assert.Equal(HygroLogBase.eCode.SUCCESS, Result)
        ' STX, ID " ", address 255, command 1 (identification), sub-code 0, no data, CRC
        Dim Sent() As Byte = Box(0)
        Assert.Equal(New Byte() {2, 32, 255, 1, 0, 0, 0}, Sent.Take(7).ToArray())
        Assert.Equal(BinaryProtocol.CRC16(Sent, 1, 6), Sent(7) + Sent(8) * 256)
        Assert.Equal("0061234567", Logger.DeviceDetect.SerialNumber)
        Assert.Equal("L"c, Logger.DeviceDetect.ID)
        Assert.Equal(3, Logger.DeviceDetect.DeviceType)
        Assert.Equal("HygroLog", Logger.DeviceDetect.InstrumentName)
        Assert.Equal(7, Logger.DeviceDetect.Address)
    End Sub

    <Fact>
    Public Sub AnswerWithBrokenChecksumIsACrcError()
        Dim Box As Byte()() = New Byte(0)() {}, Port As Integer
        Dim Device As Thread = ServeOnce(Function(r)
                                             Dim Reply() As Byte = Identity(r)
                                             Reply(10) = Reply(10) Xor &HFF
                                             Return Reply
                                         End Function, Box, Port)
        Dim Logger As New HygroLogBase(Communication.ePortType.TCP, "127.0.0.1:" & Port, " "c, 19200, 255, False)

        Assert.Equal(CInt(BinaryProtocol.eCODE.CRC_ERROR), CInt(Logger.DetectInstrument()))
        Device.Join(5000)
    End Sub

    ''' <summary>
    ''' A device that sends at once on connect: the open is refused as a port error, and the link
    ''' is let go (the device sees it end), not left open beside the driver.
    ''' </summary>
    <Fact>
    Public Sub OpenRefusedOnAnEarlyAnswerLetsGoOfTheLink()
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        Dim Port As Integer = CType(Listener.LocalEndpoint, IPEndPoint).Port
        Dim Released As Boolean
        Dim Device As New Thread(Sub()
                                     Using Link As Socket = Listener.AcceptSocket()
                                         Link.Send(New Byte() {2})
                                         Link.ReceiveTimeout = 3000
                                         Try
                                             Released = Link.Receive(New Byte(9) {}) = 0
                                         Catch ex As SocketException
                                             Released = ex.SocketErrorCode = SocketError.ConnectionReset
                                         End Try
                                     End Using
                                     Listener.Stop()
                                 End Sub)
        Device.IsBackground = True
        Device.Start()
        Dim Logger As New HygroLogBase(Communication.ePortType.TCP, "127.0.0.1:" & Port, " "c, 19200, 255, False)

        Assert.NotEqual(HygroLogBase.eCode.SUCCESS, Logger.DetectInstrument())
        Device.Join(5000)
        Assert.True(Released)
    End Sub

    ''' <summary>A digital interface's 320-byte settings and status block (command 25).</summary>
    Private Shared Function DigiBlock(ByVal Request() As Byte) As Byte()
        Dim Data(319) As Byte
        Data(2) = 4                                                         ' temperature unit: F
        Text.Encoding.ASCII.GetBytes("Probe one   ", 0, 12, Data, 11)
        Data(23) = 2                                                        ' only alert 2 enabled
        Array.Copy(BitConverter.GetBytes(20.0F), 0, Data, 36, 4)            ' alert 2 low, 20 C
        Text.Encoding.ASCII.GetBytes("0061234567", 0, 10, Data, 240)
        Text.Encoding.ASCII.GetBytes("DigiInterface", 0, 13, Data, 251)
        Array.Copy(BitConverter.GetBytes(987654), 0, Data, 298, 4)          ' serial of probe 2
        Data(319) = 1                                                       ' locked
        Return New BinaryProtocol(" "c, 3, False).AssembleFrame(Request(3), 0, Data.Length, Data)
    End Function

    <Fact>
    Public Sub DigitalInterfaceReadsItsPropertiesBlock()
        Dim Box As Byte()() = New Byte(0)() {}, Port As Integer
        Dim Device As Thread = ServeOnce(AddressOf DigiBlock, Box, Port)
        Dim Digi As New HygroClipDI(Communication.ePortType.TCP, "127.0.0.1:" & Port, " "c, 19200, 3, False)
        Dim Config As HygroClipDI.tsProperties, Status As HygroClipDI.tsStatus

        Dim Result As HygroLogBase.eCode = Digi.ReadProperties(Config, Status)
        Device.Join(5000)

        Assert.Equal(HygroLogBase.eCode.SUCCESS, Result)
        Assert.Equal(25, CInt(Box(0)(3)))
        Assert.Equal(HygroLogBase.eUnit.UNIT_F, Config.UnitTemperature)
        Assert.Equal("Probe one", Config.Probe(0).Description)
        Assert.False(Config.Probe(0).Alert1Enable)
        Assert.True(Config.Probe(0).Alert2Enable)
        Assert.Equal(68.0F, Config.Probe(0).Alert2Low)                     ' shown in F
        Assert.Equal("0061234567", Status.SerialNumber)
        Assert.Equal("DigiInterface", Status.DeviceName)
        Assert.Equal(987654L, Status.Probe(1).SerialNumber)
        Assert.True(Status.DeviceLock)
    End Sub

    ''' <summary>
    ''' An HP23 reached as a slave takes a language text into the slot it is written for: slot 2
    ''' (&amp;H400 + 2 * 2048) holds "Deutsch" after the write, as it does for a unit reached directly.
    ''' </summary>
    <Fact>
    Public Sub HP23SlaveWritesTheLanguageIntoItsSlot()
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hp23"))
        Stub.Start(0)
        Try
            Dim Unit As New HP23(Communication.ePortType.TCP, "127.0.0.1:" & Stub.Port, "H"c, 0, False)
            Unit.Slave = True
            Unit.Language.LanguageNumber = 2
            Unit.Language.Text_21Chars = {"Deutsch", "Feuchte"}

            ' the text goes in HWR writes; the closing TST 21 the stand-in answers with its version
            Unit.Write(Unit.Language)
            Assert.Contains("hrd 44657574736368", Stub.Instrument.Answer("{H00HRD14000007}" & vbCr))
        Finally
            Stub.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub LowDpSettingsFileKeepsItsValues()
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), "lowdp_" & Guid.NewGuid.ToString("N") & ".xml")
        Dim Device As New LowDp("f"c)
        Device.Properties.Calculation = LowDp.DeviceProperties.eCalculation.Frostpunkt
        Device.Properties.UnitTemp = LowDp.DeviceProperties.eTempUnit.Fahrenheit
        Device.Properties.ZeroCompEnable = True
        Device.Properties.Alarm2Low = -40.5F
        Try
            DeviceBase.SaveToXML(File, Device.Properties)
            Dim Loaded As Object = New LowDp.DeviceProperties
            Assert.True(DeviceBase.LoadFromXML(File, Loaded))
            Dim Back As LowDp.DeviceProperties = CType(Loaded, LowDp.DeviceProperties)
            Assert.Equal(LowDp.DeviceProperties.eCalculation.DIFF, Back.Calculation)
            Assert.Equal("°F", Back.TempUnitString)
            Assert.True(Back.ZeroCompEnable)
            Assert.Equal(-40.5F, Back.Alarm2Low)
        Finally
            IO.File.Delete(File)
        End Try
    End Sub

    ''' <summary>
    ''' The CRP's internal block holds the over-offset in the Single at &amp;H30, beside the zero
    ''' offset at &amp;H34: each property shows its own.
    ''' </summary>
    <Fact>
    Public Sub CrpInternalDataShowsTheOverOffsetApartFromTheZeroOffset()
        Dim Block(255) As Byte
        BitConverter.GetBytes(1.5F).CopyTo(Block, &H30)
        BitConverter.GetBytes(-2.25F).CopyTo(Block, &H34)
        Dim Internal As New CRP.DeviceInternalData
        Internal.SetData(String.Join(";", Block) & ";")
        Assert.Equal(-2.25F, Internal.OffsetZero)
        Assert.Equal(1.5F, Internal.OffsetOver)
    End Sub

    ''' <summary>
    ''' A HygroClip's temperature compensation at the edges of its table and on a whole negative
    ''' row: 100 %rh takes the 100 % column, 200 °C the 200 °C row, -10 °C the -10 °C row. The
    ''' table (31 rows of 11 columns, tenths) holds the row number, plus 5.0 in the 100 % column.
    ''' </summary>
    <Theory>
    <InlineData(100.0F, 20.0F, 6.2)>
    <InlineData(50.0F, 200.0F, 3.0)>
    <InlineData(50.0F, -10.0F, 0.9)>
    Public Sub SensorDataCompensatesAtTheTableEdgesAndOnWholeRows(ByVal H1 As Single, ByVal Temp As Single, ByVal Expected As Double)
        Dim Data(1391) As Byte
        For Row As Integer = 0 To 30
            For Column As Integer = 0 To 10
                Data(1051 + 11 * Row + Column) = CByte(Row + If(Column = 10, 50, 0))
            Next
        Next
        Dim Sensor As New HygroClip.DeviceSensorData
        Sensor.SetData(String.Join(";", Data) & ";")
        Assert.Equal(Expected, CDbl(Sensor.CalcTK(H1, Temp)), 3)
    End Sub

End Class

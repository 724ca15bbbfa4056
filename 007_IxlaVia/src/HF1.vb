' Talks to a transmitter over a serial port at 9600 baud in two ways. For measurements,
' ReadMeasureData opens the port itself, sends nothing and waits for a ':' byte. It then takes the
' next 7 bytes, whose last byte must match CalcLrc over the ':' and the six before it, and wraps
' them in HF1MeasureData. Output settings are read with 's' and written with 'S' through the
' inherited Tranceive. OutputSettings keeps the reply buffer with the echoed command at index 0,
' so reads and writes share the same field positions, and GetBytes strips that header for the
' write frame.
Imports System.IO.Ports

Public Class HF1
    Inherits AzDeviceBase

    Public Class HF1MeasureData
        Private data As Byte()
        Public Enum OutputRange
            Voltage0_1 = 0
            Voltage0_5 = 1
            Voltage0_10 = 2
            Current4_20 = 3
        End Enum
        ''' <summary>
        ''' Big-endian tenths, e.g. 00 FA = 250 gives 25.0; raw values of 32667 and above are
        ''' returned as NaN.
        ''' </summary>
        Public ReadOnly Property Temp() As Single
            Get
                Dim tmp = CUShort(256 * data(0) + data(1))
                If tmp < 32667 Then
                    Return tmp / 10
                Else
                    Return Single.NaN
                End If
            End Get
        End Property
        Public ReadOnly Property Humi() As Single
            Get
                Dim tmp = CUShort(256 * data(2) + data(3))
                If tmp < 32667 Then
                    Return tmp / 10
                Else
                    Return Single.NaN
                End If
            End Get
        End Property
        Public ReadOnly Property Range() As OutputRange
            Get
                ' Byte 4 is cast directly; values outside 0..3 yield a number with no named
                ' member.
                Return CType(data(4), OutputRange)
            End Get
        End Property
        Public ReadOnly Property Fage() As Single
            Get
                ' Byte 5 is returned as its raw value.
                Return CSng(data(5))
            End Get
        End Property

        Public Sub New(ByVal data As Byte())
            Me.data = data
        End Sub
    End Class

    ''' <summary>
    ''' Holds 11 bytes laid out like the 's' reply: index 0 header, index 1 flags (bit 0 temperature
    ''' unit, bit 1 output type), index 2 range, then four signed 16-bit big-endian limits in
    ''' tenths.
    ''' </summary>
    Public Class OutputSettings
        Private Data As Byte()
        Public Enum OutputRange
            Voltage0_1 = 0
            Voltage0_5 = 1
            Voltage0_10 = 2
            Current4_20 = 3
        End Enum
        Public Enum OutputType
            Voltage = 0
            Current = 1
        End Enum
        Public Enum Unit
            Celsius = 0
            Farenheit = 1
        End Enum
        Public Property TempUnit() As Unit
            Get
                Return CType(Data(1) And 1, Unit)
            End Get
            Set(ByVal value As Unit)
                ' Clears bit 0 and sets the new unit, leaving the output type bit untouched.
                Data(1) = CByte((Data(1) And &HFE) Or CByte(value))
            End Set
        End Property
        Public ReadOnly Property Type() As OutputType
            Get
                Return CType((Data(1) \ 2) And 1, OutputType)
            End Get
        End Property
        Public Property Range() As OutputRange
            Get
                Return CType(Data(2), OutputRange)
            End Get
            Set(ByVal value As OutputRange)
                Data(2) = CByte(value)
            End Set
        End Property
        Public Property TempLow() As Single
            Get
                ' The bytes are swapped into low-high order for BitConverter on a little-endian
                ' host, e.g. FF CE reads as -50, giving -5.0.
                Dim temp = CInt(BitConverter.ToInt16(New Byte() {Data(4), Data(3)}, 0))
                Return temp / 10
            End Get
            Set(ByVal value As Single)
                ' CShort rounds value*10 to a whole number and throws OverflowException outside
                ' -3276.8..3276.7; the high byte is stored first.
                Data(3) = BitConverter.GetBytes(CShort(value * 10))(1)
                Data(4) = BitConverter.GetBytes(CShort(value * 10))(0)
            End Set
        End Property
        Public Property TempHigh() As Single
            Get
                Dim temp = CInt(BitConverter.ToInt16(New Byte() {Data(6), Data(5)}, 0))
                Return temp / 10
            End Get
            Set(ByVal value As Single)
                Data(5) = BitConverter.GetBytes(CShort(value * 10))(1)
                Data(6) = BitConverter.GetBytes(CShort(value * 10))(0)
            End Set
        End Property
        Public Property HumiLow() As Single
            Get
                Dim temp = CInt(BitConverter.ToInt16(New Byte() {Data(8), Data(7)}, 0))
                Return temp / 10
            End Get
            Set(ByVal value As Single)
                Data(7) = BitConverter.GetBytes(CShort(value * 10))(1)
                Data(8) = BitConverter.GetBytes(CShort(value * 10))(0)
            End Set
        End Property
        Public Property HumiHigh() As Single
            Get
                Dim temp = CInt(BitConverter.ToInt16(New Byte() {Data(10), Data(9)}, 0))
                Return temp / 10
            End Get
            Set(ByVal value As Single)
                Data(9) = BitConverter.GetBytes(CShort(value * 10))(1)
                Data(10) = BitConverter.GetBytes(CShort(value * 10))(0)
            End Set
        End Property

        Public Sub New()
            ' The index-0 slot keeps field positions equal to those of a reply buffer.
            ReDim Data(10)
        End Sub
        Public Sub New(ByVal data As Byte())
            Me.Data = data
        End Sub
        ''' <summary>
        ''' Returns bytes 1 to 10, the payload after the header, which WriteOutputSettings places
        ''' behind the 'S' command.
        ''' </summary>
        Public Function GetBytes() As Byte()
            Dim result(9) As Byte
            Array.Copy(Data, 1, result, 0, 10)
            Return result
        End Function
    End Class

    Public Sub New()
        _Baudrate = "9600"
    End Sub

    Public Function ReadMeasureData() As HF1MeasureData
        Dim handle = Communication.Open(Communication.ePortType.COM, Comport, 0)
        Dim result As HF1MeasureData = Nothing

        If handle > 0 Then
            'Config port in 8N1 mode
            Communication.Config(handle, _Baudrate & ",n,8,1")
            ' 7 bytes follow the ':': six data bytes and a checksum.
            Dim total = ReadMeasureData(handle, 7)
            If total IsNot Nothing Then
                result = New HF1MeasureData(total)
            End If
        End If
        ' Nothing is returned if the port does not open or no valid frame arrives.
        Communication.Close(handle)
        Return result
    End Function
    Public Function ReadOutputSettings() As OutputSettings
        Dim tx(1) As Byte
        Try

            'Send header
            tx(0) = AscW("s"c)
            tx(1) = CalcLrc(tx, 1)

            Dim rx As Byte() = Tranceive(tx, 1 + 10 + 1)
            'Check reply
            If (rx IsNot Nothing) AndAlso (rx.Length > 0) AndAlso (rx(0) = &H73) Then
                Return New OutputSettings(rx)
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Function WriteOutputSettings(ByVal settings As OutputSettings) As OutputSettings
        Dim tx(11) As Byte

        tx(0) = AscW("S"c)
        Array.Copy(settings.GetBytes, 0, tx, 1, 10)
        ' The LRC covers the command and the 10 settings bytes before it.
        tx(11) = CalcLrc(tx, 11)

        Dim rx As Byte() = Tranceive(tx, 1 + 10 + 1)
        'Check reply
        If (rx IsNot Nothing) AndAlso (rx.Length > 0) AndAlso (rx(0) = &H53) Then
            ' The reply is wrapped as a new OutputSettings, so the caller gets the values the
            ' device reports after the write.
            Return New OutputSettings(rx)
        End If
        Return Nothing
    End Function
    Private Function ReadMeasureData(ByVal handle As Integer, ByVal receiveCount As Integer) As Byte()
        Dim count As Integer
        Dim b(0) As Byte
        Dim res(0) As Byte
        ' At most 100 one-byte reads of up to 1000 ms each are spent looking for the ':' start
        ' byte.
        Dim retry As Integer = 100
        'Read until first ":" char
        Do
            count = Communication.Read(handle, b, 1000)
            retry -= 1
        Loop Until (retry = 0) OrElse ((count <> 1) Or (b(0) = &H3A))
        If (count = 1) And (b(0) = &H3A) Then
            'Read rest of character
            ReDim res(receiveCount - 1)
            ' The rest of the frame must arrive in one read within 200 ms.
            count = Communication.Read(handle, res, 200)
            ' The last byte must equal CalcLrc over the ':' and the receiveCount-1 data bytes; on
            ' any mismatch the function ends and returns Nothing.
            If (count = receiveCount) And (CalcLrc(&H3A, res, receiveCount - 1) = res(res.Length - 1)) Then
                Return res
            End If
        End If
    End Function

End Class

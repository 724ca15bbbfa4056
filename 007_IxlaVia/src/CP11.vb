' Talks to a data logger over a serial port at 19200 baud using single-letter command frames. Each
' frame ends with a CalcLrc checksum, and each reply's first byte echoes the command. Most
' commands go through the inherited Tranceive call. The log download instead opens the port itself
' in DownloadData, collects 202-byte packets and raises DownloadProgress as they arrive.
' ReadLoggData then slices the downloaded bytes into 10-byte LoggEntry records, while LoggSettings
' and LoggEntry decode big-endian fields counted in seconds from 2000-01-01; AbortDownload sets a
' flag that the running download checks after every read.
Imports System.IO.Ports

Public Class CP11
    Inherits AzDeviceBase

    ''' <summary>
    ''' Wraps the raw 's' reply, so index 0 is the echoed command and the fields start at index 1;
    ''' all values are big-endian.
    ''' </summary>
    Public Class LoggSettings
        Private data As Byte()
        Public ReadOnly Property StartTime() As DateTime
            Get
                ' Four bytes of seconds since 2000-01-01, e.g. 00 00 0E 10 = 3600 gives 01:00 on
                ' that day; a first byte of 128 or more exceeds Integer and CInt throws
                ' OverflowException, which is not caught here.
                Dim SecSinceStart = CInt(data(1) * 2 ^ 24 + data(2) * 2 ^ 16 + data(3) * 2 ^ 8 + data(4))
                Return New DateTime(2000, 1, 1, 0, 0, 0).AddSeconds(SecSinceStart)
            End Get
        End Property
        Public ReadOnly Property Interval() As TimeSpan
            Get
                ' Two-byte logging interval in seconds, e.g. 02 58 = 600 s.
                Return TimeSpan.FromSeconds(CInt(data(5) * 2 ^ 8 + data(6)))
            End Get
        End Property
        Public ReadOnly Property RecordCount() As Integer
            Get
                Return CInt(data(7) * 2 ^ 8 + data(8))
            End Get
        End Property
        Public ReadOnly Property Unit() As Integer
            Get
                Return data(9)
            End Get
        End Property

        Public Sub New(ByVal data As Byte())
            Me.data = data
        End Sub
    End Class

    ''' <summary>
    ''' One 10-byte log record without a header byte, as sliced by ReadLoggData: a 4-byte timestamp,
    ''' then temperature, humidity and CO2 as unsigned big-endian 16-bit words.
    ''' </summary>
    Public Class LoggEntry
        Private data As Byte()
        Public ReadOnly Property TimeStamp() As DateTime
            Get
                Dim SecSinceStart = data(0) * 2 ^ 24 + data(1) * 2 ^ 16 + data(2) * 2 ^ 8 + data(3)
                ' A first byte below 128 keeps the count under 2^31 seconds; any other record
                ' falls back to the 2000-01-01 base date.
                If SecSinceStart >= 0 And data(0) < 128 Then 'Check for valid date between 2000..2068
                    Return New DateTime(2000, 1, 1, 0, 0, 0).AddSeconds(SecSinceStart)
                Else
                    Return New DateTime(2000, 1, 1, 0, 0, 0)
                End If
            End Get
        End Property
        Public ReadOnly Property Temp() As Single
            Get
                ' Tenths of a degree, e.g. 00 E6 = 230 gives 23.0; CUShort makes the word
                ' unsigned.
                Dim tmp = CUShort(256 * data(4) + data(5))
                Return tmp / 10
            End Get
        End Property
        Public ReadOnly Property Humi() As Single
            Get
                Dim tmp = CUShort(256 * data(6) + data(7))
                Return tmp / 10
            End Get
        End Property
        Public ReadOnly Property CO2() As Single
            Get
                ' CO2 is returned as the raw word without scaling.
                Dim tmp = CUShort(256 * data(8) + data(9))
                Return tmp
            End Get
        End Property

        Public Sub New(ByVal data As Byte())
            Me.data = data
        End Sub
    End Class

    ''' <summary>
    ''' DownloadData reports packets times 20 (the records per 200-byte packet) or -1 when nothing
    ''' arrived, and ReadLoggData sends a final event with the record count and the list in Result.
    ''' </summary>
    Public Class DownloadEventArgs
        Inherits EventArgs
        Public Property Progress As Integer
        Public Property Result As List(Of LoggEntry)

        Public Sub New(ByVal progress As Integer)
            Me.Progress = progress
        End Sub

        Public Sub New(ByVal progress As Integer, ByVal result As List(Of LoggEntry))
            Me.Progress = progress
            Me.Result = result
        End Sub
    End Class
    ''' <summary>
    ''' Set by AbortDownload and cleared at the start of DownloadData, which polls it after each
    ''' read.
    ''' </summary>
    Private _AbortDownload As Boolean

    Public Event DownloadProgress As EventHandler(Of DownloadEventArgs)

    Public Sub New()
        ' Kept as text because it is joined into the port configuration string in DownloadData.
        _Baudrate = "19200"
    End Sub

    Public Function ReadIdentifier() As String
        Dim tx(1) As Byte
        Dim Result As String = ""
        Dim rx As Byte()
        'Send header
        tx(0) = &H69
        ' The request is the command byte plus its LRC; the reply is read as echo, 10 text bytes
        ' and one trailing byte.
        Dim csm = CalcLrc(tx, 1)
        tx(1) = csm

        rx = Tranceive(tx, 1 + 10 + 1)
        'Check reply
        If (rx IsNot Nothing) AndAlso (rx.Length > 0) AndAlso (rx(0) = &H69) Then
            Result = ""
            For I = 1 To 10
                ' Zero bytes are dropped so padding does not end up in the string.
                If rx(I) > 0 Then
                    Result &= Chr(rx(I))
                End If
            Next
            'Convert result
        End If
        ' Result stays empty when the reply is missing or echoes another command, so failure shows
        ' as an empty string.
        If Result > "" Then Result = Result.Trim
        Return Result
    End Function
    Public Function WriteIdentifier(ByVal serial As String) As String
        Dim tx(11) As Byte
        Dim Result As String = ""
        Dim rx As Byte()
        ' Spaces fill the fixed 10-byte field; a longer serial is cut to its first 10 characters
        ' by the loop.
        serial = serial.PadLeft(10)
        'Send header
        tx(0) = &H49
        For I = 1 To 10
            tx(I) = Asc(serial(I - 1))
        Next
        Dim csm = CalcLrc(tx, 11)
        tx(11) = csm

        ' The reply carries the identifier back in the same layout as ReadIdentifier, but here it
        ' is not trimmed.
        rx = Tranceive(tx, 1 + 10 + 1)
        'Check reply
        If (rx IsNot Nothing) AndAlso (rx.Length > 0) AndAlso (rx(0) = &H49) Then
            Result = ""
            For I = 1 To 10
                If rx(I) > 0 Then
                    Result &= Chr(rx(I))
                End If
            Next
            'Convert result
        End If
        Return Result
    End Function
    Public Function ReadVersion() As String
        Dim tx(1) As Byte
        Dim Result As String = ""
        Dim rx As Byte()
        'Send header
        tx(0) = &H76
        Dim csm = CalcLrc(tx, 1)
        tx(1) = csm

        ' Same 12-byte reply shape as the identifier commands, with 'v' (0x76) as the echo.
        rx = Tranceive(tx, 1 + 10 + 1)
        'Check reply
        If (rx IsNot Nothing) AndAlso (rx.Length > 0) AndAlso (rx(0) = &H76) Then
            Result = ""
            For I = 1 To 10
                If rx(I) > 0 Then
                    Result &= Chr(rx(I))
                End If
            Next
            'Convert result
        End If
        Return Result
    End Function
    Public Function ReadClock() As DateTime
        Dim rx As Byte()
        Dim tx(1) As Byte
        ' 2000-01-01 doubles as the failure value when the reply is missing, mismatched or out of
        ' Integer range.
        Dim Result As DateTime = New DateTime(2000, 1, 1, 0, 0, 0) 'Clear

        Try
            'Send header
            tx(0) = AscW("c"c)
            Dim csm = CalcLrc(tx, 1)
            tx(1) = csm

            rx = Tranceive(tx, 1 + 4 + 1)
            'Check reply
            If (rx IsNot Nothing) AndAlso (rx.Length > 0) AndAlso (rx(0) = AscW("c"c)) Then
                'Convert result
                Dim SecSinceStart = CInt(rx(1) * 2 ^ 24 + rx(2) * 2 ^ 16 + rx(3) * 2 ^ 8 + rx(4))
                Result = New DateTime(2000, 1, 1, 0, 0, 0).AddSeconds(SecSinceStart)
            End If
        Catch ex As OverflowException
            Result = New DateTime(2000, 1, 1, 0, 0, 0) 'Clear
        End Try
        Return Result
    End Function
    Public Function WriteClock(ByVal clock As DateTime) As DateTime
        Dim rx As Byte()
        Dim tx(5) As Byte

        Dim Result As DateTime = New DateTime(2000, 1, 1, 0, 0, 0) 'Clear
        Try
            ' Seconds since 2000-01-01; a date after early 2068 does not fit in Integer and lands
            ' in the OverflowException handler.
            Dim b = BitConverter.GetBytes(CInt(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1, 0, 0, 0), clock)))
            'Send header
            tx(0) = AscW("C"c)
            ' BitConverter gives the least significant byte first on a little-endian host, so the
            ' bytes are sent reversed for big-endian order, e.g. 3600 s goes out as 00 00 0E 10.
            tx(1) = b(3)
            tx(2) = b(2)
            tx(3) = b(1)
            tx(4) = b(0)
            Dim csm = CalcLrc(tx, 5)
            tx(5) = csm

            ' The reply is decoded like ReadClock, so the caller sees the time the logger reports
            ' back.
            rx = Tranceive(tx, 1 + 4 + 1)
            'Check reply
            If (rx IsNot Nothing) AndAlso (rx.Length > 0) AndAlso (rx(0) = AscW("C"c)) Then
                'Convert result
                Dim SecSinceStart = CInt(rx(1) * 2 ^ 24 + rx(2) * 2 ^ 16 + rx(3) * 2 ^ 8 + rx(4))
                Result = New DateTime(2000, 1, 1, 0, 0, 0).AddSeconds(SecSinceStart)
            End If
        Catch ex As OverflowException
            Result = New DateTime(2000, 1, 1, 0, 0, 0) 'Clear
        End Try
        Return Result
    End Function

    Public Function ReadLoggSettings() As LoggSettings
        Dim rx As Byte()
        Dim tx(1) As Byte

        tx(0) = AscW("s"c)
        Dim csm = CalcLrc(tx, 1)
        tx(1) = csm

        ' This reply is read as 11 bytes, the echo plus 10 data bytes with no trailing byte; a
        ' missing or mismatched reply returns Nothing.
        rx = Tranceive(tx, 1 + 10)
        If (rx IsNot Nothing) AndAlso (rx.Length > 0) AndAlso (rx(0) = AscW("s"c)) Then
            Return New LoggSettings(rx)
        End If
    End Function
    Public Function WriteInterval(ByVal Interval As TimeSpan) As TimeSpan
        Dim rx As Byte()
        Dim tx(3) As Byte

        Try
            ' Only the low 16 bits are sent, big-endian, e.g. 600 s becomes 02 58; intervals of
            ' 65536 s or more wrap.
            Dim b = BitConverter.GetBytes(CInt(Interval.TotalSeconds))
            'Send header
            tx(0) = AscW("S"c)
            tx(1) = b(1)
            tx(2) = b(0)
            Dim csm = CalcLrc(tx, 3)
            tx(3) = csm

            rx = Tranceive(tx, 1 + 2 + 1)
            'Check reply
            If (rx IsNot Nothing) AndAlso (rx.Length > 0) AndAlso (rx(0) = AscW("S"c)) Then
                'Convert result
                Dim val = CInt(rx(1) * 2 ^ 8 + rx(2))
                ' A missing or mismatched reply reaches the end of the function, which then
                ' returns a zero TimeSpan like the overflow case.
                Return TimeSpan.FromSeconds(val)
            End If
        Catch ex As OverflowException
            Return TimeSpan.FromSeconds(0)
        End Try
    End Function

    Public Function ReadLoggData(ByVal count As Integer) As List(Of LoggEntry)
        ' The whole log is downloaded first; count only limits how many records are decoded from
        ' it.
        Dim data = DownloadData()
        Dim index As Integer
        Dim result As New List(Of LoggEntry)
        ' The data must hold more than 11 bytes to enter the loop.
        If (data IsNot Nothing) AndAlso (data.Length > (1 + 10)) Then
            Do
                'Read next chunk
                Dim b(9) As Byte
                Array.Copy(data, index, b, 0, 10)
                result.Add(New LoggEntry(b))
                index += 10
            Loop Until (result.Count = count) OrElse (index + 10 > data.Length)
            RaiseEvent DownloadProgress(Me, New DownloadEventArgs(result.Count, result))
        End If
        Return result
    End Function

    Public Function AbortDownload() As Boolean
        _AbortDownload = True
    End Function

    Private Function DownloadData() As Byte()
        Dim tx(1) As Byte
        ' Holds one 202-byte packet, of which bytes 1 to 200 are payload.
        Dim total(201) As Byte
        Dim count As Integer
        Dim res As New List(Of Byte)
        Dim handle As Integer
        Dim packetcount As Integer
        Try
            _AbortDownload = False
            'Ask to start send from beginning
            tx(0) = AscW("d"c)
            Dim csm = CalcLrc(tx, 1)
            tx(1) = csm
            'Download data until end reached
            handle = Communication.Open(Communication.ePortType.COM, Comport, 0)
            If handle > 0 Then
                'Config port in 8N1 mode
                Communication.Config(handle, _Baudrate & ",n,8,1")
                'Send download command to logger
                Communication.Write(handle, tx)

                Do
                    ' Each read waits up to 2000 ms; the loop goes on while reads return a
                    ' positive count and ends on zero or a negative result.
                    count = Communication.Read(handle, total, 2000)
                    ' Only complete 202-byte packets are kept, without their first and last byte,
                    ' so each adds 200 bytes, i.e. 20 records.
                    If count = 202 Then
                        For I = 1 To 200
                            res.Add(total(I))
                        Next
                        packetcount += 1
                        RaiseEvent DownloadProgress(Me, New DownloadEventArgs(packetcount * 20))
                    End If
                    ' 'Q' with its LRC is sent to the logger before the loop is left.
                    If _AbortDownload Then
                        tx(0) = AscW("Q"c)
                        tx(1) = CalcLrc(tx, 1)
                        Communication.Write(handle, tx)
                        Exit Do
                    End If
                Loop Until (count <= 0)
                ' A negative read with no packet received is reported as Progress -1.
                If (count < 0) And (packetcount = 0) Then
                    RaiseEvent DownloadProgress(Me, New DownloadEventArgs(-1))
                End If
                ' If the port does not open, control falls through and Nothing is returned, as on
                ' any exception.
                Return res.ToArray()
            End If
        Catch ex As Exception
            Return Nothing
        Finally
            ' Closing in Finally releases the port after an abort, an error or a normal end.
            If handle > 0 Then
                Communication.Close(handle)
            End If
        End Try
    End Function
End Class

''' <summary>
''' Class for CL11 CO2-Logger communication.
''' 
''' Softwareinfo für HL32USB-Interface-Kabel in Verbindung mit dem  Atmel USB Driver für Windows 7:
''' Für den Logger: CO2-Messgerät CL11, Sensor-Software von ELV  
''' Hersteller: http://www.mikrocontroller.net/articles/AVR_USB_Seriell#Firmware 
''' </summary>
''' <remarks></remarks>
Public Class CL11
    Inherits AzDeviceBase

    Dim _AbortDownload As Boolean

    ''' <summary>
    ''' This device always communicates at 19200 baud.
    ''' </summary>
    Public Sub New()
        _Baudrate = "19200"
    End Sub

#Region "Commands"
    ''' <summary>
    ''' Reads the identifier.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ReadIdentifier() As String
        Dim command(1) As Byte
        Dim answer As String = ""
        command(0) = &H69
        Dim CheckSum As Integer = CalcLrc(command, 1)
        command(1) = CheckSum
        Dim response() As Byte = Tranceive(command, 12)
        If response IsNot Nothing AndAlso response.Length > 0 AndAlso response(0) = &H69 Then
            answer = ""
            ' Bytes 1..10 carry the text and byte 11 is the checksum. Zero bytes are skipped.
            For i As Integer = 1 To 10
                If response(i) > 0 Then
                    answer &= Chr(response(i))
                End If
            Next
        End If

        If answer > "" Then
            answer = answer.Trim
        End If
        Return answer

    End Function

    ''' <summary>
    ''' Writes the identifier.
    ''' </summary>
    ''' <param name="serial">The serial.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function WriteIdentifier(ByVal serial As String) As String
        Dim command(11) As Byte
        Dim answer As String = ""
        ' The serial is padded on the left to 10 characters; the loop sends only the first 10.
        ' Passing Nothing throws.
        serial = serial.PadLeft(10)
        command(0) = &H49
        For i As Integer = 1 To 10
            command(i) = Asc(serial.Chars(i - 1))
        Next
        Dim CheckSum As Integer = CalcLrc(command, 11)
        command(11) = CheckSum
        Dim response() As Byte = Tranceive(command, 12)
        ' Returns the identifier echoed by the device without trimming; it is empty when no valid
        ' reply arrives.
        If response IsNot Nothing AndAlso response.Length > 0 AndAlso response(0) = &H49 Then
            answer = ""
            For i As Integer = 1 To 10
                If response(i) > 0 Then
                    answer &= Chr(response(i))
                End If
            Next
        End If
        Return answer
    End Function

    ''' <summary>
    ''' Reads the version.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ReadVersion() As String
        Dim command(1) As Byte
        Dim answer As String = ""
        command(0) = &H76
        Dim CheckSum As Integer = CalcLrc(command, 1)
        command(1) = CheckSum
        Dim response() As Byte = Tranceive(command, 12)
        If response IsNot Nothing AndAlso response.Length > 0 AndAlso response(0) = &H76 Then
            answer = ""
            For i As Integer = 1 To 10
                If response(i) > 0 Then
                    answer &= Chr(response(i))
                End If
            Next
        End If
        Return answer
    End Function

    ''' <summary>
    ''' Reads the internal clock.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ReadClock() As DateTime
        Dim RetVal As DateTime = New DateTime(2000, 1, 1, 0, 0, 0)
        Dim command(1) As Byte
        Try
            command(0) = &H63
            Dim CheckSum As Integer = CalcLrc(command, 1)
            command(1) = CheckSum
            Dim response() As Byte = Tranceive(command, 6)
            If response IsNot Nothing AndAlso response.Length > 0 AndAlso response(0) = &H63 Then
                ' The clock is four bytes, big-endian, counting seconds from 2000-01-01 00:00:00.
                ' For example, 00 00 0E 10 is 3600, which is 01:00 on that day. Values of 2^31 and
                ' above overflow Integer and give the fallback.
                Dim Seconds As Integer = response(1) * 2 ^ 24 + response(2) * 2 ^ 16 + response(3) * 2 ^ 8 + response(4)
                RetVal = New DateTime(2000, 1, 1, 0, 0, 0).AddSeconds(Seconds)
            End If
        Catch ex As OverflowException
            RetVal = New DateTime(2000, 1, 1, 0, 0, 0)
        End Try
        Return RetVal
    End Function

    ''' <summary>
    ''' Writes the internal clock.
    ''' </summary>
    ''' <param name="clock">The clock.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function WriteClock(ByVal clock As DateTime) As DateTime
        Dim RetVal As DateTime = New DateTime(2000, 1, 1, 0, 0, 0)
        Dim command(5) As Byte
        Try
            ' Seconds from the same base are sent big-endian. A clock outside Integer range raises
            ' OverflowException and returns the fallback. The returned value is the time echoed by
            ' the device.
            Dim Seconds As Integer = DateDiff(DateInterval.Second, New DateTime(2000, 1, 1, 0, 0, 0), clock)
            Dim tByteAr() As Byte = System.BitConverter.GetBytes(Seconds)
            command(0) = &H43
            command(1) = tByteAr(3)
            command(2) = tByteAr(2)
            command(3) = tByteAr(1)
            command(4) = tByteAr(0)
            Dim CheckSum As Integer = CalcLrc(command, 5)
            command(5) = CheckSum
            Dim response() As Byte = Tranceive(command, 6)
            If response IsNot Nothing AndAlso response.Length > 0 AndAlso response(0) = &H43 Then
                Dim rSeconds As Integer = response(1) * 2 ^ 24 + response(2) * 2 ^ 16 + response(3) * 2 ^ 8 + response(4)
                RetVal = New DateTime(2000, 1, 1, 0, 0, 0).AddSeconds(rSeconds)
            End If
        Catch ex As OverflowException
            RetVal = New DateTime(2000, 1, 1, 0, 0, 0)
        End Try
        Return RetVal
    End Function

    ''' <summary>
    ''' Stops the logging.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function StopLogging() As Boolean
        Dim bRet As Boolean
        Dim command(1) As Byte
        Try
            ' DownloadData sends this same command to abort a running download.
            command(0) = &H51
            command(1) = CalcLrc(command, 1)
            Dim answer() As Byte = Tranceive(command, 2)
            If answer IsNot Nothing AndAlso answer.Length > 0 AndAlso answer(0) = &H51 Then
                bRet = True
            End If
        Catch ex As System.OverflowException
            bRet = False
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Reads the log settings.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ReadLoggSettings() As LoggSettings
        Dim RetVal As LoggSettings = Nothing
        Dim command(1) As Byte
        command(0) = &H73
        Dim CheckSum As Integer = CalcLrc(command, 1)
        command(1) = CheckSum
        ' The 11-byte reply is wrapped unchanged; the result is Nothing when the reply is missing
        ' or fails the checksum.
        Dim response() As Byte = Tranceive(command, 11)
        If response IsNot Nothing AndAlso response.Length > 0 AndAlso response(0) = &H73 Then
            RetVal = New LoggSettings(response)
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Writes the logging parameters.
    ''' </summary>
    ''' <param name="Interval">The interval.</param>
    ''' <param name="unit">The unit.</param>
    ''' <param name="mode">The mode.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function WriteInterval(ByVal Interval As TimeSpan, ByVal unit As TempUnit, ByVal mode As StartMode) As Boolean
        Dim bRet As Boolean
        Dim command(5) As Byte

        Try
            ' The interval is sent in whole seconds as two bytes, high byte first, so only
            ' 0..65535 s are carried. For example, 5 minutes = 300 = &H012C, sent as 01 2C. unit
            ' and mode are sent as their enum values.
            Dim tByteAr() As Byte = System.BitConverter.GetBytes(CInt(Interval.TotalSeconds))

            command(0) = &H53
            command(1) = tByteAr(1)
            command(2) = tByteAr(0)
            command(3) = unit
            command(4) = mode
            Dim CheckSum As Integer = CalcLrc(command, 5)
            command(5) = CheckSum
            Dim answer() As Byte = Tranceive(command, 6)
            If answer IsNot Nothing AndAlso answer.Length > 0 AndAlso answer(0) = &H53 Then
                bRet = True
            End If
        Catch ex As OverflowException
            bRet = False
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Reads the log data.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>The timeout of the read operation is long, becaus CL11 starts answering after 
    ''' the complete download of a block of 20 records.</remarks>
    Function ReadLoggData(ByVal count As Integer) As List(Of LoggEntry)
        ' Each record is 12 bytes: 4 timestamp, 2 temperature, 2 humidity, 2 dew point, 2 CO2.
        Const recordLength As Integer = 12
        Dim temp() As Byte = DownloadData()
        Dim offset As Integer
        Dim RetVal As New List(Of LoggEntry)
        ' The loop stops after count records or when the next full record would run past the end,
        ' so a trailing partial record is dropped. A count of 0 or less never matches, so every
        ' complete record is read.
        If temp IsNot Nothing AndAlso temp.Length > recordLength + 1 Then
            Do
                Dim entries(recordLength - 1) As Byte
                Array.Copy(temp, offset, entries, 0, recordLength)
                RetVal.Add(New LoggEntry(entries))
                offset += recordLength
            Loop Until RetVal.Count = count OrElse offset + recordLength > temp.Length
            ' This final event carries the record count and the parsed list; the events raised
            ' during the download carry only progress.
            RaiseEvent DownloadProgress(Me, New DownloadEventArgs(RetVal.Count, RetVal))
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Loggs the entry.
    ''' The logger memory has an absolut maximum of 2104 records. 
    ''' After pressing the button, the logger memory is erased and can no longer be reset. 
    ''' After the initialisation of thelogger by pressing the button on the unit, 
    ''' new measurement values can also be recorded before directly reading out and erasing 
    ''' the old data using the ELV USB sensor interface for the PC, and the PC software. 
    ''' Should this not be the case, then the latest measurement values will no longer be recorded 
    ''' when the logger memory is full. However, when the logger memory has reached an amount of 
    ''' 2104 records, then the structure of the memory makes it so that the new storage will take 
    ''' up the position of the oldest, and the new readings can"ll continue to be recorded. 
    ''' The logger brings out approximately 5mA current at 3V from the 9V Block battery.
    ''' </summary>
    Public Event DownloadProgress As EventHandler(Of DownloadEventArgs)

    ''' <summary>
    ''' Aborts download process
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function AbortDownload() As Boolean
        ' Only sets the flag. DownloadData checks it after each read, so the abort takes effect
        ' after the next packet or read timeout. The method always returns False.
        _AbortDownload = True
        Return False
    End Function

#End Region

#Region "Communication"

    ''' <summary>
    ''' Downloads the data.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DownloadData() As Byte()
        Dim iSession As Integer
        Dim command(1) As Byte
        ' A packet is 242 bytes. Bytes 1..240 hold 20 records of 12 bytes; the first and last
        ' bytes are not stored.
        Dim response(241) As Byte
        Dim bRead As Integer
        Dim data As New List(Of Byte)
        Dim packetcount As Integer
        Try
            ' Reset here so that an abort from an earlier download does not stop this one.
            _AbortDownload = False
            command(0) = &H64
            Dim CheckSum As Integer = CalcLrc(command, 1)
            command(1) = CheckSum
            iSession = Communication.Open(Communication.ePortType.COM, CStr(Comport), 0)
            If iSession > 0 Then
                Communication.Config(iSession, _Baudrate & ",n,8,1")
                Communication.Write(iSession, command)

                Do
                    ' The timeout is 2000 ms. A read of any other length is discarded but does not
                    ' end the loop; only a read of 0 or fewer bytes does. Progress is counted in
                    ' records, packets times 20.
                    bRead = Communication.Read(iSession, response, 2000)
                    If bRead = 242 Then
                        For i As Integer = 1 To 240
                            data.Add(response(i))
                        Next
                        packetcount += 1
                        RaiseEvent DownloadProgress(Me, New DownloadEventArgs(packetcount * 20))
                    End If

                    If _AbortDownload Then
                        command(0) = &H51
                        command(1) = CalcLrc(command, 1)
                        Communication.Write(iSession, command)
                        Exit Do
                    End If
                Loop While bRead > 0
                ' A failed read with no packet received is reported as progress -1. Data collected
                ' so far is returned, possibly empty, also after an abort.
                If bRead < 0 And packetcount = 0 Then
                    RaiseEvent DownloadProgress(Me, New DownloadEventArgs(-1))
                End If
                Return data.ToArray
            End If
        Catch ex As Exception
            Return Nothing
        Finally
            If iSession > 0 Then
                Communication.Close(iSession)
            End If
        End Try
        Return Nothing
    End Function

#End Region

#Region "Enumerations"
    ''' <summary>
    ''' Sent as one byte in WriteInterval: 0, 1 or 2.
    ''' </summary>
    Public Enum StartMode As Integer
        NoStart
        Start
        StartAndClear
    End Enum

    Public Enum TempUnit As Integer
        ''' <summary>
        ''' Sent unchanged as the unit byte in WriteInterval and read back by LoggSettings.Unit.
        ''' </summary>
        Celcius = &H43 'Default
        Farenheit = &H46
    End Enum
#End Region

#Region "Classes"
    ''' <summary>
    ''' Class LoggSettings
    ''' </summary>
    ''' <remarks></remarks>
    Public Class LoggSettings
        ''' <summary>
        ''' Layout of the 11-byte reply: 0 command echo, 1-4 start time, 5-6 interval, 7-8 record
        ''' count, 9 unit, 10 checksum.
        ''' </summary>
        Dim data() As Byte

        Public ReadOnly Property StartTime() As DateTime
            Get
                Dim RetVal As DateTime
                ' Uses the same base and byte order as ReadClock. Values of 2^31 and above raise
                ' OverflowException to the caller.
                Dim Seconds As Integer = data(1) * 2 ^ 24 + data(2) * 2 ^ 16 + data(3) * 2 ^ 8 + data(4)
                RetVal = New DateTime(2000, 1, 1, 0, 0, 0).AddSeconds(Seconds)
                Return RetVal
            End Get
        End Property

        Public ReadOnly Property Interval() As TimeSpan
            Get
                Dim RetVal As TimeSpan = TimeSpan.FromSeconds(CInt(data(5) * 2 ^ 8 + data(6)))
                Return RetVal
            End Get
        End Property

        Public ReadOnly Property RecordCount() As Integer
            Get
                ' Big-endian. For example, 08 38 gives 2104.
                Dim RetVal As Integer = data(7) * 2 ^ 8 + data(8)
                Return RetVal
            End Get
        End Property

        Public ReadOnly Property Unit() As TempUnit
            Get
                Dim RetVal As TempUnit = data(9)
                Return RetVal
            End Get
        End Property

        Sub New(ByVal data() As Byte)
            Me.data = data
        End Sub
    End Class
    ''' <summary>
    ''' Class LoggEntry
    ''' </summary>
    ''' <remarks></remarks>
    Public Class LoggEntry
        Dim data() As Byte
        ''' <summary>
        ''' Gets the time stamp.
        ''' </summary>
        ''' <value>The time stamp.</value>
        ''' <returns></returns>
        ''' <remarks>32-bit value, not used in date/time clock mode (Refer to the Start     
        ''' command). Contains the index in the sequence of readings, starting with 
        ''' 0 and counting up to 2103. The highest order bit indicates the next record after
        ''' the self chandging recording through clock data.
        ''' </remarks>
        Public ReadOnly Property TimeStamp() As DateTime
            Get
                Dim RetVal As DateTime
                ' A record whose first byte has the top bit set (&H80 or more) returns the base
                ' time instead of a clock value.
                Dim Seconds As UInt32 = data(0) * 2 ^ 24 + data(1) * 2 ^ 16 + data(2) *
                2 ^ 8 + data(3)
                If Seconds >= 0 And data(0) < &H80 Then
                    RetVal = New DateTime(2000, 1, 1, 0, 0, 0).AddSeconds(Seconds)
                Else
                    RetVal = New DateTime(2000, 1, 1, 0, 0, 0)
                End If
                Return RetVal
            End Get
        End Property

        ''' <summary>
        ''' Gets the temp.
        ''' </summary>
        ''' <value>The temp.</value>
        ''' <returns></returns>
        ''' <remarks>Temperature data value given in 0.1 ' increments</remarks>
        Public ReadOnly Property Temp() As Single
            Get
                Dim RetVal As Single
                ' Tenths, big-endian, with no sign. Values above 2000 (200.0) give NaN. For
                ' example, 00 FA is 250, which is 25.0.
                Dim Value As UInt16 = 256 * data(4) + data(5)
                If Value > 2000 Then
                    RetVal = Single.NaN
                Else
                    RetVal = Value / 10
                End If
                Return RetVal
            End Get
        End Property

        ''' <summary>
        ''' Gets the humi.
        ''' </summary>
        ''' <value>The humi.</value>
        ''' <returns></returns>
        ''' <remarks>Humidity data value given in 0.1 ' increments</remarks>
        Public ReadOnly Property Humi() As Single
            Get
                Dim RetVal As Single
                ' Same encoding and 2000 limit as Temp.
                Dim Value As UInt16 = 256 * data(6) + data(7)
                If Value > 2000 Then
                    RetVal = Single.NaN
                Else
                    RetVal = Value / 10
                End If
                Return RetVal
            End Get
        End Property

        ''' <summary>
        ''' Gets the TEX.
        ''' </summary>
        ''' <value>The TEX.</value>
        ''' <returns></returns>
        ''' <remarks>Dew point data value given in 0.1 ' increments</remarks>
        Public ReadOnly Property Tex() As Single
            Get
                Dim RetVal As Single
                Dim Value As UInt16 = 256 * data(8) + data(9)
                ' Only exactly 32767 marks a missing value. For example, 00 64 gives 10.0.
                If Value = 32767 Then
                    RetVal = Single.NaN
                Else
                    RetVal = Value / 10
                End If
                Return RetVal
            End Get
        End Property

        ''' <summary>
        ''' Gets the C o2.
        ''' </summary>
        ''' <value>The C o2.</value>
        ''' <returns></returns>
        ''' <remarks>CO2 value in ppm</remarks>
        Public ReadOnly Property CO2() As Single
            Get
                Dim RetVal As Single
                ' Whole ppm, big-endian. Values above 20000 give NaN. For example, 03 E8 gives
                ' 1000.
                Dim Value As UInt16 = 256 * data(10) + data(11)
                If Value > 20000 Then
                    RetVal = Single.NaN
                Else
                    RetVal = Value
                End If
                Return RetVal
            End Get
        End Property

        Sub New(ByVal data() As Byte)
            Me.data = data
        End Sub
    End Class

    ''' <summary>
    ''' Progress is the number of records so far, or -1 when nothing could be read. Result is set
    ''' only on the final event from ReadLoggData.
    ''' </summary>
    Public Class DownloadEventArgs
        Inherits EventArgs

        Public Property Progress() As Integer
        Public Property Result() As List(Of LoggEntry)

        Public Sub New(ByVal progress As Integer)
            Me.Progress = progress
        End Sub
        Public Sub New(ByVal progress As Integer, ByVal result As List(Of LoggEntry))
            Me.Progress = progress
            Me.Result = result
        End Sub
    End Class

#End Region

End Class

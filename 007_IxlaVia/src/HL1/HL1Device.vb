' Drives one HL1 device over a port opened separately for each call through Communication. Every
' public operation opens the port, configures it with 19200, sends the byte &HF0 and then its
' request, and closes the port in Finally, so no connection outlives a call. Read and Write
' exchange text commands through the shared AsciiProtocol instance: Read hands the reply data to
' an IReadProperty, and Write takes its commands and data from an IWriteProperty. ReadLogFile
' first calls Read for the log configuration and then pulls raw 8-byte records, while AdjustHumi
' builds its own byte frame without the protocol. Results come back as eCODE values, and Read and
' Write also update m_DeviceAvailable.
Namespace HL1
Public Class HL1Device
	''' <summary>
	''' Set by Read and Write according to whether the last reply echoed the sent command; port
	''' failures and exceptions leave it unchanged.
	''' </summary>
	Private m_DeviceAvailable As Boolean = False
	Private m_PortType As Communication.ePortType
	Private m_PortAddress As String
    Private m_Protocol As AsciiProtocol
    Public Event WriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer)
    Public Event ReadDataProgress(ByVal ReadCount As Integer)
    Public Event ReadLogDataProgress(ByVal ReadCount As Integer, ByVal MaxCount As Integer)
    Private Sub OnReadDataProgress(ByVal readCount As Integer)
        RaiseEvent ReadDataProgress(readCount)
    End Sub
	<ComponentModel.Category("Settings")> _
	Public Property PortType() As Communication.ePortType
		Get
			Return m_PortType
		End Get
		Set(ByVal Value As Communication.ePortType)
			m_PortType = Value
		End Set
	End Property
	<ComponentModel.Category("Settings")> _
	Public Property PortAddress() As String
		Get
			Return m_PortAddress
		End Get
		Set(ByVal Value As String)
			m_PortAddress = Value
		End Set
	End Property

	Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String)
		m_PortType = Port
		m_PortAddress = PortAddress
        ' The one protocol object serves every call; its ReadByteProgress is forwarded as
        ' ReadDataProgress by OnReadDataProgress.
        m_Protocol = New AsciiProtocol("A"c, 0, False)
		AddHandler m_Protocol.ReadByteProgress, AddressOf OnReadDataProgress
	End Sub

	''' <summary>Read object data from device</summary>
	''' <param name="PropertyObject">[ref] object which provides data or receives read data</param>
	''' <returns>AsciiProtocol.eCODE - Result of action</returns>
	Public Function Read(ByRef PropertyObject As IReadProperty) As AsciiProtocol.eCODE
		' Defaults are 1000 ms to open the port and 800 ms for the reply.
		Return Read(PropertyObject, 1000, 800)
	End Function
	''' <summary>Read object data from device</summary>
	''' <param name="PropertyObject">[ref] object which provides data or receives read data</param>
	''' <param name="OpenTimeout">Timeout for opening port (in ms)</param>
	''' <returns>AsciiProtocol.eCODE - Result of action</returns>
	Public Function Read(ByRef PropertyObject As IReadProperty, ByVal OpenTimeout As Integer) As AsciiProtocol.eCODE
		Return Read(PropertyObject, OpenTimeout, 800)
	End Function
	''' <summary>Read object data from device</summary>
	''' <param name="PropertyObject">[ref] object which provides data or receives read data</param>
	''' <param name="OpenTimeout">Timeout for port opening (in ms), default=1000ms</param>
	''' <param name="ReadTimeout">Timeout for response from the device</param>
	''' <returns>AsciiProtocol.eCODE - Result of action</returns>
	Public Function Read(ByRef PropertyObject As IReadProperty, ByVal OpenTimeout As Integer, ByVal ReadTimeout As Integer) As AsciiProtocol.eCODE
		Dim Port As Integer
		Dim Response As AsciiProtocol.Response
		Dim Command As String
		Dim InfoString As String = ""
		Const ResetCmd As Byte = &HF0

		Try
			' Open gives a handle above zero on success, -2 when the port is busy, and anything
			' else on other failures; these map to the three outer branches.
			Port = Communication.Open(m_PortType, m_PortAddress, OpenTimeout)
			If Port > 0 Then
				Communication.Config(Port, 19200)
				Communication.Write(Port, New Byte() {ResetCmd})
				' ReadCommand is fetched late-bound through CObj, so the object passed must expose
				' a public ReadCommand at run time; HL1DeviceMeasurement, for example, gives
				' "RDD".
				Command = CObj(PropertyObject).ReadCommand
				m_Protocol.WriteMessage(Port, Command, InfoString)
				Response = m_Protocol.ReadMessage(Port, ReadTimeout)
				' The port is closed as soon as the reply is in, and Port is zeroed so Finally
				' does not close it a second time.
				Communication.Close(Port)
				Port = 0
				' A reply counts only if it succeeded and its command equals the first three
				' characters of the request in lower case, e.g. "RDD" must come back as "rdd". A
				' successful reply with any other command becomes DATA_ERROR.
				If Response.Status = AsciiProtocol.eCODE.SUCCESS And _
					Response.Command = CStr(CObj(PropertyObject).ReadCommand).Substring(0, 3).ToLower Then
					m_DeviceAvailable = True
					' Data of exactly "ERR" yields DATA_ERROR and leaves the object untouched.
					If Response.Data = "ERR" Then
						Return AsciiProtocol.eCODE.DATA_ERROR
					Else
						' The result is set before SetData runs; if SetData throws, the Catch
						' below returns EXCEPTION_ERROR instead.
						Read = AsciiProtocol.eCODE.SUCCESS
						PropertyObject.SetData(Response.Data)
					End If
				Else
					m_DeviceAvailable = False
					If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
						Return AsciiProtocol.eCODE.DATA_ERROR
					Else
						Return Response.Status
					End If
				End If
			ElseIf Port = -2 Then
				Return AsciiProtocol.eCODE.PORT_BUSY
			Else
				Return AsciiProtocol.eCODE.COMPORT_ERROR
			End If
		Catch Appex As ApplicationException
			Return AsciiProtocol.eCODE.EXCEPTION_ERROR
		Catch Ex As Exception
			Communication.ExceptionHandling(Ex.Message, Ex.StackTrace)
			Return AsciiProtocol.eCODE.EXCEPTION_ERROR
		Finally
			If Port > 0 Then
				Communication.Close(Port)
			End If
		End Try
    End Function
    ''' <summary>
    ''' Orders log entries by ascending TimeStamp through the default comparer.
    ''' </summary>
    Private Class LogEntryComparer
        Implements System.Collections.Generic.IComparer(Of HL1DeviceLogFile.LogFileEntry)

        Public Function Compare(ByVal x As HL1DeviceLogFile.LogFileEntry, ByVal y As HL1DeviceLogFile.LogFileEntry) As Integer Implements System.Collections.Generic.IComparer(Of HL1DeviceLogFile.LogFileEntry).Compare
            Return Collections.Comparer.Default.Compare(x.TimeStamp, y.TimeStamp)
        End Function
    End Class
    ''' <summary>Reads the logging data from the device</summary>
    ''' <param name="logFile">[ref] LogFile</param>
    ''' <returns>AsciiProtocol.eCODE - Result of action</returns>
    Public Function ReadLogFile(ByRef logFile As HL1DeviceLogFile) As AsciiProtocol.eCODE
        Dim logConfig As New HL1DeviceLogConfig
        Dim Status As AsciiProtocol.eCODE
        ' The configuration is read first only to learn LoggingSize for progress events; if that
        ' read fails, its status is returned and no transfer is attempted.
        Status = Me.Read(logConfig)

        If Status <> AsciiProtocol.eCODE.SUCCESS Then
            Return Status ' error
        End If
        Dim Port As Integer = 0
        Try
            ' Read has already closed its port, so the port is opened again for the transfer.
            Port = Communication.Open(m_PortType, m_PortAddress, 1000)
            If Port > 0 Then
                Communication.Config(Port, 19200)
                Communication.Write(Port, New Byte() {&HF0})
                m_Protocol.WriteMessage(Port, "HRD", "")
                ' Only 100 ms is allowed for the reply to "HRD"; any data other than "OK" returns
                ' the reply's status.
                Dim response As AsciiProtocol.Response = m_Protocol.ReadMessage(Port, 100)
                If response.Data = "OK" Then
                    Dim oneByte(0) As Byte
                    Dim logFileBuffer As New IO.MemoryStream
                    ' The log follows as raw bytes and is read one byte at a time. The loop ends
                    ' when no byte arrives within 100 ms, so silence marks the end of the
                    ' transfer.
                    Dim countRead As Integer = Communication.Read(Port, oneByte, 100)
                    While (countRead > 0)
                        logFileBuffer.Write(oneByte, 0, countRead)
                        countRead = Communication.Read(Port, oneByte, 100)
                        ' Every 64 bytes, which is eight 8-byte records, a progress event reports
                        ' the records read so far against LoggingSize; 128 bytes, for example,
                        ' gives 16.
                        If (logFileBuffer.Length Mod 64) = 0 Then
                            ' eine Page gelesen
                            Dim readCount = logFileBuffer.Length / 8
                            RaiseEvent ReadLogDataProgress(readCount, logConfig.LoggingSize)
                        End If
                    End While
                    ' A final event reports LoggingSize as both values, whatever count was
                    ' actually received.
                    RaiseEvent ReadLogDataProgress(logConfig.LoggingSize, logConfig.LoggingSize)
                    ' Each record is 8 bytes: 2 for humidity, 2 for temperature and 4 for the
                    ' timestamp. A buffer that is not a whole number of records gives DATA_ERROR
                    ' and leaves logFile unchanged.
                    If (logFileBuffer.Length Mod 8) = 0 Then
                        logFileBuffer.Position = 0
                        Dim logFileReader As New IO.BinaryReader(logFileBuffer)
                        ' A Nothing argument gets a new HL1DeviceLogFile, handed back through
                        ' ByRef; any existing entries are discarded.
                        If logFile Is Nothing Then logFile = New HL1DeviceLogFile
                        logFile.Entries.Clear()
                        For value As Double = 0 To (logFileBuffer.Length / 8) - 1
                            Dim humiBytes As Byte() = logFileReader.ReadBytes(2)
                            Dim tempBytes As Byte() = logFileReader.ReadBytes(2)
                            Dim timeStampBytes As Byte() = logFileReader.ReadBytes(4)
                            ' Fields arrive most significant byte first; reversing each one gives
                            ' the order BitConverter reads on a little-endian machine.
                            Array.Reverse(humiBytes)
                            Array.Reverse(tempBytes)
                            Array.Reverse(timeStampBytes)
                            ' Humidity is a signed value in hundredths, e.g. 4550 gives 45.5;
                            ' values outside 0–100 are stored as NaN.
                            Dim humi As Single = BitConverter.ToInt16(humiBytes, 0) / 100.0F
                            If (humi > 100) Or (humi < 0) Then humi = Single.NaN
                            ' Temperature is also in hundredths and is converted with (t − 32) × 5
                            ' / 9, the Fahrenheit-to-Celsius formula, then rounded to one decimal;
                            ' e.g. 7700 gives 77.00 and then 25.0. Results outside −32 to 72
                            ' become NaN.
                            Dim temp As Single = BitConverter.ToInt16(tempBytes, 0) / 100.0F
                            temp = (temp - 32) * 5 / 9
                            temp = Math.Round(temp, 1)
                            If temp < -32 Or temp > 72 Then temp = Single.NaN
                            ' The timestamp is an unsigned count of seconds added to the same
                            ' fixed epoch that HL1DeviceTimeInfo uses.
                            Dim time As Date = New Date(630822816000000000L).AddSeconds(BitConverter.ToUInt32(timeStampBytes, 0))
                            Dim logEntry As New HL1DeviceLogFile.LogFileEntry(time, humi, temp)
                            logFile.Entries.Add(logEntry)
                        Next
                        logFileReader.Close()
                        logFileBuffer.Close()
                        Return AsciiProtocol.eCODE.SUCCESS
                    Else
                        Return AsciiProtocol.eCODE.DATA_ERROR
                    End If
                Else
                    Return response.Status
                End If
            ElseIf Port = -2 Then
                Return AsciiProtocol.eCODE.PORT_BUSY
            Else
                Return AsciiProtocol.eCODE.COMPORT_ERROR
            End If
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return AsciiProtocol.eCODE.EXCEPTION_ERROR
        Finally
            If Port > 0 Then
                Communication.Close(Port)
            End If
        End Try
    End Function

	''' <summary>Write object data to the device</summary>
	''' <param name="PropertyObject">[ref] object which provides data or receives read data</param>
	''' <returns>AsciiProtocol.eCODE - Result of action</returns>
	Public Function Write(ByRef PropertyObject As IWriteProperty, Optional ByVal ReadTimeout As Integer = -1) As AsciiProtocol.eCODE
        Dim Port As Integer
        Dim Response As AsciiProtocol.Response
		Dim WriteIndex As Integer
		Dim Commands() As String
		Dim Data() As String
		Dim i As Integer
		' Each command gets a 1000 ms reply timeout unless ReadTimeout is 0 or more;
		' additionalTimeout stays 0 here.
		Dim timeout As Integer = 1000
		Dim additionalTimeout As Integer = 0

        Try
            Response.Command = ""
            Response.Data = ""
            If ReadTimeout >= 0 Then
                timeout = ReadTimeout
            End If
			Port = Communication.Open(m_PortType, m_PortAddress, 1000)
			If Port > 0 Then
				Communication.Config(Port, 19200)
				' Commands and Data are paired by index, so Data needs at least as many elements
				' as Commands.
				Commands = PropertyObject.WriteCommand
				Data = PropertyObject.GetData
				For i = 0 To Commands.Length - 1
					WriteIndex = i
					' Progress reports the index being sent against the last index, e.g. 0 of 2
					' when there are three commands.
					RaiseEvent WriteDataProgress(WriteIndex, Commands.Length - 1)
					Communication.Write(Port, New Byte() {&HF0})
					m_Protocol.WriteMessage(Port, Commands(WriteIndex), Data(WriteIndex))
					Response = m_Protocol.ReadMessage(Port, timeout + additionalTimeout)
					' The loop stops at the first reply that failed, did not echo the command in
					' lower case, or carried data other than "OK". "HCC" is exempt from the echo
					' check, so its reply passes on status and data alone.
					If Response.Status <> AsciiProtocol.eCODE.SUCCESS OrElse (Commands(WriteIndex) <> "HCC" And Response.Command <> Commands(WriteIndex).Substring(0, 3).ToLower) OrElse Response.Data <> "OK" Then
						Exit For
					Else
                        ' A 50 ms pause separates consecutive commands; none follows the last one.
                        If WriteIndex < Commands.Length - 1 Then
                            System.Threading.Thread.Sleep(50)
                        End If
					End If
				Next

				RaiseEvent WriteDataProgress(Commands.Length - 1, Commands.Length - 1)
				Communication.Close(Port)
				Port = 0
				' The outcome is judged on the last reply received and the command it answered, so
				' a stop partway through the list reports that command's result.
				If Response.Status = AsciiProtocol.eCODE.SUCCESS And Response.Command = Commands(WriteIndex).Substring(0, 3).ToLower Then
                    If Response.Data <> "OK" Then
                        Write = AsciiProtocol.eCODE.DATA_ERROR
                    End If
                    m_DeviceAvailable = True
                Else
                    m_DeviceAvailable = False
                    ' A successful but unechoed reply gives DATA_ERROR. For "HCC" the reply's own
                    ' status is returned instead, so it can be SUCCESS while m_DeviceAvailable
                    ' becomes False.
                    If Response.Status = AsciiProtocol.eCODE.SUCCESS And Commands(WriteIndex) <> "HCC" Then
                        Return AsciiProtocol.eCODE.DATA_ERROR
                    End If
                    Return Response.Status
                End If
            ElseIf Port = -2 Then
                Return AsciiProtocol.eCODE.PORT_BUSY
            Else
                Return AsciiProtocol.eCODE.COMPORT_ERROR
            End If
        Catch Ex As Exception
            Communication.ExceptionHandling(Ex.Message, Ex.StackTrace)
            Return AsciiProtocol.eCODE.EXCEPTION_ERROR
        Finally
            If Port > 0 Then
                Communication.Close(Port)
            End If
        End Try
    End Function

    ''' <summary>Adjust  the device with given humidity value during given period</summary>
    ''' <param name="refHumi">reference humidity value for adjustment</param>
    ''' <param name="period">time period in seconds for adjustment</param>
    ''' <returns>Boolean - result of operation (true=[succes],false=[no success])</returns>
    Public Function AdjustHumi(ByVal refHumi As Single, ByVal period As Int16) As Boolean
        ' NaN and values outside 0–100 are rejected before the port is opened.
        If Single.IsNaN(refHumi) Then
            Return False
        End If
        If refHumi < 0 Then
            Return False
        End If
        If refHumi > 100 Then
            Return False
        End If

        Dim Port As Integer
        Port = 0
        Try
            Port = Communication.Open(m_PortType, m_PortAddress, 1000)
            If Port > 0 Then
                Communication.Config(Port, 19200)

                Const COMMAND_LETTER = "L"c
                ' The frame is built by hand: the letter L, the reference humidity in tenths as
                ' two bytes with the most significant first, the period as one byte, a checksum
                ' byte and a carriage return (13).
                Dim stream As New IO.MemoryStream
                stream.WriteByte(Asc(COMMAND_LETTER))
                ' The conversion to UInt16 rounds; e.g. 50.0 gives 500, which is sent as 01 F4.
                Dim refHumiBytes As Byte() = BitConverter.GetBytes(CType(refHumi * 10, UInt16))
                Array.Reverse(refHumiBytes)
                stream.Write(refHumiBytes, 0, 2)

                ' The period must fit in a byte; a value of 256 or more, or a negative one, throws
                ' OverflowException, which the Catch turns into False.
                Dim periodByte As Byte = CType(period, Byte)
                stream.WriteByte(periodByte)

                Dim command As Byte() = stream.ToArray
                Dim sum As Int32 = 0
                For Each value As Byte In command
                    sum += value
                Next
                ' The checksum is the byte sum of the frame so far, modulo 64, plus 32, so it
                ' always lies in 32–95. For example, L=76, 01, F4=244 and a period of 10 sum to
                ' 331, which gives 11 + 32 = 43.
                sum = sum Mod 64 + 32
                stream.WriteByte(CType(sum, Byte))
                stream.WriteByte(13)
                Communication.Write(Port, New Byte() {&HF0})
                command = stream.ToArray
                Communication.Write(Port, command)
                ' The sent frame's array is cleared and reused as the receive buffer, sized for
                ' the 6-byte echo expected within 500 ms.
                Array.Clear(command, 0, command.Length)
                Dim count As Integer = Communication.Read(Port, command, 500)
                ' Success requires the device to echo exactly the six bytes sent; any other count
                ' or any differing byte returns False.
                If count = 6 Then
                    Dim success As Boolean = True
                    If command(0) <> Asc(COMMAND_LETTER) Then success = False
                    If command(1) <> refHumiBytes(0) Then success = False
                    If command(2) <> refHumiBytes(1) Then success = False
                    If command(3) <> periodByte Then success = False
                    If command(4) <> sum Then success = False
                    If command(5) <> 13 Then success = False
                    Return success
                End If

            End If
        Catch Ex As Exception
            Communication.ExceptionHandling(Ex.Message, Ex.StackTrace)
        Finally
            If Port > 0 Then
                Communication.Close(Port)
            End If
        End Try
        ' Reached when the port did not open, the echo had the wrong length, or an exception was
        ' logged.
        Return False
    End Function

End Class  ' HL1Device
End Namespace

Imports System.Text

Public Class AsciiProtocol

    ''' <summary>
    ''' Received text is decoded as UTF-8, and this sequence is swapped for a degree sign after
    ''' decoding.
    ''' </summary>
    Private Shared INVALID_DEGREE_SIGN As String = Encoding.UTF8.GetString(New Byte() {&HEF, &HBF, &HBD})

    Private m_DeviceID As Char
    Private m_Address As Byte
    ''' <summary>
    ''' Shared: switching this off or on affects every instance at once.
    ''' </summary>
    Public Shared NoChecksum As Boolean = False
    Private m_Slave As Boolean

    Public Event ReadByteProgress(ByVal ReadCount As Integer)
    Private m_ReadLength As Integer

    Public Enum eCODE
        SUCCESS = &H0
        UNDEFINED = &H64
        TIMEOUT_ERROR = &H65
        DATA_ERROR = &H66
        CRC_ERROR = &H67
        LENGTH_ERROR = &H68
        COMMAND_ERROR = &H69
        COMPORT_ERROR = &H6A
        COMSETTINGS_ERROR = &H6B
        UNKNOWN_ERROR = &H6C
        TCP_CONNECTION_BUSY = &H6D
        PORT_BUSY = &H6E
        IP_PING_ERROR = &H6F
        HANDLE_ERROR = &H70
        EXCEPTION_ERROR = &H71
    End Enum

    Public Structure Response
        Public ID As Char
        Public Address As Integer
        Public Command As String
        Public Data As String
        Public Status As eCODE
    End Structure

    Public Sub New(ByVal Id As Char, ByVal Address As Byte, ByVal Slave As Boolean)
        Try
            m_DeviceID = Id
            m_Address = Address
            m_Slave = Slave
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public ReadOnly Property ReadLength() As Integer
        Get
            Return m_ReadLength
        End Get
    End Property

    ''' <summary>
    ''' Communication Layer Property: Device ID
    ''' </summary>
    ''' <remarks>Format: {</remarks>
    Public Property DeviceID() As Char
        Get
            Return m_DeviceID
        End Get
        Set(ByVal Value As Char)
            m_DeviceID = Value
        End Set
    End Property

    ''' <summary>
    ''' Communication Layer Property: Address
    ''' </summary>
    ''' <remarks>Format: {p00</remarks>
    Public Property Address() As Byte
        Get
            Return m_Address
        End Get
        Set(ByVal Value As Byte)
            m_Address = Value
        End Set
    End Property

    ''' <summary>
    ''' Communication Layer Property: Interface Structure
    ''' </summary>
    ''' <remarks>Format: |{</remarks>
    Public Property IsSlave() As Boolean
        Get
            Return m_Slave
        End Get
        Set(ByVal Value As Boolean)
            m_Slave = Value
        End Set
    End Property

    ''' <summary>
    ''' ASCII Layer: 
    ''' </summary>
    ''' <remarks>Assembles complete ASCII command string</remarks>
    Public Function AssembleWriteString(ByVal Command As String, ByRef Data As String) As String
        Dim buffer As String
        buffer = "{" & m_DeviceID & Format(m_Address, "00") & Command
        ' Nothing compares as empty here, so it sends no data field.
        If Data > "" Then buffer &= " " & Data
        If NoChecksum Then
            buffer &= "}" & vbCr
        Else
            ' The checksum character takes the place of "}", so every frame ends with one check
            ' character followed by CR.
            buffer &= Checksum(buffer) & vbCr
        End If
        ' The "|" prefix is added after the checksum, so it is not covered by it.
        If m_Slave Then buffer = "|" & buffer
        AssembleWriteString = buffer
    End Function

    ''' <summary>
    ''' Communication Layer: Standard sending of ASCII layer commands
    ''' </summary>
    ''' <remarks>Writes the ASCII layer command to the interface as bytes</remarks>
    Public Function WriteMessage(ByVal Handle As Integer, ByVal Command As String, ByRef Data As String) As eCODE
        Dim stringBuf As String
        Dim byteBuf() As Byte

        Try
            'assemble ascii string
            stringBuf = AssembleWriteString(Command, Data)

            'write ascii string
            ReDim byteBuf(0 To stringBuf.Length - 1)
            For i As Integer = 0 To stringBuf.Length - 1
                ' Characters whose code is above 255 make CByte throw, which is reported as
                ' EXCEPTION_ERROR.
                byteBuf(i) = CByte(Asc(stringBuf.Chars(i)))
            Next i

            Communication.Write(Handle, byteBuf)

            WriteMessage = eCODE.SUCCESS

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            WriteMessage = eCODE.EXCEPTION_ERROR
        End Try
    End Function

    ''' <summary>
    ''' Communication Layer: Standard reading of ASCII layer commands
    ''' </summary>
    ''' <remarks>Reads bytes with the interface and converts them into ASCII strings</remarks>
    Public Function ReadMessage(ByVal Handle As Integer, ByVal Timeout As Integer) As Response
        Dim byteBuf(0) As Byte
        Dim stringList As New List(Of Byte)
        Dim stringBuf As String
        Dim stringCode As Char
        Dim returnBytes As Integer
        Dim i_invalidDegreeSign As Integer
        Try
            'default response
            With ReadMessage
                .Status = eCODE.UNDEFINED
                .Data = ""
                .Command = ""
            End With

            'try receiving beginning of ASCII command up to 250 bytes
            'this is important if a USB VCP installed on the computer is selected, 
            'whose buffer still contains the rest of a command from the last request
            'before the last RAM reset. Otherwise it leads to persistent CRC errors 
            'after a RAM reset.
            '-> In the case of normal full reset, there is no rest of a command in the buffer.
            For n As Integer = 0 To 250

                'try receiving first byte of ASCII command
                returnBytes = Communication.Read(Handle, byteBuf, Timeout)

                'stop trial if first byte of ASCII command is detected or nothing is received
                If Not (returnBytes = 1 And Not byteBuf(0) = &H7B) Then Exit For
            Next

            'process if first byte of ASCII command detected
            If returnBytes = 1 And byteBuf(0) = &H7B Then
                stringList.Add(byteBuf(0))

                'receive all remaining bytes of the ASCII command
                Do
                    ' Bytes after the first "{" always use a fixed 500 ms wait, whatever Timeout
                    ' was passed in.
                    returnBytes = Communication.Read(Handle, byteBuf, 500)
                    If returnBytes = 1 Then
                        ' Bytes from 0x80 to 0xFE are counted, and after 20 of them reading stops
                        ' without a CR, giving TIMEOUT_ERROR.
                        If byteBuf(0) > &H7F And byteBuf(0) < &HFF Then
                            i_invalidDegreeSign += 1
                        End If

                        'after USB VCPs power on or after module full resets: discard all
                        'bytes received before first byte of ASCII command and start over
                        If byteBuf(0) = &H7B Then stringList.Clear()
                        'save newly received byte into list
                        stringList.Add(byteBuf(0))
                    End If

                    m_ReadLength = stringList.Count

                    ' Progress is raised at each multiple of 128 bytes. The last check also runs
                    ' after a failed read, so a count may be reported twice.
                    If m_ReadLength Mod 128 = 0 Then
                        RaiseEvent ReadByteProgress(m_ReadLength)
                    End If

                    'continue receiving until last byte of ASCII command detected, 
                    'if error occurs or degree signs are detected
                Loop While returnBytes = 1 And byteBuf(0) <> &HD And i_invalidDegreeSign < 20

                'process if last byte of ASCII command detected
                If stringList(0) = &H7B And byteBuf(0) = &HD Then
                    ' The byte before CR is the checksum character, or "}" when the sender used no
                    ' checksum.
                    stringCode = Chr(stringList(stringList.Count - 2))
                    stringBuf = Encoding.UTF8.GetString(stringList.ToArray(), 0, stringList.Count - 2)
                    stringBuf = stringBuf.Replace(INVALID_DEGREE_SIGN, "°")

                    'verify checksum if no error
                    If Checksum(stringList.ToArray) = Asc(stringCode) Or stringCode = "}" Then
                        ' Fixed layout: index 1 is the id, 2-3 the address, 4-6 the command and 7
                        ' onward the data. A frame shorter than 7 characters throws here and ends
                        ' as EXCEPTION_ERROR.
                        ReadMessage.ID = stringBuf(1)
                        ' Val yields 0 for a non-numeric address.
                        ReadMessage.Address = CInt(Val(stringBuf.Substring(2, 2)))
                        ReadMessage.Command = stringBuf.Substring(4, 3)
                        ReadMessage.Data = stringBuf.Substring(7).Trim
                        ReadMessage.Status = eCODE.SUCCESS
                    Else 'if checksum not verified without error
                        ReadMessage.Status = eCODE.CRC_ERROR
                    End If
                Else 'if last byte of ASCII command not detected
                    ReadMessage.Status = eCODE.TIMEOUT_ERROR
                End If
            Else 'if first byte of ASCII command not detected
                ' No "{" was found within 251 reads, or the read failed.
                ReadMessage.Status = eCODE.TIMEOUT_ERROR
            End If

        Catch ex As Exception
            ReadMessage.Status = eCODE.EXCEPTION_ERROR
            ReadMessage.Data = ""
            ReadMessage.Command = ""
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    Public Function CheckReceivedString(ByVal receivedString As String) As Response
        ' DATA_ERROR is kept when the frame shape check fails.
        CheckReceivedString.Status = eCODE.DATA_ERROR

        'verify length of ASCII command
        If receivedString IsNot Nothing AndAlso receivedString.Length >= 9 AndAlso (receivedString(0) = "{" And receivedString(receivedString.Length - 1) = ChrW(13)) Then
            Dim stringCode As Char

            stringCode = receivedString(receivedString.Length - 2)

            'verify checksum if no error
            If stringCode = "}" OrElse Checksum(receivedString.Substring(0, receivedString.Length - 2)) = stringCode Then
                CheckReceivedString.ID = receivedString(1)
                CheckReceivedString.Address = CInt(Val(receivedString.Substring(2, 2)))
                CheckReceivedString.Command = receivedString.Substring(4, 3)
                If receivedString.Length > 9 Then
                    ' Data runs from index 7 up to the check character. The 9 removed characters
                    ' are the 7 header characters plus the check character and CR.
                    CheckReceivedString.Data = receivedString.Substring(7, receivedString.Length - 9).Trim
                Else
                    CheckReceivedString.Data = ""
                End If
                CheckReceivedString.Status = eCODE.SUCCESS
            Else 'if checksum not verified without error
                CheckReceivedString.Status = eCODE.CRC_ERROR
            End If
        End If
    End Function

    ''' <summary>
    ''' ASCII Layer: Checksum calculation
    ''' </summary>
    ''' <remarks>Calculates the checksum character of a string (ASCII command)</remarks>
    Public Function Checksum(ByVal Data As String) As Char
        Dim i As Integer
        Dim result As Integer
        Try
            ' An empty or Nothing string yields "}", the same as no checksum.
            If Data = "" Then
                Checksum = "}"c
            Else
                For i = 0 To Data.Length - 1
                    result += Asc(Data.Chars(i))
                Next
                ' Sum of all character codes, reduced to 32..95 so the checksum is always a
                ' printable character. Example: "{A00" gives 123+65+48+48 = 284, 284 Mod 64 = 28,
                ' 28+32 = 60, which is "<".
                Return Chr(result Mod 64 + 32)
            End If
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return "}"c
        End Try
    End Function

    Private Function Checksum(ByVal Data() As Byte) As Byte
        Dim i As Integer
        Dim result As Integer
        Try
            ' 125 is the code of "}". Frames too short for a checksum therefore compare as
            ' unchecked.
            If Data.Length < 3 Then
                Checksum = 125
            Else
                For i = 0 To Data.Length - 3
                    result += Data(i)
                Next
                Return CByte(result Mod 64 + 32)
            End If
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return 125
        End Try
    End Function

End Class

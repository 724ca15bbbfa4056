''' <summary>
''' Binary layer of the HygroLog family, the byte-frame sibling of AsciiProtocol. A frame is
''' STX (&amp;H02), device ID, address, command, sub-code, a data length word, the data and a
''' CRC16 word over ID .. last data byte. Words are low byte first. A slave frame is prefixed
''' with "|" as in the ASCII layer. In an answer the sub-code byte carries the device's code
''' (0 = accepted).
''' </summary>
Public Class BinaryProtocol

    Private Const STX As Byte = &H2
    Private Const SLAVE_PREFIX As Byte = &H7C
    Private Const HEADER_LENGTH As Integer = 6

    Private m_DeviceID As Char
    Private m_Address As Byte
    Private m_Slave As Boolean

    ''' <summary>
    ''' Same numbering as AsciiProtocol.eCODE, so a code converts 1:1 to HygroLogBase.eCode.
    ''' </summary>
    Public Enum eCODE
        SUCCESS = &H0
        CODE_SUCCESS = &H0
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

    ''' <summary>One received frame.</summary>
    Public Structure tsProtocol
        Public ID As Char
        Public Address As Byte
        Public Command As Byte
        Public Code As Byte
        Public Data() As Byte
    End Structure

    Public Sub New(ByVal Id As Char, ByVal Address As Byte, ByVal Slave As Boolean)
        m_DeviceID = Id
        m_Address = Address
        m_Slave = Slave
    End Sub

    Public Property DeviceID() As Char
        Get
            Return m_DeviceID
        End Get
        Set(ByVal Value As Char)
            m_DeviceID = Value
        End Set
    End Property

    Public Property Address() As Byte
        Get
            Return m_Address
        End Get
        Set(ByVal Value As Byte)
            m_Address = Value
        End Set
    End Property

    Public Property IsSlave() As Boolean
        Get
            Return m_Slave
        End Get
        Set(ByVal Value As Boolean)
            m_Slave = Value
        End Set
    End Property

    ''' <summary>Builds the frame of a command; Data may be Nothing when Length is 0.</summary>
    Public Function AssembleFrame(ByVal Command As Byte, ByVal Param As Byte, ByVal Length As Integer, ByVal Data() As Byte) As Byte()
        Dim Frame As New List(Of Byte)
        If m_Slave Then Frame.Add(SLAVE_PREFIX)
        Dim Start As Integer = Frame.Count
        Frame.Add(STX)
        Frame.Add(CByte(AscW(m_DeviceID) And &HFF))
        Frame.Add(m_Address)
        Frame.Add(Command)
        Frame.Add(Param)
        Frame.Add(CByte(Length And &HFF))
        Frame.Add(CByte((Length >> 8) And &HFF))
        For i As Integer = 0 To Length - 1
            Frame.Add(Data(i))
        Next
        Dim Buffer() As Byte = Frame.ToArray
        Dim Crc As Integer = CRC16(Buffer, Start + 1, Buffer.Length - Start - 1)
        Frame.Add(CByte(Crc And &HFF))
        Frame.Add(CByte(Crc >> 8))
        Return Frame.ToArray
    End Function

    ''' <summary>Sends a command without data.</summary>
    Public Function WriteMessage(ByVal Handle As Integer, ByVal Command As Byte, ByVal Param As Byte) As eCODE
        Return WriteMessage(Handle, Command, Param, 0, Nothing)
    End Function

    ''' <summary>Sends a command with the first Length bytes of Data.</summary>
    Public Function WriteMessage(ByVal Handle As Integer, ByVal Command As Byte, ByVal Param As Byte, ByVal Length As Integer, ByVal Data() As Byte) As eCODE
        Try
            Dim Frame() As Byte = AssembleFrame(Command, Param, Length, Data)
            Communication.Write(Handle, Frame)
            Return eCODE.SUCCESS
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCODE.EXCEPTION_ERROR
        End Try
    End Function

    ''' <summary>
    ''' Reads one frame. Bytes before STX are skipped (up to 250, as in the ASCII layer); the
    ''' first byte may take Timeout, the rest of the frame gets the same time again.
    ''' </summary>
    Public Function ReadMessage(ByVal Handle As Integer, ByVal Timeout As Integer, ByRef Answer As tsProtocol) As eCODE
        Try
            Answer.Data = New Byte() {}
            Dim One(0) As Byte
            Dim Count As Integer
            For n As Integer = 0 To 250
                Count = Communication.Read(Handle, One, Timeout)
                If Count <> 1 OrElse One(0) = STX Then Exit For
            Next
            If Count <> 1 OrElse One(0) <> STX Then Return eCODE.TIMEOUT_ERROR

            Dim Header(HEADER_LENGTH - 1) As Byte
            If Communication.Read(Handle, Header, Timeout) <> HEADER_LENGTH Then Return eCODE.TIMEOUT_ERROR
            Dim Length As Integer = Header(4) + Header(5) * 256

            Dim Rest(Length + 1) As Byte
            If Communication.Read(Handle, Rest, Timeout) <> Rest.Length Then Return eCODE.LENGTH_ERROR

            Dim Frame(HEADER_LENGTH + Length - 1) As Byte
            Array.Copy(Header, Frame, HEADER_LENGTH)
            Array.Copy(Rest, 0, Frame, HEADER_LENGTH, Length)
            If CRC16(Frame, 0, Frame.Length) <> Rest(Length) + Rest(Length + 1) * 256 Then Return eCODE.CRC_ERROR

            Answer.ID = ChrW(Header(0))
            Answer.Address = Header(1)
            Answer.Command = Header(2)
            Answer.Code = Header(3)
            ReDim Answer.Data(Length - 1)
            Array.Copy(Rest, Answer.Data, Length)
            Return eCODE.SUCCESS
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCODE.EXCEPTION_ERROR
        End Try
    End Function

    ''' <summary>CRC16 (polynomial &amp;HA001, start &amp;HFFFF) over Count bytes from Start.</summary>
    Public Shared Function CRC16(ByVal Data() As Byte, ByVal Start As Integer, ByVal Count As Integer) As Integer
        Dim Crc As Integer = &HFFFF
        For i As Integer = Start To Start + Count - 1
            Crc = Crc Xor Data(i)
            For b As Integer = 0 To 7
                If (Crc And 1) = 1 Then
                    Crc = (Crc >> 1) Xor &HA001
                Else
                    Crc >>= 1
                End If
            Next
        Next
        Return Crc
    End Function

End Class

' Plain stand-in for a measuring instrument: the network side. Listens on 127.0.0.1 like an
' instrument's Ethernet port (IxlaVia's TCP driver connects, sends a frame, reads the answer and
' closes) and hands every ASCII frame "{" .. CR that arrives to the Instrument; bytes outside a
' frame (e.g. the binary HygroLog requests of the program's device search) are ignored, so those
' searches time out as they do with a probe; a kind may take frames of its own outside them
' (RawLength, RawAnswer). A binary kind (BinaryInstrument) gets the binary frames
' instead (STX, ID, address, command, code, length word, data, CRC16) and ignores the ASCII ones.
' Nothing is sent before a request.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class Server

    Private ReadOnly m_Instrument As Instrument
    Private ReadOnly m_Nt As BinaryInstrument
    Private Listener As TcpListener
    Private Running As Boolean

    Public Sub New(ByVal Instrument As Instrument)
        m_Instrument = Instrument
    End Sub

    Public Sub New(ByVal Instrument As BinaryInstrument)
        m_Nt = Instrument
    End Sub

    Public ReadOnly Property Instrument() As Instrument
        Get
            Return m_Instrument
        End Get
    End Property

    ''' <summary>The port listened on (useful after Start(0)).</summary>
    Public ReadOnly Property Port() As Integer
        Get
            Return CType(Listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Sub Start(ByVal Port As Integer)
        Listener = New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Running = True
        Dim AcceptThread As New Thread(AddressOf AcceptLoop)
        AcceptThread.IsBackground = True
        AcceptThread.Start()
    End Sub

    Public Sub [Stop]()
        Running = False
        Listener.Stop()
    End Sub

    Private Sub AcceptLoop()
        While Running
            Try
                Dim Client As TcpClient = Listener.AcceptTcpClient()
                Dim Worker As New Thread(Sub() Serve(Client))
                Worker.IsBackground = True
                Worker.Start()
            Catch ex As SocketException
                ' stopped
            Catch ex As ObjectDisposedException
            End Try
        End While
    End Sub

    Private Sub Serve(ByVal Client As TcpClient)
        Try
            Using Client
                Dim Stream As NetworkStream = Client.GetStream()
                If m_Nt IsNot Nothing Then
                    ServeBinary(Stream)
                    Exit Sub
                End If
                Dim Frame As New List(Of Byte)
                Dim InFrame As Boolean = False
                Do
                    Dim b As Integer = Stream.ReadByte()
                    If b < 0 Then Exit Do
                    If b = &H7B Then
                        ' "{" starts a frame (also inside a broken one, as the program does)
                        Frame.Clear()
                        InFrame = True
                    ElseIf Not InFrame Then
                        ' a frame of the kind's own (the AZHL's adjustment)
                        Dim Raw As Integer = m_Instrument.RawLength(CByte(b))
                        If Raw > 0 Then
                            Dim Reply() As Byte = m_Instrument.RawAnswer({CByte(b)}.Concat(ReadBytes(Stream, Raw - 1)).ToArray)
                            If Reply IsNot Nothing Then Stream.Write(Reply, 0, Reply.Length)
                        End If
                        Continue Do
                    End If
                    Frame.Add(CByte(b))
                    If b = 13 OrElse Frame.Count > 65536 Then
                        InFrame = False
                        Dim Answer As String = m_Instrument.Answer(Instrument.FromBytes(Frame.ToArray, Frame.Count))
                        Frame.Clear()
                        If Answer IsNot Nothing Then
                            Dim Bytes() As Byte = Instrument.ToBytes(Answer)
                            Stream.Write(Bytes, 0, Bytes.Length)
                        End If
                    End If
                Loop
            End Using
        Catch ex As IO.IOException
            ' the program closed the connection
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    ''' <summary>
    ''' Binary frames for the HygroLog NT: bytes before STX (such as the "|" of a slave request)
    ''' are skipped, a frame whose CRC does not match is dropped.
    ''' </summary>
    Private Sub ServeBinary(ByVal Stream As NetworkStream)
        Do
            Dim b As Integer = Stream.ReadByte()
            If b < 0 Then Exit Do
            If b <> 2 Then Continue Do
            Dim Header() As Byte = ReadBytes(Stream, 6)
            Dim Length As Integer = Header(4) + Header(5) * 256
            Dim Rest() As Byte = ReadBytes(Stream, Length + 2)
            Dim Frame(5 + Length) As Byte
            Array.Copy(Header, Frame, 6)
            Array.Copy(Rest, 0, Frame, 6, Length)
            If NtInstrument.CRC16(Frame, 0, Frame.Length) <> Rest(Length) + Rest(Length + 1) * 256 Then Continue Do
            For Each Reply As Byte() In m_Nt.Answer(Frame)
                Stream.Write(Reply, 0, Reply.Length)
            Next
        Loop
    End Sub

    Private Shared Function ReadBytes(ByVal Stream As NetworkStream, ByVal Count As Integer) As Byte()
        Dim Data(Count - 1) As Byte
        Dim Done As Integer = 0
        While Done < Count
            Dim n As Integer = Stream.Read(Data, Done, Count - Done)
            If n <= 0 Then Throw New IO.IOException("closed")
            Done += n
        End While
        Return Data
    End Function

End Class

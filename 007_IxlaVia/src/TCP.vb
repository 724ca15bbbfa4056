' Drives a TCP link to a device through the IPortDriver interface: it connects a socket, sends
' byte commands and reads replies against millisecond timeouts. The address is a host name or IPv4
' address, optionally followed by ':' and a port; without a port suffix, 2101 is used. Open must
' succeed before Write, Read or ReadAll do anything, since each of them checks the shared open
' flag and socket. Close resets both, so a later Open builds a fresh socket. Every read timeout is
' lengthened by TimeoutOffset, which the constructor sets from its Timeout argument.
Imports System.Net.NetworkInformation
Imports System.IO.Ports
Imports System.Threading
Imports System.Net.Sockets

Public Class TCP : Implements IPortDriver

    Private TCPserver As Socket
#Region "Classic-Based"
    Private m_PortOpen As Boolean
    Private m_IPAddress As String

#End Region

    Private m_Handle As Integer
    Private m_TCPPort As Integer
    ''' <summary>
    ''' Extra milliseconds added to each Read and ReadAll timeout; the constructor replaces the 500
    ''' default with its Timeout argument.
    ''' </summary>
    Private m_TimeoutOffset As Integer = 500
    Public Property TimeoutOffset() As Integer
        Get
            Return m_TimeoutOffset
        End Get
        Set(ByVal Value As Integer)
            m_TimeoutOffset = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stored and returned for callers; nothing in this class reads it.
    ''' </summary>
    Public Property Handle() As Integer Implements IPortDriver.Handle
        Get
            Return m_Handle
        End Get
        Set(ByVal Value As Integer)
            m_Handle = Value
        End Set
    End Property

    ''' <summary>
    ''' Used as the connect port; Open overwrites it when the address carries a ':port' suffix.
    ''' </summary>
    Public Property TCPPort() As Integer
        Get
            Return m_TCPPort
        End Get
        Set(ByVal Value As Integer)
            m_TCPPort = Value
        End Set
    End Property
    Public ReadOnly Property Port() As Communication.ePortType Implements IPortDriver.Port
        Get
            Return Communication.ePortType.TCP
        End Get
    End Property

    Public ReadOnly Property Address() As String Implements IPortDriver.Address
        Get
            Return m_IPAddress
        End Get
    End Property

    ''' <summary>
    ''' True only after Open reached Success; Close and every failure path in Open clear it.
    ''' </summary>
    Public ReadOnly Property IsOpen() As Boolean Implements IPortDriver.IsOpen
        Get
            Return m_PortOpen
        End Get
    End Property

    Public Sub New(ByVal Address As String, ByVal Timeout As Integer)
        Try
            m_IPAddress = Address
            m_TimeoutOffset = Timeout
            m_TCPPort = 2101
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts DNS host names and IPv4 literals only. IPv6 or malformed strings return False, which
    ''' leaves Open's result Unknown, matching the InterNetwork (IPv4) socket it would create.
    ''' </summary>
    Private Function CheckIP(ByVal IPToCheck As String) As Boolean
        Dim hnt As System.UriHostNameType
        hnt = Uri.CheckHostName(IPToCheck)
        If hnt = UriHostNameType.Dns Or hnt = UriHostNameType.IPv4 Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns Busy when already open. Success needs the ping, the connect and a quiet poll to all
    ''' pass. PortError comes from exceptions or from a peer that sends data or closes at once.
    ''' Unknown means a bad host, a failed ping or a connect timeout. SyncLock keeps Open and Close
    ''' from interleaving on the same socket.
    ''' </summary>
    Public Function Open(ByVal maxWait As Integer) As IxlaVia.Communication.eOpenResult Implements IxlaVia.IPortDriver.Open
        SyncLock Me
            Try
                Open = Communication.eOpenResult.Unknown

                If Not m_PortOpen Then
                    ' The address stays as given: Communication finds this driver by it.
                    Dim Host As String = m_IPAddress
                    If m_IPAddress.Contains(":") Then
                        Dim tmp() As String = m_IPAddress.Split(":"c)
                        Host = tmp(0)
                        m_TCPPort = CInt(tmp(1))
                    End If
                    If CheckIP(Host) Then
                        TCPserver = New Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
                        Dim Pingsender As New System.Net.NetworkInformation.Ping

                        ' A ping with a 100 ms timeout screens out unreachable hosts before the
                        ' slower connect attempt; a failed ping leaves the result Unknown and no
                        ' connect is tried.
                        If Pingsender.Send(Host, 100).Status = IPStatus.Success Then
                            Dim ir As System.IAsyncResult
                            ir = TCPserver.BeginConnect(Host, m_TCPPort, Nothing, Nothing)

                            ' The connect may take 5000 ms plus maxWait, so maxWait 1000 waits up
                            ' to 6 seconds; on timeout the socket is closed and the result stays
                            ' Unknown.
                            If ir.AsyncWaitHandle.WaitOne(5000 + maxWait, True) AndAlso TCPserver.Connected Then
                                TCPserver.EndConnect(ir)
                                Open = Communication.eOpenResult.Success
                                ' Poll waits 10000 microseconds (10 ms) and returns True if bytes
                                ' are already waiting or the peer has closed or reset. Both cases
                                ' become PortError, so only a connection that stays silent counts
                                ' as open.
                                Dim pollRet As Boolean = TCPserver.Poll(10000, SelectMode.SelectRead)
                                If (pollRet = False) Then
                                Else
                                    TCPserver.Close()
                                    Open = Communication.eOpenResult.PortError
                                End If
                            Else
                                TCPserver.Close()
                            End If
                        End If
                    End If


                    If Open = IxlaVia.Communication.eOpenResult.Success Then
                        m_PortOpen = True
                    End If
                Else
                    Open = IxlaVia.Communication.eOpenResult.Busy
                End If
            Catch socketException As SocketException
                Open = IxlaVia.Communication.eOpenResult.PortError

                ' Winsock error 10061 is connection refused, reported as Busy rather than
                ' PortError.
                If socketException.ErrorCode = 10061 Then
                    Open = IxlaVia.Communication.eOpenResult.Busy
                End If

                m_PortOpen = False
            Catch abandonedException As AbandonedMutexException
                Open = IxlaVia.Communication.eOpenResult.PortError
                m_PortOpen = False

            Catch exPing As PingException
                Open = IxlaVia.Communication.eOpenResult.PortError
                m_PortOpen = False
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                Open = Communication.eOpenResult.PortError
                m_PortOpen = False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Shuts down and disconnects only while the socket is still connected, then closes it and sets
    ''' it to Nothing, so Open must run again before any further I/O.
    ''' </summary>
    Sub Close() Implements IPortDriver.Close
        SyncLock Me
            Try
                If m_PortOpen Then
                    If TCPserver.Connected Then
                        TCPserver.Shutdown(SocketShutdown.Both)
                        TCPserver.Disconnect(False)
                    End If
                    TCPserver.Close()
                    TCPserver = Nothing
                    Thread.Sleep(10)
                    m_PortOpen = False
                End If
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                m_PortOpen = False
            End Try
        End SyncLock

    End Sub

    ''' <summary>
    ''' Does nothing when the port is closed or Data is Nothing. Bytes still queued from earlier are
    ''' received and discarded first, so the next Read sees only the reply to this command. Socket
    ''' errors are ignored silently; other errors go to Communication.ExceptionHandling.
    ''' </summary>
    Sub Write(ByRef Data() As Byte) Implements IPortDriver.Write
        Try
            If m_PortOpen AndAlso Data IsNot Nothing Then
                ' find if there is some oddline data ! remove them
                If TCPserver.Available > 0 Then
                    Dim tmpArr(TCPserver.Available) As Byte
                    TCPserver.Receive(tmpArr, TCPserver.Available, SocketFlags.None)
                End If
                TCPserver.Send(Data, Data.Length, SocketFlags.None)
            End If
        Catch ex As SocketException
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try


    End Sub
    Sub SetConfig(ByVal ConfigString As String) Implements IPortDriver.SetConfig

    End Sub
    ''' <summary>
    ''' Polls every 1 ms until Length bytes are available or Timeout plus TimeoutOffset elapses;
    ''' Timeout 200 with offset 500 allows 700 ms. On success, Data must already hold at least
    ''' Length bytes, and the return is Length. On timeout, whatever has arrived replaces Data,
    ''' resized to fit, and its count is returned, or -1 if nothing arrived. A closed port or any
    ''' error also gives -1.
    ''' </summary>
    Public Function Read(ByVal Length As Integer, ByRef Data() As Byte, ByVal Timeout As Integer) As Integer Implements IPortDriver.Read
        Try
            Read = -1 ' read timeout
            If m_PortOpen Then
                If TCPserver.Connected Then
                    Dim TickCount As Integer, AvailBytes As Integer
                    TickCount = Environment.TickCount
                    Timeout += m_TimeoutOffset
                    Do
                        ' The mask keeps elapsed time right when TickCount wraps: a start of
                        ' 2147483600 and a current value of -2147483596 give -4294967196, which
                        ' masks to 100 ms.
                        If ((CLng(Environment.TickCount) - TickCount) And &HFFFFFFFFL) > Timeout Then
                            Read = -1  ' read timeout
                            AvailBytes = TCPserver.Available
                            If AvailBytes > 0 Then
                                ReDim Data(AvailBytes - 1)
                                TCPserver.Receive(Data, AvailBytes, SocketFlags.None)
                                Read = AvailBytes
                            End If
                            Exit Do

                        End If

                        If TCPserver.Available >= Length Then
                            Dim ReadBytes As Integer = TCPserver.Receive(Data, Length, SocketFlags.None)
                            ' Receive may return fewer bytes than asked, so the loop continues at
                            ' offset ReadBytes until Length bytes are filled.
                            While ReadBytes < Length
                                ReadBytes += TCPserver.Receive(Data, ReadBytes, Length - ReadBytes, SocketFlags.None)
                            End While
                            Read = ReadBytes
                            Exit Do
                        End If
                        Thread.Sleep(1)
                    Loop
                End If
            End If

        Catch ex As SocketException
            Read = -1
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Read = -1
        End Try

    End Function

    ''' <summary>
    ''' Reads a reply of unknown length. It checks every 10 ms for the first byte until Timeout plus
    ''' TimeoutOffset and returns -1 if none comes. The reply counts as complete once Available
    ''' stops growing across a 10 ms pause. Data is then resized to the bytes present, and its
    ''' length is returned.
    ''' </summary>
    Public Function ReadAll(ByRef Data() As Byte, ByVal Timeout As Integer) As Integer
        Try
            ReadAll = -1
            If m_PortOpen Then
                If TCPserver.Connected Then
                    Dim TickCount As Integer
                    TickCount = Environment.TickCount
                    Timeout += m_TimeoutOffset
                    While TCPserver.Available = 0
                        Thread.Sleep(10)
                        If ((CLng(Environment.TickCount) - TickCount) And &HFFFFFFFFL) > Timeout Then
                            ReadAll = -1
                            Exit Function
                        End If
                    End While
                    Dim prvbytes As Integer
                    ' Example: 12 bytes are waiting, then 30 after 10 ms, then still 30; the loop
                    ' ends there and all 30 bytes are read.
                    While TCPserver.Available > prvbytes

                        prvbytes = TCPserver.Available

                        Thread.Sleep(10)

                    End While
                    ReDim Data(TCPserver.Available - 1)
                    TCPserver.Receive(Data)
                    ReadAll = Data.Length

                End If
            End If

        Catch ex As SocketException
            ReadAll = -1

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            ReadAll = -1

        End Try

    End Function


End Class

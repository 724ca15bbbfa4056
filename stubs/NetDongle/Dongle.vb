' Plain stand-in for the USB dongle's local server: the text protocol of JaldaTro's FG2 client on
' TCP (port 8766), written from that client and 005's DalreFen/DalreFenFG2 only. On connect it
' greets with "OK:" and the dongle's record (serial, type USB dongle, version, clock); then every
' command ends with two line feeds and every answer with "$RES:<code>" (or "$ERROR"):
'   s7/s5 ...            setup: no logger selected      s$1d 0 $<net> $<serial>   select a logger
'   h, h1                the loggers' announcements ("." + record per logger)
'   g1 / g2 / g3 / g4    parameter area / log / identification / firmware of the selected logger
'   m (g3)               identification      m$<start>$<end> (g1)   bytes of the parameter area
'   w$<addr>$<hex> (g1)  write parameters    m$..$.. or m-1 (g2)    write the log file into the
'                        server's folder and name it in a line "#0 MEM2 : "<file>""
'   c (g2) clear the log, t<n> set the clock, acz<n> adjust CO2, p, o, w-2 and "w :" firmware
'   x  end the session (the client closes it)
'   Q  the shutdown signal: $RES:-5, then the server ends
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class Dongle

    Public Const PORT As Integer = 8766

    Public ReadOnly Loggers As List(Of Logger)
    Public ReadOnly Folder As String
    ''' <summary>Set when the server has ended (shutdown signal or Stop).</summary>
    Public ReadOnly Stopped As New Threading.ManualResetEvent(False)
    Private Listener As TcpListener
    Private ClockOffset As TimeSpan

    ''' <summary>A dongle hearing the given loggers; log files go into Folder.</summary>
    Public Sub New(ByVal Folder As String, ByVal Loggers As List(Of Logger))
        Me.Folder = Folder
        Me.Loggers = Loggers
    End Sub

    ''' <summary>
    ''' Listens on the address. A server already there is asked to quit with the shutdown signal
    ''' after a second (HW4 stops one before it starts the next, which it cannot do by name under
    ''' Mono), and its port is taken over.
    ''' </summary>
    Public Sub Start(ByVal Address As IPAddress, ByVal Port As Integer)
        For Attempt As Integer = 0 To 40
            Try
                Listener = New TcpListener(Address, Port)
                Listener.Start()
                Exit For
            Catch ex As SocketException When Attempt < 40
                If Attempt = 0 Then
                    Threading.Thread.Sleep(1000)
                    Shutdown(Address, Port)
                End If
                Threading.Thread.Sleep(250)
            End Try
        Next
        Dim AcceptThread As New Threading.Thread(AddressOf AcceptLoop)
        AcceptThread.IsBackground = True
        AcceptThread.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Stop()
        Stopped.Set()
    End Sub

    ''' <summary>Sends the shutdown signal to the server at the address and waits until it closes.</summary>
    Public Shared Sub Shutdown(ByVal Address As IPAddress, ByVal Port As Integer)
        Try
            Using Client As New TcpClient()
                Client.Connect(Address, Port)
                Client.ReceiveTimeout = 5000
                Dim Signal() As Byte = Encoding.ASCII.GetBytes("Q" & vbLf & vbLf)
                Client.GetStream.Write(Signal, 0, Signal.Length)
                Do While Client.GetStream.ReadByte() >= 0
                Loop
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AcceptLoop()
        Do
            Try
                Dim Client As TcpClient = Listener.AcceptTcpClient()
                Dim Worker As New Threading.Thread(Sub() Serve(Client))
                Worker.IsBackground = True
                Worker.Start()
            Catch ex As SocketException
                Exit Do
            Catch ex As ObjectDisposedException
                Exit Do
            End Try
        Loop
    End Sub

    Private Class Session
        Public Selected As Logger
        Public Area As Integer
    End Class

    Private Sub Serve(ByVal Client As TcpClient)
        Try
            Using Client
                Dim Stream As NetworkStream = Client.GetStream()
                Send(Stream, "OK:" & Hex(InterfaceRecord()) & vbLf)
                Dim Pending As String = ""
                Dim Buffer(8191) As Byte
                Dim State As New Session
                Do
                    Dim n As Integer = Stream.Read(Buffer, 0, Buffer.Length)
                    If n <= 0 Then Exit Do
                    Pending &= Encoding.UTF8.GetString(Buffer, 0, n)
                    While Pending.Contains(vbLf & vbLf)
                        Dim Command As String = Pending.Substring(0, Pending.IndexOf(vbLf & vbLf)).Trim
                        Pending = Pending.Substring(Pending.IndexOf(vbLf & vbLf) + 2)
                        Send(Stream, Answer(Command, State))
                        If Command = "Q" Then
                            ' reset, not closed: the port is free at once for the next server
                            Client.LingerState = New LingerOption(True, 0)
                            [Stop]()
                            Exit Do
                        End If
                    End While
                Loop
            End Using
        Catch ex As IO.IOException
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Function InterfaceRecord() As Byte()
        Return Logger.IntTag(Logger.HK_SNO, &H7800321).Concat(Logger.UShortTag(Logger.HK_TYP_SW, 120 * 256 + &H20)).Concat(Logger.IntTag(Logger.HK_RTC_2, Logger.Time2(Date.Now + ClockOffset))).ToArray
    End Function

    Private Function Answer(ByVal Command As String, ByVal State As Session) As String
        Const OK As String = "$RES:1" & vbLf
        Const FAILED As String = "$ERROR" & vbLf
        If Command = "x" Then Return OK
        If Command = "Q" Then Return "$RES:-5" & vbLf
        If Command = "h" OrElse Command = "h1" Then
            Return String.Concat(Loggers.Select(Function(l) "." & Hex(l.Hello) & vbLf)) & OK
        End If
        If Command = "i" Then Return "#0 INFO: " & Hex(InterfaceRecord()) & vbLf & OK
        If Command.StartsWith("s$1d") Then
            Dim Serial As Integer = Convert.ToInt32(Command.Substring(Command.LastIndexOf("$") + 1), 16)
            State.Selected = Loggers.Find(Function(l) l.Serial = Serial)
            Return If(State.Selected Is Nothing, FAILED, OK)
        End If
        If Command.StartsWith("s") Then
            State.Selected = Nothing
            Return OK
        End If
        If Command.StartsWith("t") Then
            Dim Steps As Long = CLng(Command.Substring(1))
            If State.Selected Is Nothing Then
                ClockOffset = #1/1/1998#.AddSeconds(Steps * 2) - Date.Now
            Else
                State.Selected.SetTime(Steps)
            End If
            Return OK
        End If
        If Command = "p" OrElse Command = "o" OrElse Command.StartsWith("w :") Then Return OK
        Dim Device As Logger = State.Selected
        If Device Is Nothing Then Return FAILED
        If Command.Length = 2 AndAlso Command.StartsWith("g") Then
            State.Area = Val(Command.Substring(1))
            Return OK
        End If
        If Command = "m" AndAlso State.Area = 3 Then Return "." & Hex(Device.Identify) & vbLf & OK
        If Command.StartsWith("m$") AndAlso State.Area = 1 Then
            Dim Start As Integer = Convert.ToInt32(Command.Substring(2, 4), 16)
            Dim Data() As Byte = Device.Read(Start, Convert.ToInt32(Command.Substring(7, 4), 16) - Start)
            If Data Is Nothing Then Return FAILED
            Return String.Format(".{0:X4}:{1}", Start, Hex(Data)) & vbLf & OK
        End If
        If (Command.StartsWith("m$") OrElse Command = "m-1") AndAlso State.Area = 2 Then
            Dim Name As String = Format(Device.Serial, "X") & ".f2l"
            IO.File.WriteAllBytes(IO.Path.Combine(Folder, Name), Device.Log)
            Return "#0 MEM2 : """ & Name & """" & vbLf & OK
        End If
        If Command.StartsWith("w$") AndAlso State.Area = 1 Then
            Dim Text As String = Command.Substring(7)
            Dim Data(Text.Length \ 2 - 1) As Byte
            For i As Integer = 0 To Data.Length - 1
                Data(i) = Convert.ToByte(Text.Substring(i * 2, 2), 16)
            Next
            Return If(Device.Write(Convert.ToInt32(Command.Substring(2, 4), 16), Data), OK, FAILED)
        End If
        If Command = "c" AndAlso State.Area = 2 Then
            Device.ClearLog()
            Return OK
        End If
        If Command.StartsWith("acz") Then
            Device.AdjustCO2(CInt(Command.Substring(3)))
            Return OK
        End If
        If Command = "w-2" Then Return OK
        Return FAILED
    End Function

    Private Shared Function Hex(ByVal Data() As Byte) As String
        Return String.Concat(Data.Select(Function(b) b.ToString("X2")))
    End Function

    Private Shared Sub Send(ByVal Stream As NetworkStream, ByVal Text As String)
        Dim Data() As Byte = Encoding.UTF8.GetBytes(Text)
        Stream.Write(Data, 0, Data.Length)
    End Sub

End Class

' Drives one numbered COM port through a SerialPort and serves as the IPortDriver that
' Communication.Open creates for ePortType.COM. The constructor sets 57600 baud, 8 data bits, no
' parity and one stop bit; SetConfig can change these. Open and Close hold a lock on the instance
' and track state in m_PortOpen, which Read and Write check. Write clears pending input before
' sending, and Read polls until the requested byte count is buffered or the timeout plus the
' offset has passed. Exceptions are reported through Communication.ExceptionHandling.
Imports System.IO.Ports
Imports System.IO
Imports System.Threading

Public Class RS232
    Implements IPortDriver

    Private ComPort As SerialPort
    ''' <summary>
    ''' Set only by a successful Open and cleared by Close; Read and Write do nothing while it is
    ''' False.
    ''' </summary>
    Private m_PortOpen As Boolean

    ' verwendete COM-Port
    Private PortNumber As Integer

    ''' <summary>
    ''' Assigned by Communication.Open right after construction.
    ''' </summary>
    Private m_Handle As Integer
    Public Property Handle() As Integer Implements IPortDriver.Handle
        Get
            Return m_Handle
        End Get
        Set(ByVal Value As Integer)
            m_Handle = Value
        End Set
    End Property

    Public ReadOnly Property Port() As Communication.ePortType Implements IPortDriver.Port
        Get
            Return Communication.ePortType.COM
        End Get
    End Property

    ''' <summary>
    ''' Plain decimal text, so Communication's lookup matches only callers who pass the same form,
    ''' e.g. "5" but not "05".
    ''' </summary>
    Public ReadOnly Property Address() As String Implements IPortDriver.Address
        Get
            Return PortNumber.ToString
        End Get
    End Property

    Public ReadOnly Property IsOpen() As Boolean Implements IPortDriver.IsOpen
        Get
            Return m_PortOpen
        End Get
    End Property

    ''' <summary>
    ''' Added to every Read timeout.
    ''' </summary>
    Private m_TimeoutOffset As Integer

    Public Property TimeoutOffset() As Integer
        Get
            Return m_TimeoutOffset
        End Get
        Set(ByVal Value As Integer)
            m_TimeoutOffset = Value
        End Set
    End Property

    ' Comport - Initialisierung
    Public Sub New(ByVal DeviceNumber As Byte, ByVal Timeout As Integer)
        ' Only configures the port; it is opened later by Open. A DeviceNumber of 3 gives the name
        ' "COM3". With a 1000 ms WriteTimeout a blocked send throws TimeoutException, which Write
        ' catches without a report.
        Try
            ' Device Number wird zur Bildung der Addrese für serielle Ports verwendet
            PortNumber = DeviceNumber

            ' Zeitüberschreitungs-Parameter übernehmen
            m_TimeoutOffset = Timeout

            ' Comport initialisieren
            ComPort = New SerialPort
            ComPort.BaudRate = 57600
            ComPort.DataBits = 8
            ComPort.Parity = System.IO.Ports.Parity.None
            ComPort.StopBits = System.IO.Ports.StopBits.One
            ComPort.PortName = "COM" & PortNumber.ToString

            ComPort.WriteTimeout = 1000
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Shared Function PortExists(ByVal PortNumber As Integer) As Boolean
        Dim Ports() As String
        Try
            ' Names are compared exactly with "COM" plus the number; the function returns False
            ' when the port is absent or when the lookup throws.
            Ports = System.IO.Ports.SerialPort.GetPortNames()

            If Not (Ports Is Nothing) Then
                For I As Integer = 0 To Ports.Length - 1
                    If Ports(I) = "COM" & PortNumber.ToString Then
                        Return True
                    End If
                Next
            End If
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    Public Shared Function GetPortAdressses() As String()
        Try
            ' Returns Nothing if the lookup throws.
            Return System.IO.Ports.SerialPort.GetPortNames()
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    ' ComPort öffnen
    Public Function Open(ByVal WaitTime As Integer) As Communication.eOpenResult Implements IPortDriver.Open
        ' Locks the same object as Close. An already open port gives Busy, which
        ' Communication.Open treats as "retry". A missing port or one in use elsewhere
        ' (IOException or UnauthorizedAccessException) gives PortError without raising
        ' ExceptionEvent.
        SyncLock Me
            Try
                ' öffnen nur, wenn nicht bereits offen
                If m_PortOpen = False Then

                    ' Comport öffnen
                    ComPort.Open()

                    ' testen, ob port geöffnet
                    If Not ComPort.IsOpen Then
                        Return Communication.eOpenResult.PortError
                    End If

                    m_PortOpen = True
                    Return Communication.eOpenResult.Success
                Else
                    Return Communication.eOpenResult.Busy
                End If

            Catch ex As IOException
                ' Probleme beim Öffnen
                Return Communication.eOpenResult.PortError
            Catch ex As UnauthorizedAccessException
                ' Zugriff verweigert
                Return Communication.eOpenResult.PortError
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                Return Communication.eOpenResult.PortError
            End Try
        End SyncLock
    End Function

    Public Sub Close() Implements IPortDriver.Close
        SyncLock Me
            Try
                ' The flag is cleared even when closing throws, so a later Open will try again.
                If m_PortOpen Then
                    ComPort.Close()
                    m_PortOpen = False
                End If

            Catch ex As InvalidOperationException
                ' Port nicht geöffnet
                m_PortOpen = False
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                m_PortOpen = False
            End Try
        End SyncLock
    End Sub

    Public Sub Write(ByRef Data() As Byte) Implements IPortDriver.Write
        Try
            If m_PortOpen = False Then Exit Sub
            If Data Is Nothing Then Exit Sub

            ' Drops unread bytes from earlier traffic, so the next Read sees only what arrives
            ' after this send.
            ComPort.DiscardInBuffer()
            ComPort.Write(Data, 0, Data.Length)

            ' Sicherheitswartezeit bis nächster Befehl empfangsbereit ist
            Thread.Sleep(50)
        Catch ex As InvalidOperationException
            ' Port nicht geöffnet
        Catch ex As TimeoutException
            ' Timeout beim Senden
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Val reads the leading number of the whole string, so "9600,e,7,2,RTS" gives 9600 baud, even
    ''' parity, 7 data bits, two stop bits and RTS handshake. Pieces are compared case-sensitively,
    ''' and unmatched ones such as "9600" are ignored. Handshake is reset to None on each call,
    ''' while DTR is only ever switched on here. A string starting with a non-digit gives baud 0,
    ''' which throws, so none of the other settings are applied.
    ''' </summary>
    Public Sub SetConfig(ByVal ConfigString As String) Implements IPortDriver.SetConfig
        Dim C() As String

        Try
            C = ConfigString.Split(","c)

            ComPort.BaudRate = Val(ConfigString)
            ComPort.Handshake = System.IO.Ports.Handshake.None

            For Each piece As String In C
                If piece = "n" Then ComPort.Parity = System.IO.Ports.Parity.None
                If piece = "e" Then ComPort.Parity = System.IO.Ports.Parity.Even
                If piece = "7" Then ComPort.DataBits = 7
                If piece = "8" Then ComPort.DataBits = 8
                If piece = "1" Then ComPort.StopBits = System.IO.Ports.StopBits.One
                If piece = "2" Then ComPort.StopBits = System.IO.Ports.StopBits.Two
                If piece = "RTS" Then ComPort.Handshake = System.IO.Ports.Handshake.RequestToSend
                If piece = "DTR" Then ComPort.DtrEnable = True
            Next

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Length on success or -1 on a closed port, timeout or exception. With Timeout 200 and
    ''' offset 100 it gives up once more than 300 ms pass with fewer than Length bytes buffered.
    ''' </summary>
    Function Read(ByVal Length As Integer, ByRef Data() As Byte, ByVal Timeout As Integer) As Integer Implements IPortDriver.Read
        Dim ReadCount As Integer
        Dim T As Integer
        Dim L As Integer

        Try
            Read = -1
            If m_PortOpen = False Then Exit Function

            T = Environment.TickCount
            Do
                ' The 32-bit mask keeps the elapsed time correct when TickCount wraps around.
                If ((CLng(Environment.TickCount) - T) And &HFFFFFFFFL) > Timeout + m_TimeoutOffset Then Read = -1 : Exit Function
            Loop Until ComPort.BytesToRead >= Length

            ReadCount = ComPort.Read(Data, 0, Length)
            ' SerialPort.Read may return fewer bytes than asked for, so reading continues at the
            ' filled offset until Length bytes are in Data.
            While ReadCount < Length
                L = ComPort.Read(Data, ReadCount, Length - ReadCount)
                ReadCount = ReadCount + L
            End While
            Read = ReadCount
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Read = -1
        End Try
    End Function

End Class

' Keeps a shared list of port drivers (serial, serial API, USB, TCP) and routes open, configure,
' write, read and close requests to them by an integer handle. Open finds a driver by port type
' and address or creates one, gives it the next handle number, then retries the driver's Open
' until it succeeds, fails for a reason other than busy, or the wait runs out. Later calls pass
' that handle, which SearchDriver maps back to a list position. Exceptions are caught in each
' method and passed to ExceptionEvent subscribers instead of being thrown. With KeepOpen set,
' Close leaves ports open, and every driver is closed only at process exit.
Imports System.Threading

Public Class Communication

    Public Enum eOpenResult
        Unknown = 0
        Success = 1
        Busy = 2
        PortError = 3
    End Enum

    Public Delegate Sub ExceptionEventEventHandler(ByVal Msg As String, ByVal Stack As String)
    ''' <summary>
    ''' Raised by ExceptionHandling, which driver classes such as RS232 also call from their catch
    ''' blocks, with the message and stack trace.
    ''' </summary>
    Public Shared Event ExceptionEvent As ExceptionEventEventHandler
    ''' <summary>
    ''' The offsets are read only when Open creates a driver and are passed to its constructor.
    ''' </summary>
    Private Shared m_USBTimeoutOffset As Integer
    Private Shared m_RS232TimeoutOffset As Integer
    Private Shared _KeepOpen As Boolean

    Public Enum ePortType
        COM = 0
        USB = 1
        TCP = 2
        COM_API = 3
    End Enum

    ''' <summary>
    ''' Positions shift when DeletePortDriver removes an entry, so every call looks up the index
    ''' from the handle again.
    ''' </summary>
    Private Shared Driver As New List(Of IPortDriver)
    ''' <summary>
    ''' Only ever incremented, so each created driver gets a new handle and handles of deleted
    ''' drivers are not handed out again.
    ''' </summary>
    Private Shared HandleCount As Integer = 0

    Private Shared messagesLock As New Object()

    Private Shared m_EthernetTimeoutOffset As Integer = 500

    Public Shared Property EthernetTimeoutOffset() As Integer
        Get
            Return Communication.m_EthernetTimeoutOffset
        End Get
        Set(ByVal Value As Integer)
            Communication.m_EthernetTimeoutOffset = Value
        End Set
    End Property
    Public Shared Property USBTimeoutOffset() As Integer
        Get
            Return m_USBTimeoutOffset
        End Get
        Set(ByVal Value As Integer)
            m_USBTimeoutOffset = Value
        End Set
    End Property

    Public Shared Property RS232TimeoutOffset() As Integer
        Get
            Return m_RS232TimeoutOffset
        End Get
        Set(ByVal Value As Integer)
            m_RS232TimeoutOffset = Value
        End Set
    End Property

    Public Shared Property KeepOpen() As Boolean
        Get
            Return _KeepOpen
        End Get
        Set(ByVal value As Boolean)
            _KeepOpen = value
        End Set
    End Property

    Friend Shared Sub ExceptionHandling(ByVal Msg As String, ByVal Stack As String)
        RaiseEvent ExceptionEvent(Msg, Stack)
    End Sub
    ' search data in array
    Private Shared Function SearchDriver(ByVal Port As ePortType, ByVal Address As String) As Integer
        Dim I As Integer
        Dim Count As Integer = 0

        ' Returns the index of the last entry matching both port type and address, or -1 when none
        ' matches or the lookup throws.
        Try
            SearchDriver = -1
            If Driver Is Nothing Then Exit Function
            For I = 0 To Driver.Count - 1
                If Driver(I).Port = ePortType.USB Then Count = Count + 1
                If Driver(I).Port = Port And Driver(I).Address = Address Then
                    SearchDriver = I
                End If
            Next
        Catch ex As Exception
            ExceptionHandling(ex.Message, ex.StackTrace)
            SearchDriver = -1
        End Try
    End Function

    Private Shared Function SearchDriver(ByVal Handle As Integer) As Integer
        Dim I As Integer

        Try
            ' Returns the index of the entry with this handle, or -1 for an unknown handle.
            SearchDriver = -1
            If Driver Is Nothing Then Exit Function
            For I = 0 To Driver.Count - 1
                If Driver(I).Handle = Handle Then
                    SearchDriver = I
                End If
            Next
        Catch ex As Exception
            ExceptionHandling(ex.Message, ex.StackTrace)
            SearchDriver = -1
        End Try
    End Function

    Public Shared Function Open(ByVal Port As ePortType, ByVal Address As String, ByVal Wait As Integer) As Integer
        Static threadLocker As Integer
        Dim Index As Integer
        Dim timeout As Long
        Dim Result As eOpenResult

        Try
            ' The static threadLocker is shared by every call, so this spin lets only one thread
            ' at a time search for or create a driver; without it, two threads could each add a
            ' driver for the same address.
            While Interlocked.CompareExchange(threadLocker, 1, 0) = 1
                Thread.Sleep(10)
            End While

            ' Kept as the result if the wait ends while the driver still reports Busy.
            Open = -2           ' timeout

            ' Treiber suchen
            Index = SearchDriver(Port, Address)

            ' Treiber anlegen, wenn noch nicht vorhanden
            If Index = -1 Then
                ' For COM ports the address must convert to a Byte, so "3" works, while "300" or
                ' "abc" throws and Open returns -1.
                If Port = ePortType.COM Then
                    Driver.Add(New RS232(CByte(Address), m_RS232TimeoutOffset))
                End If
                If Port = ePortType.COM_API Then
                    Driver.Add(New RS232API(CByte(Address), m_RS232TimeoutOffset))
                End If
                If Port = ePortType.USB Then
                    Driver.Add(New USB(Address, m_USBTimeoutOffset))
                End If
                If Port = ePortType.TCP Then
                    Driver.Add(New TCP(Address, m_EthernetTimeoutOffset))
                End If
                ' The handle is set right after Add, so the new driver is always the last list
                ' entry.
                HandleCount += 1
                Driver(Driver.Count - 1).Handle = HandleCount
                Index = Driver.Count - 1
            End If

            ' wenn Port bereits offen und KeepOpen aktiv, dann nichts unternehmen
            If Driver(Index).IsOpen AndAlso KeepOpen Then
                ' With KeepOpen, an already open port is reused without calling the driver's Open
                ' again.
                Return Driver(Index).Handle
            End If

            ' Maximale Wartezeit mit Abbruchmöglichkeit
            timeout = Environment.TickCount

            ' Warteschleife, da das Aufbauen der TCP-Verbindung etwas länger dauern kann 
            ' (win 7 pro -> min. 6 Sek.)
            While ((Environment.TickCount - timeout) And &HFFFFFFFFL) <= Wait

                ' Port öffnen
                Result = Driver(Index).Open(Wait)

                ' Elapsed time is masked to 32 bits so a TickCount wrap still gives a small
                ' positive value: started at 2147483000 and now at -2147483000 gives 1296 ms.
                ' RS232.Open returns Busy for a port that is already open, so without KeepOpen a
                ' second Open keeps retrying every 10 ms until Wait passes and then returns -2.
                If Result = eOpenResult.Success Then
                    Open = Driver(Index).Handle
                    If Wait <> 1000 Then
                        Exit While
                    End If
                    Exit While
                Else
                    ' Any result other than Success or Busy ends the loop at once with -1.
                    If Result <> eOpenResult.Busy Then
                        Open = -1
                        Exit While
                    End If

                    ' else Wait
                    Thread.Sleep(10)
                End If
            End While

        Catch ex As Exception
            ExceptionHandling(ex.Message, ex.StackTrace)
            Open = -1
        Finally
            ' Runs on every exit path, including the early return for a reused port, so later Open
            ' calls are not blocked.
            Interlocked.Exchange(threadLocker, 0)
        End Try
    End Function


    Public Shared Sub Close(ByVal Handle As Integer)
        Dim Index As Integer

        ' Static flag ensures the ProcessExit handler is added only once, however often Close is
        ' called.
        Static Closing = False

        ' nicht schließen
        If Communication.KeepOpen Then

            ' wenn noch nicht geschehen, Prozess-Teardown-Event registrieren
            If Not Closing Then
                AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf CloseAllDrivers
                Closing = True
            End If

            ' hier nicht schließen
            Exit Sub
        End If

        Try
            ' Treiber suchen
            Index = SearchDriver(Handle)
            ' An unknown handle is ignored without a report.
            If Index >= 0 Then
                Driver(Index).Close()
            End If
        Catch ex As Exception
            ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Shared Sub Config(ByVal Handle As Integer, ByVal ConfigString As String)
        Dim Index As Integer
        Try
            Index = SearchDriver(Handle)
            ' The configuration string is passed to the driver unchanged, and an unknown handle is
            ' ignored.
            If Index >= 0 Then
                Driver(Index).SetConfig(ConfigString)
            End If
        Catch ex As Exception
            ExceptionHandling(ex.Message, ex.StackTrace)

        End Try
    End Sub

    Public Shared Sub Write(ByVal Handle As Integer, ByRef Data() As Byte)
        Dim Index As Integer

        Try
            Index = SearchDriver(Handle)
            ' Data is passed to the driver, and an unknown handle is ignored.
            If Index >= 0 Then
                Driver(Index).Write(Data)
            Else
                Index = -2
            End If
        Catch ex As Exception
            ExceptionHandling(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Public Shared Function Read(ByVal Handle As Integer, ByRef Data() As Byte, ByVal Timeout As Integer) As Integer
        Dim Index As Integer

        Try
            ' The requested count is Data.Length, so the buffer's size sets how many bytes are
            ' read. Results: the driver's count, -1 for a missing buffer, -2 for an unknown
            ' handle, -3 on an exception.
            If Data Is Nothing Then Return -1

            Index = SearchDriver(Handle)
            If Index >= 0 Then
                Return Driver(Index).Read(Data.Length, Data, Timeout)
            Else
                Return -2
            End If
        Catch ex As Exception
            ExceptionHandling(ex.Message, ex.StackTrace)
            Return -3
        End Try
    End Function

    Public Shared Function ReadAll(ByVal Handle As Integer, ByRef Data() As Byte, Timeout As Integer) As Integer

        Try
            Dim Index As Integer = SearchDriver(Handle)

            ' Only TCP drivers support ReadAll, so other port types return -2, just like an
            ' unknown handle.
            If Index >= 0 AndAlso TypeOf Driver(Index) Is TCP Then
                Return DirectCast(Driver(Index), TCP).ReadAll(Data, Timeout)
            End If

            Return -2
        Catch ex As Exception
            ExceptionHandling(ex.Message, ex.StackTrace)
            Return -3
        End Try

    End Function

    Public Shared Function ReadString(ByVal Handle As Integer, ByVal EndChar As Char, ByVal Timeout As Integer) As String
        Dim Index As Integer
        Dim A(0) As Byte
        Dim Result As Integer
        Dim RString As String = ""

        Try
            Index = SearchDriver(Handle)
            If Index >= 0 Then
                ' Reads one byte at a time. The first byte may take the caller's full Timeout, and
                ' each later byte only 50 ms. The end character is kept in the result, so the
                ' bytes "OK" followed by a carriage return and EndChar = carriage return give "OK"
                ' plus the carriage return.
                Do
                    Result = Driver(Index).Read(1, A, Timeout)
                    If Result = 1 Then
                        RString = RString & Chr(A(0))
                        Timeout = 50
                    End If
                Loop Until Result <= 0 Or (A(0) = Asc(EndChar))
                Return RString
            Else
                Return ""
            End If
        Catch ex As Exception
            ExceptionHandling(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' After removal the handle no longer resolves, and a later Open for the same address creates a
    ''' new driver with a new handle.
    ''' </summary>
    Public Shared Sub DeletePortDriver(ByVal Port As ePortType, ByVal Address As String)
        Dim Index As Integer

        Try
            Index = SearchDriver(Port, Address)
            If Index <> -1 Then

                If Driver(Index).IsOpen Then Driver(Index).Close()
                Driver.RemoveAt(Index)
            End If
        Catch ex As Exception
            ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'Close All Comports
    Private Shared Sub CloseAllDrivers(ByVal sender As Object, ByVal e As EventArgs)
        ' alle Treiber schließen
        If Not (Driver Is Nothing) Then
            ' Registered by Close on ProcessExit while KeepOpen is set; closes each driver that is
            ' still open.
            For Each drv As IPortDriver In Driver
                If drv.IsOpen Then drv.Close()
            Next
        End If
    End Sub

End Class

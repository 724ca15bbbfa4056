' Drives a serial COM port through direct kernel32 calls and exposes it through the IPortDriver
' contract of open, configure, write, read and close. SetConfig and the constructor fill the line
' settings held in private fields. Open turns those fields into a DCB, applies it and sets buffer
' sizes and timeouts on a synchronous handle. Write and Read then use that handle directly with
' blocking WriteFile and ReadFile calls. Each Read recomputes its timeout from the caller's value
' plus TimeoutOffset before reading. Open and Close lock on the instance; Write and Read do not.
Imports System.IO.Ports
Imports System.Runtime.InteropServices

Public Class RS232API
    Implements IPortDriver, IDisposable
#Region "Variable Area"
    'internal variables for settings properties
    Private mhRS As Int32 = -1
    Private miPort As Integer = 1
    ''' <summary>
    ''' Total read timeout in milliseconds applied by pSetTimeout; Open uses this initial 70, and
    ''' each Read replaces it with its Timeout argument plus m_TimeoutOffset.
    ''' </summary>
    Private miTimeout As Integer = 70
    Private miBaudRate As Integer = 9600
    Private meParity As DataParity = DataParity.Parity_None
    ''' <summary>
    ''' Zero is not a named DataStopBit member; the constructor replaces it with StopBit_1 before
    ''' any Open.
    ''' </summary>
    Private meStopBit As DataStopBit = CType(0, DataStopBit)
    Private miDataBit As Integer = 8
    ''' <summary>
    ''' Evaluates to 512; used as both SetupComm queue sizes and as the read length when Read is
    ''' asked for zero bytes.
    ''' </summary>
    Private miBufferSize As Integer = 1024 / 2

    ''' <summary>
    ''' Receive buffer reallocated by each Read, so an array already handed to a caller is not
    ''' overwritten by a later Read.
    ''' </summary>
    Private mabtRxBuf() As Byte
    Private mbDisposed As Boolean

    ''' <summary>
    ''' True only between a successful Open and the next Close; Write and Read do nothing while it
    ''' is False.
    ''' </summary>
    Private m_PortOpen As Boolean
    Private PortNumber As Integer
    ''' <summary>
    ''' m_Handle is only stored and returned by the Handle property; the I/O calls use mhRS instead.
    ''' </summary>
    Private m_Handle, m_TimeoutOffset As Integer
#End Region

#Region "Constants"
    'Purge commands
    Private Const PURGE_RXABORT As Int32 = &H2
    Private Const PURGE_RXCLEAR As Int32 = &H8
    Private Const PURGE_TXABORT As Int32 = &H1
    Private Const PURGE_TXCLEAR As Int32 = &H4

    'Win32 constants
    Private Const GENERIC_READ As Int32 = &H80000000
    Private Const GENERIC_WRITE As Int32 = &H40000000
    Private Const OPEN_EXISTING As Int32 = 3
    Private Const INVALID_HANDLE_VALUE As Int32 = -1
    Private Const IO_BUFFER_SIZE As Integer = 1024
    Private Const FILE_FLAG_OVERLAPPED = &H40000000
    Private Const ERROR_IO_PENDING = 997
    Private Const WAIT_OBJECT_0 = 0
    Private Const ERROR_IO_INCOMPLETE = 996
    Private Const WAIT_TIMEOUT = &H102
    Private Const INFINITE As Int32 = &HFFFFFFFF

#End Region

#Region "Enumerations"
    ' data types
    Public Enum DataStopBit As Integer
        StopBit_1 = 1
        StopBit_2 = 2
    End Enum

    ''' <summary>
    ''' Numeric values match the Win32 parity codes written into DCB.Parity, and Open also uses them
    ''' as an index into "NOEM" to pick the letter for BuildCommDCB (0 gives N, 2 gives E).
    ''' </summary>
    Public Enum DataParity
        Parity_None = 0
        Parity_Odd = 1
        Parity_Even = 2
        Parity_Mark = 3
    End Enum
#End Region

#Region "Structure"
    ' DCB Structure
    <StructLayoutAttribute(LayoutKind.Sequential, Pack:=1)> Private Structure DCB
        ''' <summary>
        ''' Managed mirror of the Win32 DCB passed by reference to GetCommState, BuildCommDCB and
        ''' SetCommState; Pack 1 and the field order must stay as they are for the native calls to
        ''' read the fields at the right offsets.
        ''' </summary>
        Dim DCBlength As Integer
        Dim BaudRate As Integer
        ''' <summary>
        ''' Holds the packed Win32 DCB flag bits in one Integer; Open overwrites the whole value.
        ''' </summary>
        Dim Bits1 As Integer
        Dim wReserved As Short
        Dim XonLim As Short
        Dim XoffLim As Short
        Dim ByteSize As Byte
        Dim Parity As Byte
        Dim StopBits As Byte
        Dim XonChar As Char
        Dim XoffChar As Char
        Dim ErrorChar As Char
        Dim EofChar As Char
        Dim EvtChar As Char
        Dim wReserved2 As Short
    End Structure

    <StructLayoutAttribute(LayoutKind.Sequential, Pack:=1)> Private Structure COMMCONFIG
        Dim dwSize As Integer
        Dim wVersion As Short
        Dim wReserved As Short
        Dim dcbx As DCB
        Dim dwProviderSubType As Integer
        Dim dwProviderOffset As Integer
        Dim dwProviderSize As Integer
        Dim wcProviderData As Byte
    End Structure

    ''' <summary>
    ''' Passed to SetCommTimeouts; all values are milliseconds, and pSetTimeout fills every field on
    ''' each call.
    ''' </summary>
    <StructLayoutAttribute(LayoutKind.Sequential, Pack:=1)> Private Structure COMMTIMEOUTS
        Dim ReadIntervalTimeout As Integer
        Dim ReadTotalTimeoutMultiplier As Integer
        Dim ReadTotalTimeoutConstant As Integer
        Dim WriteTotalTimeoutMultiplier As Integer
        Dim WriteTotalTimeoutConstant As Integer
    End Structure
#End Region

#Region "Properties"
    ''' <summary>
    ''' Added to every Read timeout; the constructor seeds it from its Timeout argument.
    ''' </summary>
    Public Property TimeoutOffset() As Integer
        Get
            Return m_TimeoutOffset
        End Get
        Set(value As Integer)
            m_TimeoutOffset = value
        End Set
    End Property

    Public Property Handle() As Integer Implements IPortDriver.Handle
        Get
            Return m_Handle
        End Get

        Set(value As Integer)
            m_Handle = value
        End Set
    End Property

    Public ReadOnly Property Port() As Communication.ePortType Implements IPortDriver.Port
        Get
            Return Communication.ePortType.COM_API
        End Get
    End Property

    ''' <summary>
    ''' Port number as text, for example "3" for a driver built with DeviceNumber 3.
    ''' </summary>
    Public ReadOnly Property Address() As String Implements IPortDriver.Address
        Get
            Return PortNumber.ToString()
        End Get
    End Property

    Public ReadOnly Property Timeout() As Integer
        Get
            Return miTimeout
        End Get
    End Property

    Public ReadOnly Property Parity() As DataParity
        Get
            Return meParity
        End Get
    End Property

    Public ReadOnly Property StopBit() As DataStopBit
        Get
            Return meStopBit
        End Get
    End Property

    Public ReadOnly Property BaudRate() As Integer
        Get
            Return miBaudRate
        End Get
    End Property

    Public ReadOnly Property DataBit() As Integer
        Get
            Return miDataBit
        End Get
    End Property

    Public ReadOnly Property BufferSize() As Integer
        Get
            Return miBufferSize
        End Get
    End Property

    Public ReadOnly Property IsOpen() As Boolean Implements IPortDriver.IsOpen
        Get
            Return m_PortOpen
        End Get
    End Property
#End Region

#Region "Enumerations"

    Public Enum Mode
        NonOverlapped
        Overlapped
    End Enum

    ''' <summary>
    ''' Flag values match the Win32 PURGE_ codes and are combined with Or for PurgeComm.
    ''' </summary>
    Private Enum PurgeBuffers
        RXAbort = 2
        RXClear = 8
        TxAbort = 1
        TxClear = 4
    End Enum

    <Flags()> Public Enum EventMasks
        RxChar = 1
        RXFlag = 2
        TxBufferEmpty = 4
        ClearToSend = 8
        DataSetReady = 16
        ReceiveLine = 32
        Break = 64
        StatusError = 128
        Ring = 256
    End Enum

    <Flags()> Public Enum ModemStatusBits
        ClearToSendOn = 16
        DataSetReadyOn = 32
        RingIndicatorOn = 64
        CarrierDetect = 128
    End Enum

    ''' <summary>
    ''' Values follow the Win32 EscapeCommFunction codes (SETRTS = 3 through CLRBREAK = 9).
    ''' </summary>
    Private Enum Lines
        SetRts = 3
        ClearRts = 4
        SetDtr = 5
        ClearDtr = 6
        ResetDev = 7
        SetBreak = 8
        ClearBreak = 9
    End Enum
#End Region

#Region "Structures"

    <StructLayoutAttribute(LayoutKind.Sequential, Pack:=1)> Structure OVERLAPPED
        Dim Internal As Integer
        Dim InternalHigh As Integer
        Dim Offset As Integer
        Dim OffsetHigh As Integer
        Dim hEvent As Integer
    End Structure

#End Region

#Region "Win32 Imports"

    ''' <summary>
    ''' Declare without Ansi or Unicode uses ANSI marshalling, and handles are passed as 32-bit
    ''' Integers throughout.
    ''' </summary>
    Private Declare Function SetCommState Lib "kernel32.dll" Alias "SetCommState" (ByVal hCommDev As Integer, ByRef lpDCB As DCB) As Integer


    Private Declare Function GetCommState Lib "kernel32.dll" Alias "GetCommState" (ByVal hCommDev As Integer, ByRef lpDCB As DCB) As Integer

    Private Declare Function BuildCommDCB Lib "kernel32.dll" Alias "BuildCommDCB" (ByVal lpDef As String, ByRef lpDCB As DCB) As Integer

    Private Declare Function SetupComm Lib "kernel32.dll" Alias "SetupComm" (ByVal hFile As Integer, ByVal dwInQueue As Integer, ByVal dwOutQueue As Integer) As Integer
    Private Declare Function SetCommTimeouts Lib "kernel32.dll" Alias "SetCommTimeouts" (ByVal hFile As Integer, ByRef lpCommTimeouts As COMMTIMEOUTS) As Integer
    Private Declare Function GetCommTimeouts Lib "kernel32.dll" Alias "GetCommTimeouts" (ByVal hFile As Integer, ByRef lpCommTimeouts As COMMTIMEOUTS) As Integer

    Private Declare Function ClearCommError Lib "kernel32.dll" Alias "ClearCommError" (ByVal hFile As Integer, ByVal lpErrors As Integer, ByVal l As Integer) As Integer
    Private Declare Function PurgeComm Lib "kernel32.dll" Alias "PurgeComm" (ByVal hFile As Integer, ByVal dwFlags As Integer) As Integer
    Private Declare Function EscapeCommFunction Lib "kernel32.dll" Alias "EscapeCommFunction" (ByVal hFile As Integer, ByVal ifunc As Long) As Boolean
    Private Declare Function WaitCommEvent Lib "kernel32.dll" Alias "WaitCommEvent" (ByVal hFile As Integer, ByRef Mask As EventMasks, ByRef lpOverlap As OVERLAPPED) As Integer
    Private Declare Function WriteFile Lib "kernel32.dll" Alias "WriteFile" (ByVal hFile As Integer, ByVal Buffer As Byte(), ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, ByRef lpOverlapped As OVERLAPPED) As Integer
    Private Declare Function ReadFile Lib "kernel32.dll" Alias "ReadFile" (ByVal hFile As Integer, ByVal Buffer As Byte(), ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByRef lpOverlapped As OVERLAPPED) As Integer
    Private Declare Function CreateFile Lib "kernel32.dll" Alias "CreateFile" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As Integer, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Int32

    Private Declare Function CloseHandle Lib "kernel32.dll" Alias "CloseHandle" (ByVal hObject As Integer) As Integer


    Private Declare Function FormatMessage Lib "kernel32.dll" Alias "FormatMessage" (ByVal dwFlags As Integer, ByVal lpSource As Integer, ByVal dwMessageId As Integer, ByVal dwLanguageId As Integer, ByVal lpBuffer As String, ByVal nSize As Integer, ByVal Arguments As Integer) As Integer


    Public Declare Function GetCommModemStatus Lib "kernel32.dll" Alias "GetCommModemStatus" (ByVal hFile As Integer, ByRef lpModemStatus As Integer) As Boolean

    Private Declare Function CreateEvent Lib "kernel32.dll" Alias "CreateEvent" (ByVal lpEventAttributes As Integer, ByVal bManualReset As Integer, ByVal bInitialState As Integer, ByVal lpName As String) As Integer


    Private Declare Function GetLastError Lib "kernel32.dll" Alias "GetLastError" () As Integer


    Private Declare Function WaitForSingleObject Lib "kernel32.dll" Alias "WaitForSingleObject" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer

    Private Declare Function GetOverlappedResult Lib "kernel32.dll" Alias "GetOverlappedResult" (ByVal hFile As Integer, ByRef lpOverlapped As OVERLAPPED, ByRef lpNumberOfBytesTransferred As Integer, ByVal bWait As Integer) As Integer


    Private Declare Function SetCommMask Lib "kernel32.dll" Alias "SetCommMask" (ByVal hFile As Integer, ByVal lpEvtMask As Integer) As Integer

    Private Declare Function GetDefaultCommConfig Lib "kernel32.dll" Alias "GetDefaultCommConfig" (ByVal lpszName As String, ByRef lpCC As COMMCONFIG, ByRef lpdwSize As Long) As Long

#End Region

    ''' <summary>
    ''' Only stores settings and opens nothing: baud 19200, 8 data bits, no parity, one stop bit;
    ''' the Timeout argument becomes the per-read offset, not the read timeout itself.
    ''' </summary>
    Sub New(ByVal DeviceNumber As Byte, ByVal Timeout As Integer)
        Try
            PortNumber = DeviceNumber
            miPort = DeviceNumber
            m_TimeoutOffset = Timeout

            miBaudRate = 19200
            miDataBit = 8
            meParity = DataParity.Parity_None
            meStopBit = DataStopBit.StopBit_1
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Matches "COM" plus the number against the names SerialPort reports, so 3 matches "COM3";
    ''' returns False when nothing matches or when an exception was logged.
    ''' </summary>
    Public Shared Function PortExists(ByVal PortNumber As Integer) As Boolean
        Try
            Dim Ports() As String = SerialPort.GetPortNames()
            If Ports IsNot Nothing Then
                For i As Integer = 0 To Ports.Length - 1
                    If Ports(i) = "COM" & PortNumber.ToString() Then
                        Return True
                    End If
                Next
            End If
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Returns Busy if already open, PortError for a port number of zero or any failure raised as
    ''' ApplicationException, Unknown after logging any other exception. WaitTime is not read.
    ''' </summary>
    Public Function Open(ByVal WaitTime As Integer) As Communication.eOpenResult Implements IPortDriver.Open
        Dim portDcb As DCB
        Dim lpEvents As Integer
        SyncLock Me
            Try
                If Not (m_PortOpen) Then
                    Dim dwMode = 0
                    If (miPort > 0) Then
                        Try
                            ' The \\.\ device prefix lets names such as COM12 open as well as COM1
                            ' to COM9; share mode 0 asks for exclusive access, and flags 0 give a
                            ' non-overlapped, blocking handle.
                            mhRS = CreateFile("\\.\COM" & miPort.ToString, GENERIC_READ Or GENERIC_WRITE, 0, 0, OPEN_EXISTING, dwMode, 0)

                            If mhRS <> INVALID_HANDLE_VALUE Then

                                ' Clears any pending error state, then drops stale bytes in both
                                ' directions before the new settings are applied.
                                ClearCommError(mhRS, lpEvents, 0)
                                PurgeComm(mhRS, PurgeBuffers.RXClear Or PurgeBuffers.TxClear)

                                ' Loads the current state so fields that BuildCommDCB does not set
                                ' keep the driver's existing values.
                                GetCommState(mhRS, portDcb)
                                Dim Par As String = "NOEM"
                                ' With meParity Parity_Even (2), Substring(2, 1) yields "E", so
                                ' the definition string reads "baud=19200 parity=E data=8 stop=1".
                                Par = Par.Substring(meParity, 1)

                                BuildCommDCB(String.Format("baud={0} parity={1} data={2} stop={3}", miBaudRate, Par, miDataBit, CType(meStopBit, Integer)), portDcb)
                                ' Replaces all flag bits BuildCommDCB set with a value that keeps
                                ' only the lowest bit, which is fBinary in the Win32 layout.
                                portDcb.Bits1 = 1
                                ' Writes the numeric parity code directly, overriding what
                                ' BuildCommDCB produced from the letter.
                                portDcb.Parity = meParity

                                ' On rejection the handle is closed here, because Close only
                                ' releases it when m_PortOpen is already True.
                                If (SetCommState(mhRS, portDcb) = 0) Then
                                    CloseHandle(mhRS)
                                    mhRS = INVALID_HANDLE_VALUE
                                    Close()
                                    Throw New ApplicationException
                                Else
                                    ' Sets both driver queues to miBufferSize before the timeouts;
                                    ' m_PortOpen becomes True only after both calls.
                                    SetupComm(mhRS, miBufferSize, miBufferSize)
                                    pSetTimeout()
                                    m_PortOpen = True
                                    Return Communication.eOpenResult.Success
                                End If
                            Else
                                Throw New ApplicationException
                            End If
                        Catch ex As Exception When Not (ex.Message.StartsWith("Open Error:"))
                            Me.Close()
                            Throw New ApplicationException(ex.Message, ex)
                        End Try
                    Else
                        Return Communication.eOpenResult.PortError
                    End If
                Else
                    Return Communication.eOpenResult.Busy
                End If

            Catch ex As ApplicationException
                Return Communication.eOpenResult.PortError
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                Return Communication.eOpenResult.Unknown
            End Try
        End SyncLock
    End Function
    ''' <summary>
    ''' Reapplies miTimeout as the read limit; with the interval and multiplier at zero, ReadFile
    ''' returns when the requested bytes arrive or miTimeout milliseconds pass, whichever comes
    ''' first.
    ''' </summary>
    Private Sub pSetTimeout()
        If mhRS <> INVALID_HANDLE_VALUE Then
            Dim times As COMMTIMEOUTS
            times.ReadIntervalTimeout = 0
            times.ReadTotalTimeoutMultiplier = 0
            times.ReadTotalTimeoutConstant = miTimeout
            ' Write limit is 10 ms per byte plus 100 ms, so a 20-byte write may block for up to
            ' 300 ms.
            times.WriteTotalTimeoutMultiplier = 10
            times.WriteTotalTimeoutConstant = 100
            SetCommTimeouts(mhRS, times)

        End If
    End Sub

    ''' <summary>
    ''' Safe to call repeatedly: once m_PortOpen is False it does nothing. Any exception still
    ''' leaves the port marked closed.
    ''' </summary>
    Public Sub Close() Implements IPortDriver.Close
        SyncLock Me
            Try
                If m_PortOpen Then
                    If mhRS <> INVALID_HANDLE_VALUE Then
                        CloseHandle(mhRS)
                        mhRS = INVALID_HANDLE_VALUE
                    End If
                    m_PortOpen = False
                End If
            Catch ex As InvalidOperationException
                m_PortOpen = False
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                m_PortOpen = False
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Writes synchronously on the calling thread. A Nothing array or a closed port does nothing;
    ''' WriteFile failures are raised as ApplicationException and then caught below without reaching
    ''' the caller.
    ''' </summary>
    Public Sub Write(ByRef Data() As Byte) Implements IPortDriver.Write
        Try
            If m_PortOpen Then
                If Data Is Nothing Then
                    Exit Sub
                End If
                Dim l_BytesWritten As Integer ' count of bytes successfully written
                If mhRS = INVALID_HANDLE_VALUE Then
                    Throw New ApplicationException
                End If
                Try

                    ' Discards unread input as well as pending output before every write, so a
                    ' reply must be read after the write, not before it.
                    PurgeComm(mhRS, PurgeBuffers.TxClear Or PurgeBuffers.RXClear)

                    ' A zero return means WriteFile failed; the message carries how many of the
                    ' bytes went out.
                    If WriteFile(mhRS, Data, Data.Length, l_BytesWritten, Nothing) = 0 Then
                        Throw New ApplicationException("Write Error - Bytes Written " & l_BytesWritten.ToString() & " of " & Data.Length.ToString)
                    End If
                Catch ex As Exception
                    Throw New ApplicationException("Write Error: " & ex.Message, ex)
                End Try
            End If

        Catch ex As InvalidOperationException
        Catch ex As ApplicationException
        Catch ex As Exception
            ' Only exceptions other than InvalidOperationException and ApplicationException get
            ' here to be logged; those two are caught above and dropped.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Parses text such as "9600,e,7,1": Val reads the leading 9600 and stops at the comma, then
    ''' each item sets parity, data bits or stop bits. Items that match nothing, including the baud
    ''' value, are ignored. Settings reach the port only on the next Open.
    ''' </summary>
    Public Sub SetConfig(ByVal ConfigString As String) Implements IPortDriver.SetConfig
        Try
            Dim strValue() As String = ConfigString.Split(",")
            'first value is baudrate
            miBaudRate = Val(ConfigString)
            For Each Item In strValue
                ' Only n and e are recognised, so odd and mark parity cannot be chosen through
                ' this method.
                If Item = "n" Then meParity = DataParity.Parity_None
                If Item = "e" Then meParity = DataParity.Parity_Even
                If Item = "7" Then miDataBit = 7
                If Item = "8" Then miDataBit = 8
                If Item = "1" Then meStopBit = DataStopBit.StopBit_1
                If Item = "2" Then meStopBit = DataStopBit.StopBit_2
            Next
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Blocks until Length bytes arrive or the timeout passes. Returns the byte count, 0 when the
    ''' port is closed or the read fails, and -1 after logging any other exception. Data is replaced
    ''' only when the full Length arrived.
    ''' </summary>
    Public Function Read(ByVal Length As Integer, ByRef Data() As Byte, ByVal Timeout As Integer) As Integer Implements IPortDriver.Read
        Try
            Dim l_BytesRead As Integer
            If m_PortOpen Then
                If Length = 0 Then
                    ' Zero means read up to miBufferSize (512) bytes.
                    Length = miBufferSize
                End If

                If mhRS = INVALID_HANDLE_VALUE Then
                    Throw New ApplicationException
                End If
                Try
                    ' With Timeout 50 and an offset of 70, the read waits up to 120 ms;
                    ' pSetTimeout must run before ReadFile for the new value to apply.
                    miTimeout = Timeout + m_TimeoutOffset
                    pSetTimeout()
                    ReDim mabtRxBuf(Length - 1)
                    If ReadFile(mhRS, mabtRxBuf, Length, l_BytesRead, Nothing) = 0 Then
                        Throw New ApplicationException
                    Else
                        ' A short read returns its count but leaves Data as it was, so callers
                        ' must compare the result with Length before using Data.
                        If l_BytesRead < Length Then
                            'handling flag method.all or nothing
                            Read = l_BytesRead
                        Else
                            Read = l_BytesRead
                            Data = mabtRxBuf
                        End If

                    End If
                Catch ex As Exception
                    Throw New ApplicationException
                End Try
            End If
        Catch ex As ApplicationException
            ' Also the result for read failures, which the inner handler converts to
            ' ApplicationException.
            Read = 0
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Read = -1
        End Try
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean = False ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' disposedValue makes repeated calls no-ops; Close runs only for managed disposal while a
        ' handle is still held.
        If Not Me.disposedValue Then
            If disposing Then
                If (mbDisposed = False) Then
                    If mhRS <> INVALID_HANDLE_VALUE Then
                        Try
                            Close()
                        Finally
                            mbDisposed = True
                            ' Take yourself off the Finalization queue 
                            ' to prevent finalization code for this object
                            ' from executing a second time.
                            GC.SuppressFinalize(Me)
                        End Try
                    End If
                End If
            End If
        End If
        ' Set even for a finaliser-style call with disposing False, which releases nothing.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Called here as well, so finalisation is suppressed even when Dispose(True) found no
        ' handle to close.
        GC.SuppressFinalize(Me)
    End Sub

#End Region
End Class

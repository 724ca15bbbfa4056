' Drives a USB serial adapter through the FTDI D2XX native library as one implementation of
' IPortDriver. Shared helpers list attached devices by location ID or serial number and build
' address strings, such as "1234" or "SN_ABC", that the constructor parses back; they can also ask
' the driver to reload. An instance is created with such an address. Open gets a native handle by
' location or by serial, SetConfig applies baud and framing, Write and Read move bytes through
' that handle, and Close releases it. Open and Close are serialized with SyncLock plus an
' interlocked flag, while Write and Read check only m_PortOpen. Most failures go to
' Communication.ExceptionHandling instead of being rethrown.
Option Explicit On

Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Diagnostics

#Region "IxlaVia Communication"
Public Class USB
    Implements IPortDriver

#Region "FTDI DLL imports"
    ''' <summary>
    ''' FT_GetDeviceInfoDetail writes its integer type code straight into a field of this enum, so
    ''' the declaration order decides which code maps to which name.
    ''' </summary>
    Public Enum FT_DEVICE
        FT_DEVICE_BM
        FT_DEVICE_AM
        FT_DEVICE_100AX
        FT_DEVICE_UNKNOWN
        FT_DEVICE_2232
        FT_DEVICE_232R
        FT_DEVICE_2232H
        FT_DEVICE_4232H
        FT_DEVICE_232H
        FT_DEVICE_X_SERIES
    End Enum

    ''' <summary>
    ''' Status codes returned by the D2XX calls; this class compares results against FT_OK,
    ''' FT_DEVICE_NOT_FOUND, FT_DEVICE_NOT_OPENED and FT_IO_ERROR.
    ''' </summary>
    Const FT_OK As Integer = 0
    Const FT_INVALID_HANDLE As Integer = 1
    Const FT_DEVICE_NOT_FOUND As Integer = 2
    Const FT_DEVICE_NOT_OPENED As Integer = 3
    Const FT_IO_ERROR As Integer = 4
    Const FT_INSUFFICIENT_RESOURCES As Integer = 5
    Const FT_INVALID_PARAMETER As Integer = 6
    Const FT_INVALID_BAUD_RATE As Integer = 7
    Const FT_DEVICE_NOT_OPENED_FOR_ERASE As Integer = 8
    Const FT_DEVICE_NOT_OPENED_FOR_WRITE As Integer = 9
    Const FT_FAILED_TO_WRITE_DEVICE As Integer = 10
    Const FT_EEPROM_READ_FAILED As Integer = 11
    Const FT_EEPROM_WRITE_FAILED As Integer = 12
    Const FT_EEPROM_ERASE_FAILED As Integer = 13
    Const FT_EEPROM_NOT_PRESENT As Integer = 14
    Const FT_EEPROM_NOT_PROGRAMMED As Integer = 15
    Const FT_INVALID_ARGS As Integer = 16
    Const FT_OTHER_ERROR As Integer = 17

    ''' <summary>
    ''' The open flags tell FT_OpenEx how to read its first argument: a location value or a pointer
    ''' to an ANSI serial string. The list flags, combined as FT_LIST_ALL Or FT_OPEN_BY_LOCATION,
    ''' make FT_ListDevices fill an Integer array with location IDs.
    ''' </summary>
    Private Const FT_OPEN_BY_SERIAL_NUMBER As Integer = 1
    Private Const FT_OPEN_BY_DESCRIPTION As Integer = 2
    Private Const FT_OPEN_BY_LOCATION As Integer = 4
    Private Const FT_LIST_NUMBER_ONLY As Long = &H80000000
    Private Const FT_LIST_BY_INDEX As Long = &H40000000
    Private Const FT_LIST_ALL As Long = &H20000000
    Private Const FT_PURGE_RX As Integer = 1
    Private Const FT_PURGE_TX As Integer = 2

    ''' <summary>
    ''' Both declarations bind to FT_ListDevices. This one receives the device count through a ByRef
    ''' Integer, and the next one fills an array instead.
    ''' </summary>
    Public Declare Function FT_GetNumDevices Lib "FTD2XX.DLL" Alias "FT_ListDevices" (ByRef arg1 As Integer, ByVal arg2 As String, ByVal dwFlags As Integer) As Integer
    Public Declare Function FT_ListDevices Lib "FTD2XX.DLL" Alias "FT_ListDevices" (ByVal arg1 As Integer(), ByVal arg2 As String, ByVal dwFlags As Integer) As Integer
    Public Declare Function FT_Open Lib "FTD2XX.DLL" (ByVal intDeviceNumber As Integer, ByRef ftHandle As Integer) As Integer
    Public Declare Function FT_OpenEx Lib "FTD2XX.DLL" (ByVal arg1 As IntPtr, ByVal arg2 As Integer, ByRef ftHandle As Integer) As Integer
    Public Declare Function FT_Close Lib "FTD2XX.DLL" (ByVal ftHandle As Integer) As Integer
    Public Declare Function FT_Read Lib "FTD2XX.DLL" (ByVal ftHandle As Integer, ByVal lpszBuffer As Byte(), ByVal dwBufferSize As Integer, ByRef lpdwBytesReturned As Integer) As Integer
    Public Declare Function FT_Write Lib "FTD2XX.DLL" (ByVal ftHandle As Integer, ByVal lpszBuffer As Byte(), ByVal dwBufferSize As Integer, ByRef lpdwBytesWritten As Integer) As Integer
    Public Declare Function FT_SetBaudRate Lib "FTD2XX.DLL" (ByVal ftHandle As Integer, ByVal dwBaudRate As Integer) As Integer
    Public Declare Function FT_SetDataCharacteristics Lib "FTD2XX.DLL" (ByVal ftHandle As Integer, ByVal dbWordLength As Byte, ByVal dbStopBits As Byte, ByVal dbParity As Byte) As Integer
    Public Declare Function FT_SetFlowControl Lib "FTD2XX.DLL" (ByVal ftHandle As Integer, ByVal dwFlowControl As Integer, ByVal dbXonChar As Byte, ByVal dbXoffChar As Byte) As Integer
    Public Declare Function FT_SetChars Lib "FTD2XX.DLL" (ByVal ftHandle As Integer, ByVal dbEventChar As Byte, ByVal dbEventCharEnabled As Byte, ByVal dbErrorChar As Byte, ByVal dbErrorCharEnabled As Byte) As Integer
    Public Declare Function FT_SetTimeouts Lib "FTD2XX.DLL" (ByVal ftHandle As Integer, ByVal dwReadTimeout As Integer, ByVal dwWriteTimeout As Integer) As Integer
    Public Declare Function FT_Purge Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngMask As Integer) As Integer
    Public Declare Function FT_Rescan Lib "FTD2XX.DLL" () As Integer
    Public Declare Function FT_Reload Lib "FTD2XX.DLL" (ByVal VID As Integer, ByVal PID As Integer) As Integer
    Public Declare Function FT_CreateDeviceInfoList Lib "FTD2XX.DLL" (ByRef lpdwNumDevs As Integer) As Integer
    ''' <summary>
    ''' The String parameters are marshaled from the Declare as writable ANSI buffers, so callers
    ''' pass pre-padded strings that the native call fills in place.
    ''' </summary>
    Public Declare Function FT_GetDeviceInfoDetail Lib "FTD2XX.DLL" (ByVal dwIndex As Integer, ByRef lpdwFlags As Integer, ByRef lpdwType As Integer, ByRef lpdwID As Integer, ByRef lpdwLocId As Integer, ByVal pcSerialNumber As String, ByVal pcDescription As String, ByRef FT_HANDLE As Integer) As Integer
    Public Declare Function FT_ResetPort Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Public Declare Function FT_CyclePort Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer

    ''' <summary>
    ''' One device entry built by GetDeviceInfoList. FT_GetDeviceInfoDetail fills its fields by
    ''' reference, and the two strings are cut at their first null character.
    ''' </summary>
    Public Class FT_DEVICE_INFO_NODE
        Public Flags As UInteger
        Public Type As FT_DEVICE
        Public ID As UInteger
        Public LocId As UInteger
        Public SerialNumber As String
        Public Description As String
        Public ftHandle As IntPtr
    End Class

#End Region

    ''' <summary>
    ''' Native handle from FT_OpenEx. It is meaningful only while m_PortOpen is True, and Read,
    ''' Write, SetConfig and Close all use it.
    ''' </summary>
    Private FT_Handle As Integer
    Private m_PortOpen As Boolean
    ''' <summary>
    ''' Constructor results: the raw address, the location ID (-1 when the address names a serial),
    ''' and the serial. A non-Nothing serial makes Open look the device up by serial number.
    ''' </summary>
    Private PortAddress As String
    Private USBLocID As Integer
    Private USBSerial As String

    ''' <summary>
    ''' Stored and returned through Handle only; no FT_ call in this class uses it.
    ''' </summary>
    Private m_Handle As Integer
    Private m_TimeoutOffset As Integer
    ''' <summary>
    ''' Set to 1 while this instance holds the device open and 0 otherwise. Open claims it with
    ''' CompareExchange, and Close brings it back down.
    ''' </summary>
    Private InterlockedValue As Integer

    Public Property TimeoutOffset() As Integer
        Get
            Return m_TimeoutOffset
        End Get
        Set(ByVal Value As Integer)
            m_TimeoutOffset = Value
        End Set
    End Property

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
            Return Communication.ePortType.USB
        End Get
    End Property

    Public ReadOnly Property Address() As String Implements IPortDriver.Address
        Get
            Return PortAddress
        End Get
    End Property

    Public ReadOnly Property IsOpen() As Boolean Implements IPortDriver.IsOpen
        Get
            Return m_PortOpen
        End Get
    End Property

    ''' <summary>
    ''' Asks the driver for the number of attached devices only. Returns 0 if the call throws.
    ''' </summary>
    Public Shared Function ListDevices() As Long
        Dim DeviceCount As Long
        Dim DeviceT As Integer
        Dim DeviceDescr As String

        Try
            DeviceDescr = Nothing
            FT_GetNumDevices(DeviceT, DeviceDescr, FT_LIST_NUMBER_ONLY)
            DeviceCount = DeviceT
        Catch e As Exception
            Communication.ExceptionHandling(e.Message, e.StackTrace)
        End Try

        Return (DeviceCount)
    End Function

    ''' <summary>
    ''' Builds addresses in the format the constructor accepts. The location ID is preferred; a
    ''' device with LocId 0 and serial "A1" yields "SN_A1", and a device with neither is skipped.
    ''' </summary>
    Public Shared Function GetPortNamesAuto() As List(Of String)
        Dim PortNames As New List(Of String)
        Dim DeviceList As List(Of FT_DEVICE_INFO_NODE) = GetDeviceInfoList()

        For Each Device As FT_DEVICE_INFO_NODE In DeviceList
            If Device.LocId <> 0 Then
                PortNames.Add(Device.LocId.ToString())
            ElseIf Not String.IsNullOrEmpty(Device.SerialNumber) Then
                PortNames.Add(String.Format("SN_{0}", Device.SerialNumber))
            End If
        Next

        Return PortNames
    End Function

    Public Shared Function GetPortAdressses() As String()
        ' Both buffers hold 65 entries (indices 0 to 64), which caps how many location IDs are
        ' read back.
        Dim USBLocIDList(64) As Integer
        Dim UsbAdresses(64) As String

        Dim DerviceCount As Integer
        Dim ReturnPorts As String()

        Try
            ' The first call fills the location array, and the string argument is a throwaway. The
            ' second call fetches the actual device count used to size the result.
            FT_ListDevices(USBLocIDList, CStr(DerviceCount), FT_LIST_ALL Or FT_OPEN_BY_LOCATION)
            FT_GetNumDevices(DerviceCount, Nothing, FT_LIST_NUMBER_ONLY)

            If DerviceCount > 0 Then
                ' Shrinks the result to the device count. The copy loop is also bounded by the
                ' location array, so with more than 65 devices the extra entries stay Nothing.
                ReDim Preserve UsbAdresses(DerviceCount - 1)

                For I As Integer = 0 To Math.Min(DerviceCount - 1, USBLocIDList.Length - 1)
                    UsbAdresses(I) = CStr(USBLocIDList(I))
                Next I

                ReturnPorts = UsbAdresses
            Else
                ' Returns a zero-length array, not Nothing, when no device is attached.
                ReturnPorts = New String(-1) {}
            End If

        Catch e As Exception
            Communication.ExceptionHandling(e.Message, e.StackTrace)
        End Try

        Return (ReturnPorts)
    End Function

    Public Shared Function GetDeviceInfoList() As List(Of FT_DEVICE_INFO_NODE)

        Dim DeviceList As New List(Of FT_DEVICE_INFO_NODE)
        Try
            ' Starting at -1 lets the check below reject a call that reports FT_OK without writing
            ' a count.
            Dim NumberOfDevices As Int32 = -1
            If (FT_CreateDeviceInfoList(NumberOfDevices) = FT_OK) And Not (NumberOfDevices = -1) Then
                For i As Integer = 0 To NumberOfDevices - 1
                    ' The native call writes into these strings, so the padding sets their
                    ' capacity: 16 characters for the serial and 64 for the description.
                    Dim USB As New FT_DEVICE_INFO_NODE : USB.SerialNumber = " ".PadRight(16) : USB.Description = " ".PadRight(64)
                    If (FT_GetDeviceInfoDetail(i, USB.Flags, USB.Type, USB.ID, USB.LocId, USB.SerialNumber, USB.Description, USB.ftHandle) = FT_OK) Then
                        ' If a buffer holds no null, Substring throws. The Catch then reports the
                        ' error and returns the devices collected so far.
                        USB.SerialNumber = USB.SerialNumber.Substring(0, USB.SerialNumber.IndexOf(vbNullChar))
                        USB.Description = USB.Description.Substring(0, USB.Description.IndexOf(vbNullChar))
                        DeviceList.Add(USB)
                    End If
                Next
            End If
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try

        Return DeviceList
    End Function

    ''' <summary>
    ''' Returns the serial of the first device whose location ID equals locationId, trimmed of
    ''' spaces. Returns "" when nothing matches or a call throws. The same buffers are reused for
    ''' every device.
    ''' </summary>
    Public Shared Function GetSerialnumber(ByVal locationId As Integer) As String
        Dim SerialNumber As String

        Dim DeviceCount As Integer
        Dim i As Integer
        Dim lngFlags As Integer
        Dim lngType As Integer
        Dim lngID As Integer
        Dim lngLocId As Integer

        Dim serialNumberBuf As String = " ".PadRight(16)
        Dim deviceDescriptionBuf As String = " ".PadRight(64)
        Dim ftHandle As Integer

        Try
            SerialNumber = ""
            Dim Result As Integer = FT_CreateDeviceInfoList(DeviceCount)
            If Result = FT_OK Then
                For i = 0 To DeviceCount - 1
                    Result = FT_GetDeviceInfoDetail(i, lngFlags, lngType, lngID, lngLocId, serialNumberBuf, deviceDescriptionBuf, ftHandle)
                    If (Result = FT_OK) AndAlso (lngLocId = locationId) Then
                        Dim Index As Integer = serialNumberBuf.IndexOf(vbNullChar)
                        SerialNumber = serialNumberBuf.Substring(0, Index)

                        ' Both branches leave the loop at the first matching location; only a
                        ' non-empty serial is trimmed.
                        If SerialNumber <= "" Then
                            Exit For
                        Else
                            SerialNumber = SerialNumber.Trim()
                            Exit For
                        End If
                    End If
                Next i
            End If
        Catch ex As Exception
            SerialNumber = ""
        End Try

        Return (SerialNumber)
    End Function

    ''' <summary>
    ''' A listed location ID of 0 triggers a single FT_Reload with the same VID and PID values that
    ''' ReLoadDriver passes.
    ''' </summary>
    Public Shared Sub CheckReloadDriver()
        Dim USBLocIDList(64) As Integer

        Dim DerviceCount As Integer
        Dim DeviceDescr As String

        Try
            FT_ListDevices(USBLocIDList, CStr(DerviceCount), FT_LIST_ALL Or FT_OPEN_BY_LOCATION)
            FT_GetNumDevices(DerviceCount, DeviceDescr, FT_LIST_NUMBER_ONLY)

            If DerviceCount > 0 Then
                For I As Integer = 0 To Math.Min(DerviceCount - 1, USBLocIDList.Length - 1)
                    If USBLocIDList(I) = 0 Then
                        FT_Reload(&H403, &HECA2)
                        Exit For
                    End If
                Next I
            End If
        Catch e As Exception
            Communication.ExceptionHandling(e.Message, e.StackTrace)
        End Try
    End Sub

    Public Shared Sub ReLoadDriver()
        FT_Reload(&H403, &HECA2)
    End Sub

    ''' <summary>
    ''' Returns Success if this instance's location ID appears in the current list, otherwise Busy
    ''' if any listed entry is 0, otherwise PortError. For example, the list {"0","5"} with USBLocID
    ''' 7 gives Busy.
    ''' </summary>
    Private Function IsPortAvailable() As Communication.eOpenResult
        Dim Result As Communication.eOpenResult

        Try
            Result = Communication.eOpenResult.PortError
            Dim PortList As String() = GetPortAdressses()

            If PortList Is Nothing Then
                Result = Communication.eOpenResult.PortError
            Else
                For I As Integer = 0 To PortList.Length - 1
                    If (CType(PortList(I), Integer) = USBLocID) Then
                        Result = Communication.eOpenResult.Success
                        Exit Try
                    End If
                Next

                For I As Integer = 0 To PortList.Length - 1
                    If (CType(PortList(I), Integer) = 0) Then
                        Result = Communication.eOpenResult.Busy
                        Exit For
                    End If
                Next
            End If
        Catch e As Exception
            Communication.ExceptionHandling(e.Message, e.StackTrace)
        End Try

        Return (Result)
    End Function

    ''' <summary>
    ''' Returns the location ID at position idx of a fresh device list, resetting idx to 0 when it
    ''' exceeds 64. The result is untyped, so Open converts it back to Integer.
    ''' </summary>
    Private Function GetDeviceLocation(ByVal idx As Integer)
        Dim Result
        Dim DerviceCount As Integer
        Dim PortList(64) As Integer

        Try
            If idx > 64 Then idx = 0
            FT_ListDevices(PortList, CStr(DerviceCount), FT_LIST_ALL Or FT_OPEN_BY_LOCATION)
            Result = PortList(idx)
        Catch e As Exception
            Communication.ExceptionHandling(e.Message, e.StackTrace)
        End Try

        Return (Result)
    End Function

    ''' <summary>
    ''' "SN_ABC" sets USBSerial "ABC" and USBLocID -1, and "1234" sets USBLocID 1234. A non-numeric
    ''' address makes Parse throw, which is reported and leaves USBLocID at 0, so Open later takes
    ''' the first listed device's location.
    ''' </summary>
    Sub New(ByVal address As String, ByVal Timeout As Integer)
        Try
            PortAddress = address

            If (address.StartsWith("SN_")) Then
                USBSerial = address.Substring(3)
                USBLocID = -1
            Else
                USBSerial = Nothing
                USBLocID = Integer.Parse(PortAddress)
            End If

            m_TimeoutOffset = Timeout

        Catch e As Exception
            Communication.ExceptionHandling(e.Message, e.StackTrace)
        End Try
    End Sub

    Public Function Open(ByVal WaitTime As Integer) As Communication.eOpenResult Implements IPortDriver.Open
        SyncLock Me
            Dim FlagTaken As Boolean = False
            Dim SerialPtr As IntPtr = IntPtr.Zero
            Try
                ' A location of 0 is replaced by the location at index 0 of the device list before
                ' opening.
                If USBLocID = 0 Then USBLocID = GetDeviceLocation(USBLocID)

                Open = Communication.eOpenResult.PortError
                Dim fwOpenFlag As Integer = FT_OPEN_BY_LOCATION
                ' When opening by location, the ID itself is passed as the pointer value. When
                ' opening by serial, an unmanaged ANSI copy is passed instead and freed in
                ' Finally.
                Dim PortHandle As New IntPtr(USBLocID)
                If Not USBSerial = Nothing Then
                    fwOpenFlag = FT_OPEN_BY_SERIAL_NUMBER
                    SerialPtr = Marshal.StringToHGlobalAnsi(USBSerial)
                    PortHandle = SerialPtr
                End If

                ' Only one caller can move the flag from 0 to 1. A second Open, including one made
                ' while this port is already open, returns Busy without touching the driver.
                If Interlocked.CompareExchange(InterlockedValue, 1, 0) = 0 Then
                    FlagTaken = True
                    If Not m_PortOpen Then
                        Dim Result As Integer = FT_OpenEx(PortHandle, fwOpenFlag, FT_Handle)
                        ' These two results get one retry after a 10 ms pause before the open
                        ' counts as failed.
                        If Result = FT_DEVICE_NOT_OPENED Or Result = FT_DEVICE_NOT_FOUND Then
                            Thread.Sleep(10)
                            Result = FT_OpenEx(PortHandle, fwOpenFlag, FT_Handle)
                        End If

                        If Result = FT_OK Then
                            m_PortOpen = True
                        End If

                        If m_PortOpen Then
                            Open = Communication.eOpenResult.Success
                        End If
                    End If

                    ' Releases the flag after a failed open so a later Open can try again.
                    If Not m_PortOpen Then Interlocked.Decrement(InterlockedValue)
                Else
                    Open = Communication.eOpenResult.Busy
                End If

            Catch ex As System.EntryPointNotFoundException
                Open = Communication.eOpenResult.Unknown
                m_PortOpen = False
                If FlagTaken Then Interlocked.Exchange(InterlockedValue, 0)

            Catch e As Exception
                Communication.ExceptionHandling(e.Message, e.StackTrace)
                Open = Communication.eOpenResult.PortError
                m_PortOpen = False
                If FlagTaken Then Interlocked.Exchange(InterlockedValue, 0)

            Finally
                ' Runs on every path, so the marshaled serial string is freed whether the open
                ' succeeds, fails or throws.
                If SerialPtr <> IntPtr.Zero Then Marshal.FreeHGlobal(SerialPtr)

            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Closes the handle, waits 10 ms, then lowers the flag without letting it go below zero, so
    ''' the next Open can claim it. Does nothing if the port is not open.
    ''' </summary>
    Public Sub Close() Implements IPortDriver.Close
        SyncLock Me
            Try
                If m_PortOpen Then
                    FT_Close(FT_Handle)
                    Thread.Sleep(10)
                    m_PortOpen = False
                    If InterlockedValue > 0 Then
                        Interlocked.Decrement(InterlockedValue)
                    Else
                        InterlockedValue = 0
                    End If

                End If
            Catch e As Exception
                Communication.ExceptionHandling(e.Message, e.StackTrace)
                m_PortOpen = False
            End Try
        End SyncLock

    End Sub

    ''' <summary>
    ''' Clears the receive buffer before each write, so a following Read sees only data that arrives
    ''' after the send. An FT_IO_ERROR closes the port when Communication.KeepOpen is set. The
    ''' number of bytes written is not checked.
    ''' </summary>
    Public Sub Write(ByRef Data() As Byte) Implements IPortDriver.Write
        Dim NumBytesWritten As Long

        Try
            If m_PortOpen Then
                If Data Is Nothing Then Exit Sub
                FT_Purge(FT_Handle, FT_PURGE_RX)
                If FT_Write(FT_Handle, Data, Data.Length, NumBytesWritten) = FT_IO_ERROR Then
                    If Communication.KeepOpen Then Close()
                End If
            End If
        Catch e As Exception
            Communication.ExceptionHandling(e.Message, e.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Has no effect while the port is closed, and the driver's result codes are not checked.
    ''' </summary>
    Public Sub SetConfig(ByVal ConfigString As String) Implements IPortDriver.SetConfig

        Dim ftWordLength As Byte = 8
        Dim ftStopBits As Byte = 0
        Dim ftParity As Byte = 0

        Try
            If m_PortOpen Then
                ' Example: "19200,e,7,2" gives baud 19200 (Val stops at the first comma), parity
                ' code 2, 7 data bits and stop-bit code 2. Tokens must match exactly and in lower
                ' case. Missing fields default to 8 data bits, 1 stop bit and no parity.
                Dim str As String() = ConfigString.Split(New Char() {","c})
                FT_SetBaudRate(FT_Handle, CInt(Val(ConfigString)))
                For Each I As String In str
                    If I = "n" Then ftParity = 0
                    If I = "e" Then ftParity = 2

                    If I = "7" Then ftWordLength = 7
                    If I = "8" Then ftWordLength = 8

                    ' The driver's stop-bit codes are 0 for one stop bit and 2 for two.
                    If I = "1" Then ftStopBits = 0
                    If I = "2" Then ftStopBits = 2
                Next
                ' Framing is applied once, after all tokens are read, so the last matching token
                ' wins: "9600,7,8" ends with 8 data bits.
                FT_SetDataCharacteristics(FT_Handle, ftWordLength, ftStopBits, ftParity)
            End If
        Catch e As Exception
            Communication.ExceptionHandling(e.Message, e.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the count of bytes actually read, which can be fewer than Length when the timeout
    ''' expires; Data must hold at least Length bytes. Returns 0 when the port is closed and -1 when
    ''' an exception is caught.
    ''' </summary>
    Public Function Read(ByVal Length As Integer, ByRef Data() As Byte, ByVal Timeout As Integer) As Integer Implements IPortDriver.Read

        Dim NumBytesRead As Long
        Try
            If m_PortOpen Then
                ' Sets the timeouts again before every read: the read timeout in milliseconds is
                ' Timeout plus the offset, so 200 plus an offset of 50 gives 250. The write
                ' timeout is fixed at 500.
                FT_SetTimeouts(FT_Handle, Timeout + m_TimeoutOffset, 500)

                Dim fret As Integer = FT_Read(FT_Handle, Data, Length, NumBytesRead)

                Read = CInt(NumBytesRead)
                ' An I/O error still returns the partial count, and it closes the port only when
                ' Communication.KeepOpen is set.
                If fret = FT_IO_ERROR Then
                    If Communication.KeepOpen Then Close()
                End If
            End If
        Catch e As Exception
            Communication.ExceptionHandling(e.Message, e.StackTrace)
            Read = -1
        End Try

    End Function
End Class
#End Region

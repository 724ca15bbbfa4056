' Talks to a device over an ASCII command protocol and mirrors its memory blocks in local objects.
' A firmware update parses HEX text into a 256 KiB image prefilled with &HFF, then sends a fixed
' series of FLA commands: enter update mode, erase, boot-loader pages, a B step, erase,
' application pages, reset. Each stage runs only while the previous reply was SUCCESS. Several
' nested classes keep a byte image of a device block; SetData fills it from the reply to
' ReadCommand, and GetData returns payload strings that pair by index with WriteCommand. Setting
' Slave copies the flag into four sub-objects, which changes how some of them split writes.
Imports System.Threading
Imports System.IO
Imports System.Text
Imports System.Threading.Thread

Public Class HygroLab
    Inherits DeviceBase

#Region "Optional properties and sub-classes"

    ''' <summary>
    ''' The six sub-objects are created by InitProperties in every constructor, so these properties
    ''' hold objects until a caller replaces them through the public setters.
    ''' </summary>
    Private m_Properties As HygroLabProperties
    Private m_FDA As DeviceFDAInfo
    Private m_MFG As DeviceMFG
    Private m_StatusInfo As DeviceStatusInfo
    Private m_Language As HygroLabLanguageData
    Private m_TestData As DeviceTest

    <System.ComponentModel.Category("Protokoll")> _
    Public Overloads Property Slave() As Boolean
        Get
            Return MyBase.Slave
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is copied into Properties, MFG, Language and FDA, whose WriteCommand and
            ' GetData branch on it; StatusInfo and TestData have no such flag. If a caller has set
            ' one of those four sub-objects to Nothing, this setter throws.
            MyBase.Slave = Value
            Properties.SlaveMode = Value
            MFG.SlaveMode = Value
            Language.SlaveMode = Value
            FDA.SlaveMode = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property Properties() As HygroLabProperties
        Get
            Return m_Properties
        End Get
        Set(ByVal Value As HygroLabProperties)
            m_Properties = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property FDA() As DeviceFDAInfo
        Get
            Return m_FDA
        End Get
        Set(ByVal Value As DeviceFDAInfo)
            m_FDA = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property MFG() As DeviceMFG
        Get
            Return m_MFG
        End Get
        Set(ByVal Value As DeviceMFG)
            m_MFG = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property StatusInfo() As DeviceStatusInfo
        Get
            Return m_StatusInfo
        End Get
        Set(ByVal value As DeviceStatusInfo)
            m_StatusInfo = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property Language() As HygroLabLanguageData
        Get
            Return m_Language
        End Get
        Set(ByVal value As HygroLabLanguageData)
            m_Language = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property TestData() As DeviceTest
        Get
            Return m_TestData
        End Get
        Set(ByVal Value As DeviceTest)
            m_TestData = Value
        End Set
    End Property
#End Region

#Region "Constructor/Initialisation"

    ''' <summary>
    ''' Uses a space character as the device ID. Every constructor ends with InitProperties, so the
    ''' sub-objects exist before any other member is used.
    ''' </summary>
    Public Sub New()
        MyBase.New(Chr(&H20), 1)
        Call InitProperties()
    End Sub
    Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String, ByVal DeviceID As Char, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)
        MyBase.New(Port, PortAddress, DeviceID, DeviceAddress, Slave, 2)
        Call InitProperties()
    End Sub
    Public Sub New(ByVal DeviceID As Char)
        MyBase.New(DeviceID, 2)
        Call InitProperties()
    End Sub

    ''' <summary>
    ''' Sets the baud rate that DeviceFirmwareUpdate passes to its first Config call, and replaces
    ''' every sub-object with a fresh default instance, discarding any earlier state.
    ''' </summary>
    Private Sub InitProperties()
        Me.DeviceBaudrate = 19200
        m_Properties = New HygroLabProperties
        m_FDA = New DeviceFDAInfo
        m_MFG = New DeviceMFG
        m_StatusInfo = New DeviceStatusInfo
        m_Language = New HygroLabLanguageData
        m_TestData = New DeviceTest
    End Sub

#End Region

#Region "Firmware Update"

    ''' <summary>
    ''' Reads the 16-bit load address from characters 3 to 6 of a HEX record, so ":10C00000..."
    ''' gives &amp;HC000 = 49152. On a short or non-hex line the error is reported and the function
    ''' returns 0.
    ''' </summary>
    Private Function GetAddress(ByVal Line As String) As UInt16
        Try
            GetAddress = CUShort("&H0" & Line.Substring(3, 4))
        Catch ex As Exception
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Adds up the byte values of the hex pairs that start at character 6. The bound Line.Length /
    ''' 2 - 4 is a Double rounded by the loop, so a 20-character line sums seven pairs at offsets 6,
    ''' 8, ... 18. On a parse or range error the error is reported and the sum reached so far is
    ''' returned.
    ''' </summary>
    Private Function CalcChecksum(ByVal Line As String) As Integer
        Try
            CalcChecksum = 0
            Dim i As Integer
            Dim HexString As String
            For i = 0 To Line.Length / 2 - 4
                HexString = Line.Substring(i * 2 + 6, 2)
                CalcChecksum += Val("&H" & HexString)
            Next
        Catch ex As Exception
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Fills Bytebuffer with a 256 KiB image from Intel HEX text. It returns True only when an
    ''' end-of-file record (type 01) is reached. Running out of lines, a line not starting with ':'
    ''' or shorter than 11 characters, or any exception returns False. After the records are read, a
    ''' 16-bit checksum is stored inside the image.
    ''' </summary>
    Private Function ReadHexFile(ByRef Bytebuffer As List(Of Byte), ByVal firmwareData As String) As Boolean
        Dim hexfile As StringReader = Nothing
        Dim Line As String
        Dim Checksum As Integer = 0
        Dim i, j, offset As Integer
        Dim ByteValue As Byte
        Try
            ReadHexFile = False
            ' The image is prefilled with &HFF so gaps in the HEX file read as erased flash;
            ' MakeLine later returns an empty string for any page that is entirely &HFF, and such
            ' pages are never sent.
            Bytebuffer = New List(Of Byte)
            Bytebuffer.Capacity = 262144
            For i = 0 To 262143
                Bytebuffer.Add(&HFF)
            Next
            hexfile = New StringReader(firmwareData)
            While hexfile.Peek >= 0
                Line = hexfile.ReadLine
                ' A line shorter than 11 characters cannot hold a record type. Because Or
                ' evaluates both sides, an empty line throws on Chars(0), and the catch block then
                ' returns False.
                If (Line.Chars(0) <> ":") Or (Line.Length < 11) Then Exit While
                ' The record type sits at characters 7 and 8. Reaching an end record is the only
                ' way this function returns True.
                If Line.Substring(7, 2) = "01" Then
                    ReadHexFile = True
                    Exit While
                End If
                ' Type 04 (extended linear address) sets the upper 16 bits for the data records
                ' that follow: a value of 0002 gives an offset of 2 * 65536 = 131072. The offset
                ' stays in force until the next 04 record.
                If Line.Substring(7, 2) = "04" Then offset = Val("&h" & Line.Substring(9, 4)) * 65536
                'Data
                If Line.Substring(7, 2) = "00" Then
                    ' For a data record, the byte count is at characters 1 and 2 and the data
                    ' starts at character 9. For ":04001000AABBCCDD.." with offset 0, bytes AA to
                    ' DD land at indices 16 to 19. An address at or past 262144 throws, and the
                    ' whole read returns False.
                    j = offset + GetAddress(Line)
                    For i = 0 To CInt(Val("&h" & Line.Substring(1, 2))) - 1
                        ByteValue = CByte(Val("&h" & Line.Substring(i * 2 + 9, 2)))
                        Bytebuffer(j) = ByteValue
                        j += 1
                    Next
                End If
            End While
            hexfile.Close()
            ' Sums bytes 0 to 262127 and stores the low 16 bits, high byte first, in the two bytes
            ' after them. For an image of only &HFF the sum is 262128 * 255 = 66842640, which mod
            ' 65536 is 61456 = &HF010, so F0 and 10 are written.
            For i = 0 To 262127
                Checksum += Bytebuffer(i)
            Next
            Checksum = Checksum Mod 65536
            Bytebuffer(262128) = CByte(Checksum \ 256)
            Bytebuffer(262129) = CByte(Checksum Mod 256)
        Catch ex As Exception
            If hexfile IsNot Nothing Then hexfile.Close()
            ReadHexFile = False
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Encodes one 2048-byte page as "W0800", a six-digit hex address and 4096 hex characters, 4107
    ''' characters in all. It returns an empty string when every byte of the page is &amp;HFF.
    ''' Boot-loader pages are addressed 16 pages higher: Index 1 gives address &amp;H008800, while a
    ''' normal Index 1 gives &amp;H000800.
    ''' </summary>
    Private Function MakeLine(ByVal Data As List(Of Byte), ByVal Index As Integer, ByVal IsBL As Boolean) As String
        Try
            Dim sb As StringBuilder
            Dim Count As Integer
            Dim i As Integer
            Dim HexString As String
            For i = Index * 2048 To Index * 2048 + 2047
                If Data.Item(i) = &HFF Then Count += 1
            Next
            If (Count = 2048) Then Return ("")
            sb = New StringBuilder(4107)
            If (IsBL = False) Then sb.Append("W0800" & Format(Index * 2048, "X6"))
            If (IsBL = True) Then sb.Append("W0800" & Format((Index + 16) * 2048, "X6"))
            For i = Index * 2048 To Index * 2048 + 2047
                HexString = Format(Data(i), "X2")
                sb.Append(HexString)
            Next
            Return (sb.ToString)
        Catch ex As Exception
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return ("")
        End Try
    End Function

    ''' <summary>
    ''' This is the overload DeviceFirmwareUpdate uses. It builds "W", the page length in four hex
    ''' digits, a six-digit address, then two hex characters per byte, or returns "" when every byte
    ''' is &amp;HFF. Boot-loader pages add &amp;H8000 to the address. Length 2048 with Index 3 gives
    ''' the header "W0800009800"; Length 32 with Index 5 (not boot loader) gives "W00200000A0".
    ''' </summary>
    Private Function MakeLine(ByVal Data As List(Of Byte), ByVal Index As Integer, ByVal IsBL As Boolean, ByVal Length As Integer) As String
        Try
            Dim sb As StringBuilder
            Dim Count As Integer
            Dim i As Integer
            Dim HexString As String
            For i = Index * Length To Index * Length + Length - 1
                If Data.Item(i) = &HFF Then Count += 1
            Next
            If (Count = Length) Then Return ("")
            sb = New StringBuilder(Length + 11)
            If (IsBL = False) Then sb.Append("W" & Format(Length, "X4") & Format(Index * Length, "X6"))
            If (IsBL = True) Then sb.Append("W" & Format(Length, "X4") & Format(Index * Length + &H8000, "X6"))
            For i = Index * Length To Index * Length + Length - 1
                HexString = Format(Data(i), "X2")
                sb.Append(HexString)
            Next
            Return (sb.ToString)
        Catch ex As Exception
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return ("")
        End Try
    End Function

    ''' <summary>
    ''' Picks the source by file extension, compared in lower case. A .rof file is loaded as a
    ''' FirmwareContainer that supplies its own start character; a .hex file is sent as plain text
    ''' with start character 'S'. A missing file returns False, but any other extension throws
    ''' NotSupportedException instead of returning False.
    ''' </summary>
    Public Overrides Function FirmwareUpdate(ByVal FileName As String) As Boolean
        If Not File.Exists(FileName) Then Return False
        If Path.GetExtension(FileName).ToLower = ".rof" Then
            Dim Data As FirmwareContainer = FirmwareContainer.LoadFromFile(FileName)
            Return FirmwareUpdate(Data)
        End If
        If Path.GetExtension(FileName).ToLower = ".hex" Then
            Dim FirmwareData As String = File.ReadAllText(FileName)
            Return DeviceFirmwareUpdate(FirmwareData, "S"c)
        End If
        Throw New NotSupportedException("File extension """ & Path.GetExtension(FileName) & """ is not supported")
    End Function

    ''' <summary>
    ''' Same dispatch for data already in memory; the name only selects the format. Unlike the file
    ''' overload, an unknown extension falls through to False, and exceptions are reported here
    ''' instead of being thrown.
    ''' </summary>
    Public Overrides Function FirmwareUpdate(ByVal fileName As String, ByVal data() As Byte) As Boolean
        Try
            If Path.GetExtension(fileName).ToLower = ".rof" Then
                Dim c As FirmwareContainer = FirmwareContainer.LoadFromStream(data)
                Return FirmwareUpdate(c)
            End If
            If Path.GetExtension(fileName).ToLower = ".hex" Then
                Dim FirmwareData As String = Encoding.ASCII.GetString(data)
                Return DeviceFirmwareUpdate(FirmwareData, "S"c)
            End If
        Catch ex As Exception
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Hands the container's HEX text and its start character to the shared update routine.
    ''' </summary>
    Public Overrides Function FirmwareUpdate(ByVal data As FirmwareContainer) As Boolean
        Return DeviceFirmwareUpdate(data.FirmwareData, CChar(data.StartChar))
    End Function

    ''' <summary>
    ''' Runs the whole flash sequence over one connection and returns True only if the final reset
    ''' reply is SUCCESS. Each stage after the first checks Response.Status, so the first failing
    ''' stage skips every later one. Even then the port is closed and progress is reported as
    ''' complete.
    ''' </summary>
    Private Function DeviceFirmwareUpdate(ByVal firmwareData As String, ByVal startChar As Char) As Boolean
        Dim Handle As Integer
        Try
            Dim Bytebuffer As List(Of Byte)
            ' Default page layout: boot-loader pages 0 to 15 and application pages 16 to 127, 2048
            ' bytes each. In slave mode pages shrink to 32 bytes, with boot-loader pages 0 to 1023
            ' and application pages 1024 to 8191. Both layouts cover 32768 boot-loader bytes and
            ' 262144 bytes in all, the size of the image ReadHexFile builds.
            Dim BootLoaderPages As Integer = 15
            Dim MaxPages As Integer = 127
            Dim LineLength As Integer = 2048
            Dim Command As String
            Dim DataString As String
            Dim Response As AsciiProtocol.Response
            Dim i, j, LineCount As Integer
            Dim PageCount As Integer

            DeviceFirmwareUpdate = False
            Response.Status = AsciiProtocol.eCODE.UNDEFINED

            If Slave Then
                BootLoaderPages = 1023
                MaxPages = 8191
                LineLength = 32
            End If

            ' HEX text that lacks an end record or fails to parse ends the update here with False,
            ' before any port is opened.
            If Not ReadHexFile(Bytebuffer, firmwareData) Then Exit Function

            ' LineCount serves only as the progress total: the text length divided by 2.6875 times
            ' the page length, converted to Integer. PageCount counts only the pages that are
            ' sent, so the bar may fall short of LineCount until the final progress call.
            LineCount = firmwareData.Length / (2.6875 * LineLength)

            ' A positive handle means the port opened. Otherwise nothing is sent and the function
            ' returns False.
            Handle = Communication.Open(Me.PortType, Me.PortAddress, 10)
            If Handle > 0 Then
                Communication.Config(Handle, Me.DeviceBaudrate)
                'Enter FirmwareUpadate Mode
                Command = "FLA"
                ' The first FLA command carries the caller's start character ('S' for plain HEX
                ' files) and waits up to 4000 ms for the reply.
                DataString = startChar & ";"
                Response = ReadWriteMesage(Handle, Command, DataString, 4000)
                ' Outside slave mode and not over TCP, "F;" is written once at the current baud
                ' rate. After 500 ms the port is reconfigured to 153600 and the same command is
                ' written again. The reply read at the new rate, within 400 ms, replaces the reply
                ' to the first FLA command.
                If Me.Slave = False And Not (PortType = Communication.ePortType.TCP) Then
                    Command = "FLA"
                    DataString = "F;"
                    Call Protocol.WriteMessage(Handle, Command, DataString)
                    Sleep(500)
                    Call Communication.Config(Handle, "153600")
                    Call Protocol.WriteMessage(Handle, Command, DataString)
                    Response = Protocol.ReadMessage(Handle, 400)
                End If
                'Clear Flashmemory
                If (Response.Status = AsciiProtocol.eCODE.SUCCESS) Then
                    ' In this erase step, a SUCCESS reply still counts as a failure unless its
                    ' data contains "OK". The B step and the application erase apply the same
                    ' rule.
                    Command = "FLA"
                    DataString = "E107F"
                    Response = ReadWriteMesage(Handle, Command, DataString, 8000)
                    If (Response.Status = AsciiProtocol.eCODE.SUCCESS) AndAlso (Response.Data.IndexOf("OK") < 0) Then
                        Response.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                    End If
                End If
                'Write Bootloader
                If (Response.Status = AsciiProtocol.eCODE.SUCCESS) Then
                    ' Boot-loader pages go first, with their addresses shifted by MakeLine's IsBL
                    ' flag; progress starts at 0.
                    OnWriteDataProgress(0, LineCount)
                    For i = 0 To BootLoaderPages 'pages
                        j = 0
                        ' Retry loop for one page. An empty page jumps straight to the next page
                        ' without counting progress. A SUCCESS reply with "OK" uses Continue Do,
                        ' which reaches the loop test, sees SUCCESS and leaves. A SUCCESS reply
                        ' without "OK" becomes COMMAND_ERROR and abandons all pages. Any other
                        ' status waits 50 ms and resends. After three failed tries the page loop
                        ' stops with the failing status, and the later stages are skipped.
                        Do 'Repeats
                            Command = "FLA"
                            DataString = MakeLine(Bytebuffer, i, True, LineLength)
                            If DataString = "" Then Continue For
                            Response = ReadWriteMesage(Handle, Command, DataString, 2000)
                            If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                                If Not (Response.Data.IndexOf("OK") < 0) Then Continue Do
                                Response.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                                Exit For
                            End If
                            Sleep(50)
                            j += 1
                            If j = 3 Then Exit For
                        Loop While Not (Response.Status = AsciiProtocol.eCODE.SUCCESS)
                        ' Only pages that were sent and acknowledged reach here, so skipped blank
                        ' pages never add to PageCount.
                        PageCount += 1
                        OnWriteDataProgress(PageCount, LineCount)
                    Next
                End If
                ' The B step runs after the boot-loader pages and before the application area is
                ' erased. Its reply must contain "OK", like the erase replies.
                If (Response.Status = AsciiProtocol.eCODE.SUCCESS) Then
                    Command = "FLA"
                    DataString = "B"
                    Response = ReadWriteMesage(Handle, Command, DataString, 8000)
                    If (Response.Status = AsciiProtocol.eCODE.SUCCESS) AndAlso (Response.Data.IndexOf("OK") < 0) Then
                        Response.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                    End If
                End If
                'Delete Application Area
                If (Response.Status = AsciiProtocol.eCODE.SUCCESS) Then
                    Command = "FLA"
                    DataString = "E101F"
                    Response = ReadWriteMesage(Handle, Command, DataString, 8000)
                    If (Response.Status = AsciiProtocol.eCODE.SUCCESS) AndAlso (Response.Data.IndexOf("OK") < 0) Then
                        Response.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                    End If
                End If
                'Write Application Area
                If (Response.Status = AsciiProtocol.eCODE.SUCCESS) Then
                    ' Application pages start right after the last boot-loader page and use plain
                    ' addresses. Each reply gets 2500 ms instead of 2000; the retry rules are the
                    ' same as for boot-loader pages.
                    For i = BootLoaderPages + 1 To MaxPages 'pages
                        j = 0
                        Do 'Repeats
                            Command = "FLA"
                            DataString = MakeLine(Bytebuffer, i, False, LineLength)
                            If DataString = "" Then Continue For
                            Response = ReadWriteMesage(Handle, Command, DataString, 2500)
                            If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                                If Not (Response.Data.IndexOf("OK") < 0) Then Continue Do
                                Response.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                                Exit For
                            End If
                            Sleep(50)
                            j += 1
                            If j = 3 Then Exit For
                        Loop While Not (Response.Status = AsciiProtocol.eCODE.SUCCESS)
                        PageCount += 1
                        OnWriteDataProgress(PageCount, LineCount)
                    Next
                End If
                'Reset MB90
                If (Response.Status = AsciiProtocol.eCODE.SUCCESS) Then
                    ' The reset command is tried at most twice, with 800 ms each. The function's
                    ' result depends only on the last of these replies.
                    Command = "FLA"
                    DataString = "R"
                    Response = ReadWriteMesage(Handle, Command, DataString, 800)
                    If Not (Response.Status = AsciiProtocol.eCODE.SUCCESS) Then
                        Response = ReadWriteMesage(Handle, Command, DataString, 800)
                    End If
                End If
                ' Progress is forced to complete whether or not the update succeeded, so listeners
                ' always get a final event.
                OnWriteDataProgress(LineCount, LineCount)
                If (Response.Status = AsciiProtocol.eCODE.SUCCESS) Then DeviceFirmwareUpdate = True
                Call Communication.Close(Handle)
            End If

        Catch ex As Exception
            ' Any exception closes an opened port and reports the error. The function result keeps
            ' its initial False.
            If Handle > 0 Then Call Communication.Close(Handle)
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

#End Region

#Region "Read/Write/Reset"

    ''' <summary>
    ''' Writes one command and reads the reply within timeout milliseconds. In slave mode, a SUCCESS
    ''' reply whose command equals the first three characters of the sent command is taken as an
    ''' echo, and a second reply is read and returned in its place. The command must have at least
    ''' three characters, or Substring throws.
    ''' </summary>
    Private Function ReadWriteMesage(ByVal handle As Integer, ByVal command As String, ByVal dataString As String, ByVal timeout As Integer) As AsciiProtocol.Response
        Call Protocol.WriteMessage(handle, command, dataString)
        Dim Response As AsciiProtocol.Response = Protocol.ReadMessage(handle, timeout)
        If (Me.Slave) AndAlso ((Response.Status = AsciiProtocol.eCODE.SUCCESS) And (Response.Command = command.Substring(0, 3))) Then
            Response = Protocol.ReadMessage(handle, timeout)
        End If
        Return Response
    End Function

#End Region

#Region "Sub-DataClasses"

#Region "DeviceBatchFile"
    ''' <summary>
    ''' Reads one of four logged batches. ReadCommand builds the HRD request from the batch sizes in
    ''' StatusInfo, and SetData turns the hex reply into LoggEntry records of 9 bytes each.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceBatchFile
        Implements IReadProperty

        ''' <summary>
        ''' Supplies the batch sizes. It must hold a device status reply before ReadCommand is used;
        ''' otherwise its "?" fields read as size 0.
        ''' </summary>
        Private m_StatusInfo As DeviceStatusInfo
        Private m_BatchNumber As Integer
        Private m_LoggData As List(Of LoggEntry)

        Public Property StatusInfo() As DeviceStatusInfo
            Get
                Return m_StatusInfo
            End Get
            Set(ByVal Value As DeviceStatusInfo)
                m_StatusInfo = Value
            End Set
        End Property

        Public Property BatchNumber() As Integer
            Get
                Return m_BatchNumber
            End Get
            Set(ByVal Value As Integer)
                m_BatchNumber = Value
            End Set
        End Property

        Public ReadOnly Property LoggData() As List(Of LoggEntry)
            Get
                Return m_LoggData
            End Get
        End Property

        ''' <summary>
        ''' Wraps BatchNumber values above 3 back to 0 and stores the result, so reading this
        ''' property can change BatchNumber. The start address is 6435 + n * 4500 in four hex
        ''' digits, and the length is the batch size times 9 bytes per entry: batch 1 with 10
        ''' entries gives "HRD 2AB7005A". A negative BatchNumber is not wrapped and gets no length
        ''' part.
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                If m_BatchNumber > 3 Then m_BatchNumber = 0
                ReadCommand = "HRD " & Format(6435 + m_BatchNumber * 4500, "X4")
                If m_BatchNumber = 0 Then ReadCommand &= Format(m_StatusInfo.BatchSize1 * 9, "X4")
                If m_BatchNumber = 1 Then ReadCommand &= Format(m_StatusInfo.BatchSize2 * 9, "X4")
                If m_BatchNumber = 2 Then ReadCommand &= Format(m_StatusInfo.BatchSize3 * 9, "X4")
                If m_BatchNumber = 3 Then ReadCommand &= Format(m_StatusInfo.BatchSize4 * 9, "X4")
            End Get
        End Property

        ''' <summary>
        ''' Decodes a little-endian signed 16-bit value from two hex bytes. -32766 means NaN. From
        ''' -20000 to 20000 the value is in hundredths, so "D204" (&amp;H04D2 = 1234) gives 12.34.
        ''' Beyond that range each step is a tenth past ±200, so 21000 gives 300 and -21000 gives
        ''' -300. A parse error is reported and 0 is returned.
        ''' </summary>
        Private Function GetValue(ByRef DataString As String, ByVal Index As Integer) As Single
            Dim Buffer(1) As Byte
            Dim Value As Short
            Try
                Buffer(0) = Val("&H0" & DataString.Substring(Index, 2))
                Buffer(1) = Val("&H0" & DataString.Substring(Index + 2, 2))
                Value = BitConverter.ToInt16(Buffer, 0)
                If Value = -32766 Then 'NaN
                    GetValue = Single.NaN
                ElseIf Value < -20000 Then
                    GetValue = -200 + (Value + 20000) / 10
                ElseIf Value > 20000 Then
                    GetValue = 200 + (Value - 20000) / 10
                Else
                    GetValue = Value / 100
                End If
            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Function

        ''' <summary>
        ''' Decodes a little-endian 32-bit count of seconds after the fixed base date; "3C000000" is
        ''' 60 seconds after it. A parse error is reported and Date's default value is returned.
        ''' </summary>
        Private Function GetTime(ByRef DataString As String, ByVal Index As Integer) As Date
            Dim Buffer(3) As Byte
            Dim Value As Integer
            Try
                Buffer(0) = Val("&H0" & DataString.Substring(Index, 2))
                Buffer(1) = Val("&H0" & DataString.Substring(Index + 2, 2))
                Buffer(2) = Val("&H0" & DataString.Substring(Index + 4, 2))
                Buffer(3) = Val("&H0" & DataString.Substring(Index + 6, 2))
                Value = BitConverter.ToInt32(Buffer, 0)
                GetTime = New Date(2000, 1, 1, 0, 0, 0, 0).AddSeconds(Value)
            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Function

        ''' <summary>
        ''' Replaces LoggData with one entry per 18-hex-character record: the time in characters 0
        ''' to 7, Humi in 8 to 11, Temp in 12 to 15 and the mode byte in 16 and 17. The records are
        ''' read back to back with no separator.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim Time As Date
            Dim i, index As Integer
            Dim Values(2) As Single
            Dim mode As LoggEntry.AwMode

            Try
                m_LoggData.Clear()
                ' The bound is a Double rounded to Integer, so a trailing partial record can start
                ' one extra pass. In that pass the mode Substring throws before Add is reached,
                ' and the entries parsed before it stay in the list.
                For i = 0 To DataString.Length / 18 - 1
                    Time = GetTime(DataString, index)
                    Values(0) = GetValue(DataString, index + 8)
                    Values(1) = GetValue(DataString, index + 12)
                    mode = Val("&H0" & DataString.Substring(index + 16, 2))
                    index += 18
                    m_LoggData.Add(New LoggEntry(Time, Values(0), Values(1), mode))
                Next
            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        Public Sub New()
            m_LoggData = New List(Of LoggEntry)
            m_StatusInfo = New DeviceStatusInfo
        End Sub

        ''' <summary>
        ''' One logged sample as decoded by SetData. Mode comes from the record's last byte: 0 and 1
        ''' are AWE and AWQ, and any other value is stored as it is.
        ''' </summary>
        Public Class LoggEntry
            Private m_Time As Date
            Private m_Humi As Single
            Private m_Temp As Single
            Private _Mode As AwMode

            Public Property Time() As Date
                Get
                    Return m_Time
                End Get
                Set(ByVal Value As Date)
                    m_Time = Value
                End Set
            End Property

            Public Property Humi() As Single
                Get
                    Return m_Humi
                End Get
                Set(ByVal Value As Single)
                    m_Humi = Value
                End Set
            End Property

            Public Property Temp() As Single
                Get
                    Return m_Temp
                End Get
                Set(ByVal Value As Single)
                    m_Temp = Value
                End Set
            End Property

            Public Property Mode() As AwMode
                Get
                    Return _Mode
                End Get
                Set(ByVal value As AwMode)
                    _Mode = value
                End Set
            End Property

            Public Sub New(ByVal Time As Date, ByVal Humi As Single, ByVal Temp As Single, ByVal mode As AwMode)
                m_Time = Time
                m_Humi = Humi
                m_Temp = Temp
                Me.Mode = mode
            End Sub

            Public Enum AwMode
                AWE = 0
                AWQ = 1
            End Enum

        End Class

    End Class
#End Region

#Region "DeviceFDAInfo"
    ''' <summary>
    ''' A 32-byte block at device address &amp;H44E holding four date/ID pairs at offsets 0/4, 8/12,
    ''' 16/20 and 24/28. Dates are stored as unsigned counts of 5-second steps after the fixed base
    ''' date, and IDs as Int32 values in BitConverter byte order.
    ''' </summary>
    <Serializable()> _
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceFDAInfo
        Implements IReadProperty
        Implements IWriteProperty
        Protected Const ADDRESS As Integer = &H44E
        Protected Const LENGTH As Integer = 32

        ''' <summary>
        ''' The raw block image. The properties read and write it in place, SetData overwrites it
        ''' from a read reply, and GetData encodes it for writing.
        ''' </summary>
        Protected Data(LENGTH - 1) As Byte

        Private m_SlaveMode As Boolean

        Public Sub New()
        End Sub

        <System.ComponentModel.Category("Write-Settings")> _
        <System.Xml.Serialization.XmlIgnore()> _
            Public Property SlaveMode() As Boolean
            Get
                Return m_SlaveMode
            End Get
            Set(ByVal value As Boolean)
                m_SlaveMode = value
            End Set
        End Property

        Public Property UpdateDate() As Date
            Get
                Dim seconds As UInt32 = BitConverter.ToUInt32(Data, 0)
                ' An erased field (&HFFFFFFFF) reads as the base date itself. Any other count is
                ' multiplied by 5, so a stored 12 means 60 seconds after the base. The other three
                ' date getters work the same way.
                If seconds = &HFFFFFFFFUL Then seconds = 0
                Return New Date(2000, 1, 1, 0, 0, 0, 0).AddSeconds(seconds * 5)
            End Get
            Set(ByVal Value As Date)
                ' The seconds are divided by 5 with floating division, so CUInt rounds to the
                ' nearest step: 7 seconds stores 1, and 8 stores 2. A date before the base gives a
                ' negative value, and CUInt throws. The other three date setters work the same
                ' way.
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New Date(2000, 1, 1, 0, 0, 0, 0), Value) / 5)), 0, Data, 0, 4)
            End Set
        End Property

        Public Property UpdateID() As Integer
            Get
                UpdateID = BitConverter.ToInt32(Data, 4)
            End Get
            Set(ByVal Value As Integer)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 4, 4)
            End Set
        End Property

        Public Property PropertyDate() As Date
            Get
                Dim seconds As UInt32 = BitConverter.ToUInt32(Data, 8)
                If seconds = &HFFFFFFFFUL Then seconds = 0
                Return New Date(2000, 1, 1, 0, 0, 0, 0).AddSeconds(seconds * 5)
            End Get
            Set(ByVal Value As Date)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New Date(2000, 1, 1, 0, 0, 0, 0), Value) / 5)), 0, Data, 8, 4)
            End Set
        End Property

        Public Property PropertyID() As Integer
            Get
                PropertyID = BitConverter.ToInt32(Data, 12)
            End Get
            Set(ByVal Value As Integer)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 12, 4)
            End Set
        End Property

        Public Property Time1Date() As Date
            Get
                Dim seconds As UInt32 = BitConverter.ToUInt32(Data, 16)
                If seconds = &HFFFFFFFFUL Then seconds = 0
                Return New Date(2000, 1, 1, 0, 0, 0, 0).AddSeconds(seconds * 5)
            End Get
            Set(ByVal Value As Date)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New Date(2000, 1, 1, 0, 0, 0, 0), Value) / 5)), 0, Data, 16, 4)
            End Set
        End Property

        Public Property Time1ID() As Integer
            Get
                Time1ID = BitConverter.ToInt32(Data, 20)
            End Get
            Set(ByVal Value As Integer)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 20, 4)
            End Set
        End Property

        Public Property Time2Date() As Date
            Get
                Dim seconds As UInt32 = BitConverter.ToUInt32(Data, 24)
                If seconds = &HFFFFFFFFUL Then seconds = 0
                Return New Date(2000, 1, 1, 0, 0, 0, 0).AddSeconds(seconds * 5)
            End Get
            Set(ByVal Value As Date)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New Date(2000, 1, 1, 0, 0, 0, 0), Value) / 5)), 0, Data, 24, 4)
            End Set
        End Property

        Public Property Time2ID() As Integer
            Get
                Time2ID = BitConverter.ToInt32(Data, 28)
            End Get
            Set(ByVal Value As Integer)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 28, 4)
            End Set
        End Property

        ''' <summary>
        ''' "HRD " followed by the address and the length, four hex digits each, which gives "HRD
        ''' 044E0020".
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                ReadCommand = "HRD " & Format(ADDRESS, "X4") & Format(LENGTH, "X4")
            End Get
        End Property

        ''' <summary>
        ''' One HWR command in either mode; it pairs with the first string from GetData.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
            Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Dim Command(0) As String
                If SlaveMode = False Then
                    Command(0) = "HWR"
                Else
                    ReDim Command(0)
                    Command(0) = "HWR"
                End If
                Return Command
            End Get
        End Property

        ''' <summary>
        ''' Needs at least 64 hex characters. A shorter reply throws partway through, and the bytes
        ''' already parsed stay changed.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                For i As Integer = 0 To 31
                    Data(i) = CByte(Val("&H0" & DataString.Substring(i * 2, 2)))
                Next
            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' The payload is "044E" followed by the 32 bytes as 64 hex characters, sent with the HWR
        ''' from WriteCommand.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim Strings(0) As String
            Dim i As Integer
            If SlaveMode = False Then
                Strings(0) = Format(ADDRESS, "X4")
                For i = 0 To 31
                    Strings(0) &= Format(Data(i), "X2")
                Next
            Else
                ReDim Strings(1)
                Strings(0) = Format(ADDRESS, "X4")
                For i = 0 To 31
                    Strings(0) &= Format(Data(i), "X2")
                Next
            End If
            Return Strings
        End Function
    End Class
#End Region

#Region "DeviceMFG"
    ''' <summary>
    ''' A 46-byte block at device address 0 with option bits, type, ID character, name, serial
    ''' number, production date and ID, and hardware version at the eAdr offsets. WriteMode selects
    ''' which part GetData emits, and SetData switches it to WRITE_ALL after each read.
    ''' </summary>
    <Serializable()> _
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceMFG
        Implements IReadProperty
        Implements IWriteProperty

        Protected Const ADDRESS As Integer = &H0
        Protected Const LENGTH As Integer = 46

        Protected Data(LENGTH - 1) As Byte

        Private m_SlaveMode As Boolean
        Private m_WriteMode As eWriteMode
        Private m_FileVersion As String

        ''' <summary>
        ''' Right-aligns a placeholder serial number in 10 characters and blanks the name, so both
        ''' text fields hold printable bytes before any device read.
        ''' </summary>
        Public Sub New()
            SerialNumber = "????????"
            DeviceName = Space(12)
        End Sub

        <System.ComponentModel.Category("Write-Settings")> _
        <System.Xml.Serialization.XmlIgnore()> _
            Public Property SlaveMode() As Boolean
            Get
                Return m_SlaveMode
            End Get
            Set(ByVal value As Boolean)
                m_SlaveMode = value
            End Set
        End Property

        <System.ComponentModel.Category("Write-Settings")> _
        <System.Xml.Serialization.XmlIgnore()> _
            Public Property WriteMode() As eWriteMode
            Get
                Return m_WriteMode
            End Get
            Set(ByVal Value As eWriteMode)
                m_WriteMode = Value
            End Set
        End Property

        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property Beeper() As Boolean
            Get
                ' The getter falls through to False when bit 0 is clear; the setter changes only
                ' bit 0 of the shared byte. AwQuick does the same with bit 0 of MFG_Bits2.
                If (Data(CInt(eAdr.MFG_Bits1)) And &H1) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.MFG_Bits1)) = Data(CInt(eAdr.MFG_Bits1)) Or &H1
                Else
                    Data(CInt(eAdr.MFG_Bits1)) = Data(CInt(eAdr.MFG_Bits1)) And Not (&H1)
                End If
            End Set
        End Property

        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property AwQuick() As Boolean
            Get
                If (Data(CInt(eAdr.MFG_Bits2)) And &H1) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.MFG_Bits2)) = Data(CInt(eAdr.MFG_Bits2)) Or &H1
                Else
                    Data(CInt(eAdr.MFG_Bits2)) = Data(CInt(eAdr.MFG_Bits2)) And Not (&H1)
                End If
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property DeviceTyp() As Byte
            Get
                Return Data(CInt(eAdr.MFG_DeviceTyp))
            End Get
            Set(ByVal Value As Byte)
                Data(CInt(eAdr.MFG_DeviceTyp)) = Value
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property IDChar() As Char
            Get
                Return Chr(Data(CInt(eAdr.MFG_ID)))
            End Get
            Set(ByVal value As Char)
                Data(CInt(eAdr.MFG_ID)) = Asc(value)
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property ProbeCount() As Integer
            Get
                Return Data(CInt(eAdr.MFG_ProbeCount))
            End Get
            Set(ByVal value As Integer)
                ' The value is narrowed to a Byte, so values below 0 or above 255 throw an
                ' overflow error.
                Data(CInt(eAdr.MFG_ProbeCount)) = value
            End Set
        End Property

        ''' <summary>
        ''' Occupies offsets 6 to 17. The setter pads to 12 characters and keeps only the first 12,
        ''' and the getter trims the padding. ASCIIEncoding turns non-ASCII characters into '?'.
        ''' </summary>
        <System.ComponentModel.Category("MFG")> _
        Public Property DeviceName() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.MFG_Name), 12).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(12)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 12, Data, CInt(eAdr.MFG_Name))
            End Set
        End Property

        ''' <summary>
        ''' Padded on the left, unlike the other text fields, and stored at offsets 30 to 39.
        ''' WRITE_SERIALNUMBER mode writes only these 10 bytes.
        ''' </summary>
        <System.ComponentModel.Category("MFG")> _
        Public Property SerialNumber() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.MFG_SerialNr), 10).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadLeft(10)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 10, Data, CInt(eAdr.MFG_SerialNr))
            End Set
        End Property

        ''' <summary>
        ''' Counts 5-second steps from a later base date than the other classes use.
        ''' </summary>
        <System.ComponentModel.Category("MFG")> _
        Public Property ProdDate() As Date
            Get
                Dim Seconds As UInt32 = BitConverter.ToUInt32(Data, CInt(eAdr.MFG_RPC_Date))
                Return New Date(2007, 1, 1, 0, 0, 0, 0).AddSeconds(Seconds * 5)
            End Get
            Set(ByVal value As Date)
                ' Integer division truncates here, so 9 seconds stores 1 and reads back as 5
                ' seconds after the base.
                Dim buffer() As Byte = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New Date(2007, 1, 1, 0, 0, 0, 0), value) \ 5))
                Data(CInt(eAdr.MFG_RPC_Date)) = buffer(0)
                Data(CInt(eAdr.MFG_RPC_Date) + 1) = buffer(1)
                Data(CInt(eAdr.MFG_RPC_Date) + 2) = buffer(2)
                Data(CInt(eAdr.MFG_RPC_Date) + 3) = buffer(3)
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property ProdID() As Byte
            Get
                Return (Data(eAdr.MFG_RPC_ID))
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_RPC_ID) = Value
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public ReadOnly Property ProdIDString() As String
            Get
                ' Joins the ID, a dash and the production time as whole seconds after the base in
                ' ten digits: ProdID 3 with a stored count of 100 gives "3-0000000500".
                ProdIDString = ProdID & "-" & Format(DateDiff(DateInterval.Second, New Date(2007, 1, 1, 0, 0, 0, 0), ProdDate), "0000000000")
            End Get
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property HWVersion() As Byte
            Get
                Return (Data(eAdr.MFG_HWVersion))
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_HWVersion) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Version")> _
        Public Property FileVersion() As String
            Get
                Return m_FileVersion
            End Get
            Set(ByVal Value As String)
                m_FileVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' "HRD 0000002E" reads all 46 bytes from address 0.
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                ReadCommand = "HRD " & Format(ADDRESS, "X4") & Format(LENGTH, "X4")
            End Get
        End Property

        ''' <summary>
        ''' Two HWR commands are sent only for WRITE_ALL in slave mode, matching the two strings
        ''' GetData builds then; every other case sends one.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Dim Command(0) As String
                Command(0) = "HWR"
                If (Me.m_WriteMode = eWriteMode.WRITE_ALL) And (SlaveMode = True) Then
                    ReDim Command(1)
                    Command(0) = "HWR"
                    Command(1) = "HWR"
                End If
                Return Command
            End Get
        End Property

        ''' <summary>
        ''' Parses 46 bytes (92 hex characters) and switches to WRITE_ALL, so a block just read is
        ''' written back whole unless the caller changes WriteMode. A shorter reply throws partway,
        ''' leaving the earlier bytes changed and WriteMode as it was.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                For i As Integer = 0 To 45
                    Data(i) = CByte(Val("&H0" & DataString.Substring(i * 2, 2)))
                Next
                m_WriteMode = eWriteMode.WRITE_ALL
            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' WRITE_ALL writes "0000" plus all 46 bytes, or in slave mode two halves: "0000" with
        ''' bytes 0 to 22 and "0017" with bytes 23 to 45. WRITE_FILE_RELEVANT writes bytes 0 to 29,
        ''' everything before the serial number. WRITE_SERIALNUMBER writes "001E" plus bytes 30 to
        ''' 39 only. Before any SetData the field holds WRITE_FILE_RELEVANT, value 0.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim Strings(0) As String
            Dim i As Integer
            If (Me.m_WriteMode = eWriteMode.WRITE_ALL) And (SlaveMode = False) Then
                Strings(0) = Format(0, "X4")
                For i = 0 To 45
                    Strings(0) &= Format(Data(i), "X2")
                Next
            ElseIf (Me.m_WriteMode = eWriteMode.WRITE_ALL) Then
                ReDim Strings(1)
                Strings(0) = Format(0, "X4")
                For i = 0 To 22
                    Strings(0) &= Format(Data(i), "X2")
                Next
                Strings(1) = Format(23, "X4")
                For i = 23 To 45
                    Strings(1) &= Format(Data(i), "X2")
                Next
            ElseIf (Me.m_WriteMode = eWriteMode.WRITE_FILE_RELEVANT) Then
                Strings(0) = Format(0, "X4")
                For i = 0 To 29
                    Strings(0) &= Format(Data(i), "X2")
                Next
            ElseIf (Me.m_WriteMode = eWriteMode.WRITE_SERIALNUMBER) Then
                Strings(0) = "001E"
                For i = 30 To 39
                    Strings(0) &= Format(Data(i), "X2")
                Next
            End If
            Return Strings
        End Function
        ''' <summary>
        ''' Byte offsets inside the 46-byte image. Each field ends where the next one starts, and
        ''' MFG_Res2 at &amp;H2E equals LENGTH, one past the last byte.
        ''' </summary>
        Public Enum eAdr
            MFG_Bits1 = &H0
            MFG_Bits2 = &H1
            MFG_DeviceTyp = &H2
            MFG_ID = &H3
            MFG_Res1 = &H4
            MFG_ProbeCount = &H5
            MFG_Name = &H6
            MFG_Reserve = &H12
            MFG_SerialNr = &H1E
            MFG_RPC_Date = &H28
            MFG_RPC_ID = &H2C
            MFG_HWVersion = &H2D
            MFG_Res2 = &H2E
        End Enum

        Public Enum eWriteMode
            WRITE_FILE_RELEVANT = 0
            WRITE_ALL = 1
            WRITE_SERIALNUMBER = 2
        End Enum

    End Class
#End Region

#Region "DeviceTest"
    ''' <summary>
    ''' One test command: its number, a parameter string, the returned result lines, and the delay
    ''' that goes with the chosen test.
    ''' </summary>
    Public Class DeviceTest
        Implements ITestCommand

        Private m_TestNumber As eTest
        Private m_Parameter As String
        Private m_TestResult() As String

        Public Enum eTest
            Reset = 1
            EraseEeprom = 2
            SetKey = 3
            ReadPort5 = 4
            TestMode = 5
            Backlight = 7
            SetWriteProtection = 8
            Beep = 9
            StromMessen = 10
            SoftwareInit = 11
            Kontrast = 12
            ClearBatch = 13
            RebuildTextIndex = 14
            RTCReadControl = 15
            RTCWriteControl = 16
            ParseFormula = 17
        End Enum

        <System.ComponentModel.Browsable(False)> _
            Public ReadOnly Property TestDelay() As Integer Implements ITestCommand.TestDelay
            Get
                ' The default is 400. Only four tests override it: Reset 0, EraseEeprom 4000,
                ' StromMessen 3000 and RebuildTextIndex 1000.
                TestDelay = 400
                If m_TestNumber = eTest.Reset Then TestDelay = 0
                If m_TestNumber = eTest.EraseEeprom Then TestDelay = 4000
                If m_TestNumber = eTest.StromMessen Then TestDelay = 3000
                If m_TestNumber = eTest.RebuildTextIndex Then TestDelay = 1000
            End Get
        End Property

        Public Property Test() As eTest
            Get
                Return m_TestNumber
            End Get
            Set(ByVal Value As eTest)
                m_TestNumber = Value
            End Set
        End Property
        ''' <summary>
        ''' Shares m_TestNumber with Test and exposes it as an Integer for ITestCommand. Any integer
        ''' is cast to eTest without a range check.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
            Public Property TestNumber() As Integer Implements ITestCommand.TestNumber
            Get
                Return m_TestNumber
            End Get
            Set(ByVal value As Integer)
                m_TestNumber = CType(value, eTest)
            End Set
        End Property
        Public Property Parameter() As String Implements ITestCommand.Parameter
            Get
                Return m_Parameter
            End Get
            Set(ByVal Value As String)
                m_Parameter = Value
            End Set
        End Property
        Public Property Result() As String() Implements ITestCommand.Result
            Get
                Return m_TestResult
            End Get
            Set(ByVal Value() As String)
                m_TestResult = Value
            End Set
        End Property

        Public Sub New()
        End Sub
    End Class
#End Region

#Region "DeviceTimeInfo"
    ''' <summary>
    ''' Sets the device clock with the TID command. GetData sends m_Time, so the value is whatever
    ''' was captured at construction or set later, not the time of sending.
    ''' </summary>
    <Serializable()> _
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceTimeInfo
        Implements IWriteProperty

        Private m_Time As Date

#Region "Properties"
        <System.ComponentModel.Browsable(False)> _
            Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Return New String() {"TID"}
            End Get
        End Property

        Public Property Time() As Date
            Get
                Return m_Time
            End Get
            Set(ByVal Value As Date)
                m_Time = Value
            End Set
        End Property
#End Region

#Region "Function"
        Public Function GetData() As String() Implements IWriteProperty.GetData
            ' Whole seconds after the fixed base date, as ten decimal digits followed by ';': one
            ' day after the base sends "0000086400;". A time before the base gives a negative
            ' count that UInt32 cannot hold, and the conversion throws.
            Dim Seconds As UInt32 = DateDiff(DateInterval.Second, New Date(2000, 1, 1, 0, 0, 0, 0), m_Time)
            Dim DataString(0) As String
            DataString(0) = Format(Seconds, "0000000000") & ";"
            Return DataString
        End Function
#End Region

#Region "New"
        Public Sub New()
            ' Captures the clock once, when the object is created.
            m_Time = Now
        End Sub

        Public Sub New(ByVal userTime As DateTime)
            m_Time = userTime
        End Sub
#End Region

    End Class
#End Region

#Region "HygroLabLanguageData"
    ''' <summary>
    ''' Builds a 2048-byte text block for device address &amp;H6C7 from two string arrays and splits
    ''' it into write chunks. The chunks are followed by a TST command whose parameter "14;" is the
    ''' same number as DeviceTest.eTest.RebuildTextIndex.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class HygroLabLanguageData
        Implements IWriteProperty

        Protected Const ADDRESS As Integer = &H6C7
        Protected Const LENGTH As Integer = 2048

#Region "Variables"
        Private m_SlaveMode As Boolean

        <System.ComponentModel.Category("Info")> _
        Private m_Version As String

        <System.ComponentModel.Category("Info")> _
        Private m_Device As String

        <System.ComponentModel.Category("Info")> _
        Private m_Language As String

        <System.ComponentModel.Category("Data")> _
        Private m_Text21 As String()
        <System.ComponentModel.Category("Data")> _
        Private m_Text10 As String()
#End Region

#Region "Properties"
        <System.ComponentModel.Category("Write-Settings")> _
        <System.Xml.Serialization.XmlIgnore()> _
            Public Property SlaveMode() As Boolean
            Get
                Return m_SlaveMode
            End Get
            Set(ByVal value As Boolean)
                m_SlaveMode = value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return m_Version
            End Get
            Set(ByVal Value As String)
                m_Version = Value
            End Set
        End Property

        Public Property Device() As String
            Get
                Return m_Device
            End Get
            Set(ByVal Value As String)
                m_Device = Value
            End Set
        End Property

        Public Property Language() As String
            Get
                Return m_Language
            End Get
            Set(ByVal Value As String)
                m_Language = Value
            End Set
        End Property

        Public Property Text_21Chars() As String()
            Get
                Return m_Text21
            End Get
            Set(ByVal Value() As String)
                m_Text21 = Value
            End Set
        End Property

        Public Property Text_10Char() As String()
            Get
                Return m_Text10
            End Get
            Set(ByVal Value() As String)
                m_Text10 = Value
            End Set
        End Property

#End Region

#Region "New/Import File"

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Loads every line, blank lines included, using the system default code page. GetData
        ''' later trims each line and ASCII-encodes it, so characters outside ASCII become '?'.
        ''' ReadText21FromFile does the same for the other array.
        ''' </summary>
        Public Sub ReadText10FromFile(ByVal FileName As String)
            Dim List As New List(Of String)
            Dim Reader As StreamReader
            Reader = New StreamReader(FileName, System.Text.Encoding.Default)
            While Reader.Peek >= 0
                List.Add(Reader.ReadLine)
            End While
            Reader.Close()
            m_Text10 = List.ToArray()
        End Sub

        Public Sub ReadText21FromFile(ByVal FileName As String)
            Dim List As New List(Of String)
            Dim Reader As StreamReader
            Reader = New StreamReader(FileName, System.Text.Encoding.Default)
            While Reader.Peek >= 0
                List.Add(Reader.ReadLine)
            End While
            Reader.Close()
            m_Text21 = List.ToArray()
        End Sub

#End Region

#Region "GetData"

        ''' <summary>
        ''' Writes Text_21Chars(0) padded to 12 characters, then the later entries of both arrays up
        ''' to the first Nothing in each, each one ended by a carriage return. There is no Try
        ''' block, so both arrays must be set and Text_21Chars must have a first entry, or this
        ''' throws.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim CharBuffer(LENGTH - 1) As Byte
            Dim sb As StringBuilder
            Dim Strings(8) As String
            Dim Index1, Index2 As Integer
            Dim Encoder As New ASCIIEncoding
            'Zeichenbuffer fuellen
            sb = New StringBuilder
            sb.Append(m_Text21(0).Trim.PadRight(12) & vbCr)
            For Index1 = 1 To m_Text21.Length - 1
                If m_Text21(Index1) Is Nothing Then Exit For
                sb.Append(m_Text21(Index1).Trim & vbCr)
            Next
            For Index1 = 0 To m_Text10.Length - 1
                If m_Text10(Index1) Is Nothing Then Exit For
                sb.Append(m_Text10(Index1).Trim & vbCr)
            Next
            ' ASCII gives one byte per character, so taking at most LENGTH characters cuts the
            ' text at 2048 bytes. Any bytes past the text stay 0.
            Encoder.GetBytes(sb.ToString, 0, Math.Min(sb.Length, LENGTH), CharBuffer, 0)
            'Konvertierung String fuer Bus
            If SlaveMode = False Then
                ' Outside slave mode the block goes out as eight 256-byte chunks at &H6C7, &H7C7,
                ' ... &HDC7, each a four-digit address plus 512 hex characters. The ninth slot is
                ' kept for the TST parameter.
                For Index1 = 0 To Strings.Length - 2
                    Strings(Index1) = Format(ADDRESS + Index1 * 256, "X4")
                    sb = New StringBuilder()
                    For Index2 = 0 To 255
                        sb.Append(Format(CharBuffer(Index1 * 256 + Index2), "X2"))
                    Next
                    Strings(Index1) = Strings(Index1) & sb.ToString
                Next
            Else
                ' In slave mode Floor(2048 / 52) = 39, so 41 slots hold 40 chunks of up to 52
                ' bytes plus the parameter. The last chunk starts at byte 2028 (address &HEB3) and
                ' is cut by the LENGTH check to 20 bytes.
                ReDim Strings(Math.Floor(LENGTH / 52) + 1)
                For Index1 = 0 To Math.Floor(LENGTH / 52)
                    Strings(Index1) = Format(ADDRESS + Index1 * 52, "X4")
                    For Index2 = 0 To 51
                        If (52 * Index1 + Index2) >= LENGTH Then
                            Exit For
                        End If
                        Strings(Index1) = Strings(Index1) & Format(CharBuffer((52 * Index1 + Index2)), "X2")
                    Next
                Next
            End If
            ' The last slot always carries the TST parameter, pairing with the TST that
            ' WriteCommand puts last.
            Strings(Strings.Length - 1) = "14;"
            Return Strings
        End Function


        <System.ComponentModel.Browsable(False)> _
            Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Mirrors GetData's layout: eight HWR then TST, or in slave mode 40 HWR then TST.
                ' After the slave loop, i is 40, one past its bound, which is exactly the final
                ' slot.
                Dim Command(8) As String
                Dim i As Integer
                If SlaveMode = False Then
                    For i = 0 To 7
                        Command(i) = "HWR"
                    Next
                    Command(8) = "TST"
                Else
                    ReDim Command(Math.Floor(LENGTH / 52) + 1)
                    For i = 0 To Math.Floor(LENGTH / 52)
                        Command(i) = "HWR"
                    Next
                    Command(i) = "TST"
                End If
                Return Command
            End Get
        End Property

#End Region

    End Class
#End Region

#Region "HygroLabProperties"

    ''' <summary>
    ''' An 848-byte settings block at device address &amp;H90: option bits, four 168-byte probe
    ''' records, units, display and logging settings, batch names and protection. The probe records
    ''' live as ProbeSettings objects. SetData copies them out of the image and GetData copies them
    ''' back, so probe edits reach the bytes only when GetData runs.
    ''' </summary>
    <Serializable()> _
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class HygroLabProperties
        Implements IReadProperty
        Implements IWriteProperty

#Region "Constants"
        Protected Const ADDRESS As Integer = &H90
        Protected Const LENGTH As Integer = 848

        Protected Data(LENGTH - 1) As Byte
        ''' <summary>
        ''' One entry per probe record. GetData and SetData index all four, so none may be Nothing.
        ''' </summary>
        Private ProbeData(3) As ProbeSettings
        Private m_SlaveMode As Boolean
        Private m_FileVersion As String

        Public Enum eUnit
            UNIT_NONE = 0
            UNIT_HUMI = 1
            UNIT_HUMI_AW = 2
            UNIT_C = 3
            UNIT_F = 4
            UNIT_hPa = 5
            UNIT_InHG = 6
            UNIT_PSI = 7
            UNIT_kJkg = 8
            UNIT_BTUlb = 9
            UNIT_gm3 = 10
            UNIT_grft3 = 11
            UNIT_gkg = 12
            UNIT_grlb = 13
            UNIT_USER = 100
        End Enum

        Public Enum eView
            View_Normal = 0
            View_Calc = 1
            View_Large = 2
        End Enum

        Public Enum eIntervall
            Interval_1s = 0
            Interval_10s = 1
            Interval_1min = 2
            Interval_10min = 3
        End Enum

        ''' <summary>
        ''' Offsets inside the 848-byte image. The probe records are &amp;HA8 = 168 bytes apart, the
        ''' size of ProbeSettings' own image, and Probe4 + 168 = &amp;H2AC is where UnitHumiString
        ''' begins. Reserve4 at &amp;H350 equals LENGTH.
        ''' </summary>
        Public Enum eAdr
            Bits1 = &H0         'Option bits byte 1
            Bits2 = &H1         'Option bits byte 2
            Reserve1 = &H2      'Reserved
            Probe1 = &HC        'ProbeSettings 1
            Probe2 = &HB4       'ProbeSettings 2
            Probe3 = &H15C      'ProbeSettings 3
            Probe4 = &H204      'ProbeSettings 4
            UnitHumiString = &H2AC  'Unit humidity string (2 chars)
            UnitHumi = &H2AE    'Unit humidity
            UnitTemp = &H2AF    'Unit temperature
            UnitPressure = &H2B0  'Unit pressure
            UnitEnthalpie = &H2B1  'Unit enthalpy
            UnitConc1 = &H2B2    'Unit volume concentration
            UnitConc2 = &H2B3    'Unit specific concentration
            Language = &H2B4    'Language code
            DateFormat = &H2B5    'Date format
            DateSeparator = &H2B6  'Date separator
            TimeFormat = &H2B7    'Time format
            Description = &H2B8  'Device description (12 chars)
            LcdProbe = &H2C4    'Trend probe
            Intervall = &H2C5  'Logg interval
            BacklightMode = &H2C6  'Backlight mode; 0 allways off; 1 allways on, 2 at keypress
            BacklightTimeout = &H2C7  'Backlight timeout
            LcdAccuracy = &H2C8    'Display accuracy
            Reserve2 = &H2C9  'Reserved
            LcdKontrast = &H2D5  'Kontrast
            AwQuickMode = &H2D6  'AW-Quick mode 0=AWE, 1=AWQ
            DwellTime = &H2D7  'AW-Quick dwell time
            DeltaTQuick = &H2D8  'T-limit for AWQ
            DeltaTAWE = &H2DC  'T-limit for AWE
            DeltaHAWE = &H2E0  'H-limit for AWE
            DeltaTTrend = &H2E4  'T-limit for Trend
            PressureConst = &H2E8  'Barometric pressure
            RefProbe = &H2EC   'Reference probe for AWE
            Batch1 = &H2ED  'Batch-Name 1 (max. 20 chars)
            Batch2 = &H301  'Batch-Name 2 (max. 20 chars)
            Batch3 = &H315  'Batch-Name 3 (max. 20 chars)
            Batch4 = &H329  'Batch-Name 4 (max. 20 chars)
            Reserve3 = &H33D  'Reserve
            Protection = &H347  'Write protection True/ False
            Password = &H348  'Password (8 chars)
            Reserve4 = &H350  'End
        End Enum

        Public Enum eAWMode
            AWE = 0
            AWQ = 1
        End Enum

        Public Enum eTimeFormat
            H24 = 0
            H12 = 1
        End Enum

        Public Enum eDateFormat
            ddmmyyyy = 0
            mmddyyyy = 1
            yyyymmdd = 2
        End Enum

        Public Enum eBacklightMode
            AllwaysOff = 0
            AllwaysOn = 1
            AtKeyPress = 2
        End Enum

#End Region

#Region "Properties"

        <System.ComponentModel.Category("Write-Settings")> _
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property SlaveMode() As Boolean
            Get
                Return m_SlaveMode
            End Get
            Set(ByVal value As Boolean)
                m_SlaveMode = value
            End Set
        End Property

        ''' <summary>
        ''' Bits 0 to 3 of Bits1 hold KeyEnable, MenuEnable, TrendEnable and CalcEnable. Each getter
        ''' returns False by falling through when its bit is clear, and each setter changes only its
        ''' own bit.
        ''' </summary>
        <System.ComponentModel.Category("Device")> _
        Public Property KeyEnable() As Boolean
            Get
                If (Data(CInt(eAdr.Bits1)) And &H1) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.Bits1)) = Data(CInt(eAdr.Bits1)) Or &H1
                Else
                    Data(CInt(eAdr.Bits1)) = Data(CInt(eAdr.Bits1)) And Not (&H1)
                End If
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
        Public Property MenuEnable() As Boolean
            Get
                If (Data(CInt(eAdr.Bits1)) And &H2) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.Bits1)) = Data(CInt(eAdr.Bits1)) Or &H2
                Else
                    Data(CInt(eAdr.Bits1)) = Data(CInt(eAdr.Bits1)) And Not (&H2)
                End If
            End Set
        End Property

        <System.ComponentModel.Category("Display")> _
        Public Property TrendEnable() As Boolean
            Get
                If (Data(CInt(eAdr.Bits1)) And &H4) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.Bits1)) = Data(CInt(eAdr.Bits1)) Or &H4
                Else
                    Data(CInt(eAdr.Bits1)) = Data(CInt(eAdr.Bits1)) And Not (&H4)
                End If
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
        Public Property CalcEnable() As Boolean
            Get
                If (Data(CInt(eAdr.Bits1)) And &H8) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.Bits1)) = Data(CInt(eAdr.Bits1)) Or &H8
                Else
                    Data(CInt(eAdr.Bits1)) = Data(CInt(eAdr.Bits1)) And Not (&H8)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Bits 0 to 2 of Bits2 hold AWQEnable, AwSaveResult and AwBeepEnable, read and written the
        ''' same way as the Bits1 flags.
        ''' </summary>
        <System.ComponentModel.Category("AW-Quick")> _
        Public Property AWQEnable() As Boolean
            Get
                If (Data(CInt(eAdr.Bits2)) And &H1) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.Bits2)) = Data(CInt(eAdr.Bits2)) Or &H1
                Else
                    Data(CInt(eAdr.Bits2)) = Data(CInt(eAdr.Bits2)) And Not (&H1)
                End If
            End Set
        End Property

        <System.ComponentModel.Category("AW-Quick")> _
        Public Property AwSaveResult() As Boolean
            Get
                If (Data(CInt(eAdr.Bits2)) And &H2) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.Bits2)) = Data(CInt(eAdr.Bits2)) Or &H2
                Else
                    Data(CInt(eAdr.Bits2)) = Data(CInt(eAdr.Bits2)) And Not (&H2)
                End If
            End Set
        End Property

        <System.ComponentModel.Category("AW-Quick")> _
        Public Property AwBeepEnable() As Boolean
            Get
                If (Data(CInt(eAdr.Bits2)) And &H4) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.Bits2)) = Data(CInt(eAdr.Bits2)) Or &H4
                Else
                    Data(CInt(eAdr.Bits2)) = Data(CInt(eAdr.Bits2)) And Not (&H4)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns the live array, so edits to its elements are picked up by the next GetData. A
        ''' replacement array must still have four entries that are not Nothing.
        ''' </summary>
        <System.ComponentModel.Category("Device")> _
        Public Property Probes() As ProbeSettings()
            Get
                Return ProbeData
            End Get
            Set(ByVal Value() As ProbeSettings)
                ProbeData = Value
            End Set
        End Property

        ''' <summary>
        ''' Two characters at &amp;H2AC. Longer values are cut and shorter ones padded with spaces;
        ''' passing Nothing throws in PadRight, as in the other text setters.
        ''' </summary>
        <System.ComponentModel.Category("Language")> _
        Public Property UnitHumiString() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.UnitHumiString), 2).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(2)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 2, Data, CInt(eAdr.UnitHumiString))
            End Set
        End Property

        ''' <summary>
        ''' The raw byte is cast to eUnit with no check, so a byte outside the enum comes back as a
        ''' plain number.
        ''' </summary>
        <System.ComponentModel.Category("Language")> _
        Public Property UnitHumi() As eUnit
            Get
                Return CType(Data(CInt(eAdr.UnitHumi)), eUnit)
            End Get
            Set(ByVal value As eUnit)
                Data(CInt(eAdr.UnitHumi)) = CByte(value)
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
        Public Property UnitTemp() As eUnit
            Get
                Return CType(Data(CInt(eAdr.UnitTemp)), eUnit)
            End Get
            Set(ByVal value As eUnit)
                Data(CInt(eAdr.UnitTemp)) = CByte(value)
            End Set
        End Property

        ''' <summary>
        ''' Only UNIT_C and UNIT_F have symbols; any other stored unit shows "?". PressureUnitString
        ''' follows the same pattern for its three units.
        ''' </summary>
        <System.ComponentModel.Category("Language")> _
        Public ReadOnly Property TempUnitString() As String
            Get
                If UnitTemp = eUnit.UNIT_C Then
                    Return "°C"
                ElseIf UnitTemp = eUnit.UNIT_F Then
                    Return "°F"
                Else
                    Return "?"
                End If
            End Get
        End Property

        <System.ComponentModel.Category("Language")> _
        Public Property UnitPressure() As eUnit
            Get
                Return CType(Data(CInt(eAdr.UnitPressure)), eUnit)
            End Get
            Set(ByVal value As eUnit)
                Data(CInt(eAdr.UnitPressure)) = CByte(value)
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
        Public ReadOnly Property PressureUnitString() As String
            Get
                If UnitPressure = eUnit.UNIT_hPa Then
                    Return "hPa"
                ElseIf UnitPressure = eUnit.UNIT_InHG Then
                    Return "Inch HG"
                ElseIf UnitPressure = eUnit.UNIT_PSI Then
                    Return "PSI"
                Else
                    Return "?"
                End If
            End Get
        End Property

        <System.ComponentModel.Category("Language")> _
        Public Property UnitEnthalpie() As eUnit
            Get
                Return CType(Data(CInt(eAdr.UnitEnthalpie)), eUnit)
            End Get
            Set(ByVal value As eUnit)
                Data(CInt(eAdr.UnitEnthalpie)) = CByte(value)
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
        Public Property UnitConcVolume() As eUnit
            Get
                Return CType(Data(CInt(eAdr.UnitConc1)), eUnit)
            End Get
            Set(ByVal value As eUnit)
                Data(CInt(eAdr.UnitConc1)) = CByte(value)
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
        Public Property UnitConcWeigth() As eUnit
            Get
                Return CType(Data(CInt(eAdr.UnitConc2)), eUnit)
            End Get
            Set(ByVal value As eUnit)
                Data(CInt(eAdr.UnitConc2)) = CByte(value)
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
        Public Property Language() As Byte
            Get
                Return Data(CInt(eAdr.Language))
            End Get
            Set(ByVal value As Byte)
                Data(CInt(eAdr.Language)) = value
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
        Public Property DateFormat() As eDateFormat
            Get
                Return CType(Data(CInt(eAdr.DateFormat)), eDateFormat)
            End Get
            Set(ByVal value As eDateFormat)
                Data(CInt(eAdr.DateFormat)) = CByte(value)
            End Set
        End Property

        ''' <summary>
        ''' One byte stored with Asc and read back with Chr. The constructor sets '.', so a new
        ''' object holds a separator before any read.
        ''' </summary>
        <System.ComponentModel.Category("Language")> _
        Public Property DateSeparator() As Char
            Get
                Return Chr(Data(CInt(eAdr.DateSeparator)))
            End Get
            Set(ByVal value As Char)
                Data(CInt(eAdr.DateSeparator)) = Asc(value)
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
        Public Property TimeFormat() As eTimeFormat
            Get
                Return CType(Data(CInt(eAdr.TimeFormat)), eTimeFormat)
            End Get
            Set(ByVal value As eTimeFormat)
                Data(CInt(eAdr.TimeFormat)) = CByte(value)
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
        Public Property Description() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.Description), 12).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(12)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 12, Data, CInt(eAdr.Description))
            End Set
        End Property

        <System.ComponentModel.Category("Display")> _
        Public Property LcdProbe() As Byte
            Get
                Return Data(CInt(eAdr.LcdProbe))
            End Get
            Set(ByVal value As Byte)
                Data(CInt(eAdr.LcdProbe)) = value
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
        Public Property Intervall() As eIntervall
            Get
                Return CType(Data(CInt(eAdr.Intervall)), eIntervall)
            End Get
            Set(ByVal value As eIntervall)
                Data(CInt(eAdr.Intervall)) = CByte(value)
            End Set
        End Property

        <System.ComponentModel.Category("Display")> _
        Public Property BacklightMode() As eBacklightMode
            Get
                Return CType(Data(CInt(eAdr.BacklightMode)), eBacklightMode)
            End Get
            Set(ByVal value As eBacklightMode)
                Data(CInt(eAdr.BacklightMode)) = CByte(value)
            End Set
        End Property

        <System.ComponentModel.Category("Display")> _
        Public Property BacklightTimeout() As Byte
            Get
                Return Data(CInt(eAdr.BacklightTimeout))
            End Get
            Set(ByVal value As Byte)
                Data(CInt(eAdr.BacklightTimeout)) = value
            End Set
        End Property

        <System.ComponentModel.Category("Display")> _
        Public Property LcdAccuracy() As Byte
            Get
                Return Data(CInt(eAdr.LcdAccuracy))
            End Get
            Set(ByVal value As Byte)
                Data(CInt(eAdr.LcdAccuracy)) = value
            End Set
        End Property

        <System.ComponentModel.Category("Display")> _
        Public Property LcdKontrast() As Byte
            Get
                Return Data(CInt(eAdr.LcdKontrast))
            End Get
            Set(ByVal value As Byte)
                Data(CInt(eAdr.LcdKontrast)) = value
            End Set
        End Property

        <System.ComponentModel.Category("AW-Quick")> _
        Public Property AWMode() As eAWMode
            Get
                Return CType(Data(CInt(eAdr.AwQuickMode)), eAWMode)
            End Get
            Set(ByVal value As eAWMode)
                Data(CInt(eAdr.AwQuickMode)) = CByte(value)
            End Set
        End Property

        <System.ComponentModel.Category("AW-Quick")> _
        Public Property DwellTime() As Byte
            Get
                Return Data(CInt(eAdr.DwellTime))
            End Get
            Set(ByVal value As Byte)
                Data(CInt(eAdr.DwellTime)) = value
            End Set
        End Property

        ''' <summary>
        ''' A four-byte Single in BitConverter's machine byte order at its eAdr offset. DeltaTAWE,
        ''' DeltaHAWE, DeltaTTrend and PressureConst use the same layout.
        ''' </summary>
        <System.ComponentModel.Category("AW-Quick")> _
        Public Property DeltaTQuick() As Single
            Get
                DeltaTQuick = BitConverter.ToSingle(Data, CInt(eAdr.DeltaTQuick))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.DeltaTQuick), 4)
            End Set
        End Property

        <System.ComponentModel.Category("AW-Quick")> _
        Public Property DeltaTAWE() As Single
            Get
                DeltaTAWE = BitConverter.ToSingle(Data, CInt(eAdr.DeltaTAWE))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.DeltaTAWE), 4)
            End Set
        End Property

        <System.ComponentModel.Category("AW-Quick")> _
        Public Property DeltaHAWE() As Single
            Get
                DeltaHAWE = BitConverter.ToSingle(Data, CInt(eAdr.DeltaHAWE))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.DeltaHAWE), 4)
            End Set
        End Property

        <System.ComponentModel.Category("AW-Quick")> _
        Public Property DeltaTTrend() As Single
            Get
                DeltaTTrend = BitConverter.ToSingle(Data, CInt(eAdr.DeltaTTrend))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.DeltaTTrend), 4)
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
        Public Property PressureConst() As Single
            Get
                PressureConst = BitConverter.ToSingle(Data, CInt(eAdr.PressureConst))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.PressureConst), 4)
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
        Public Property RefProbe() As Byte
            Get
                Return Data(CInt(eAdr.RefProbe))
            End Get
            Set(ByVal value As Byte)
                Data(CInt(eAdr.RefProbe)) = value
            End Set
        End Property

        ''' <summary>
        ''' Twenty characters at &amp;H2ED, padded with spaces and trimmed on read. Batch2 to Batch4
        ''' follow at 20-byte steps: &amp;H301, &amp;H315 and &amp;H329.
        ''' </summary>
        <System.ComponentModel.Category("AW-Quick")> _
        Public Property Batch1() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.Batch1), 20).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(20)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 20, Data, CInt(eAdr.Batch1))
            End Set
        End Property

        <System.ComponentModel.Category("AW-Quick")> _
        Public Property Batch2() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.Batch2), 20).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(20)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 20, Data, CInt(eAdr.Batch2))
            End Set
        End Property

        <System.ComponentModel.Category("AW-Quick")> _
        Public Property Batch3() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.Batch3), 20).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(20)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 20, Data, CInt(eAdr.Batch3))
            End Set
        End Property

        <System.ComponentModel.Category("AW-Quick")> _
        Public Property Batch4() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.Batch4), 20).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(20)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 20, Data, CInt(eAdr.Batch4))
            End Set
        End Property

        ''' <summary>
        ''' Only a stored 1 reads as True; any other byte value reads as False.
        ''' </summary>
        <System.ComponentModel.Category("Status")> _
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property Protection() As Boolean
            Get
                If Data(CInt(eAdr.Protection)) = 1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.Protection)) = 1
                Else
                    Data(CInt(eAdr.Protection)) = 0
                End If
            End Set
        End Property

        ''' <summary>
        ''' Eight characters at &amp;H348. Nothing or an empty string becomes eight spaces and reads
        ''' back as "". Unlike the other text setters, this one accepts Nothing.
        ''' </summary>
        <System.ComponentModel.Category("Status")> _
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property Password() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.Password), 8).Trim
            End Get
            Set(ByVal value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                value = value.PadRight(8)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 8, Data, CInt(eAdr.Password))
            End Set
        End Property

        <System.ComponentModel.Category("Version")> _
        Public Property FileVersion() As String
            Get
                Return m_FileVersion
            End Get
            Set(ByVal Value As String)
                m_FileVersion = Value
            End Set
        End Property

#End Region

#Region "IReadProperty"
        ''' <summary>
        ''' "HRD 00900350" requests all 848 bytes.
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                ReadCommand = "HRD " & Format(ADDRESS, "X4") & Format(LENGTH, "X4")
            End Get
        End Property
#End Region

#Region "IWriteProperty"
        ''' <summary>
        ''' Copies the four probe objects into the image first, then splits it. Outside slave mode
        ''' it makes two 424-byte halves at "0090" and "0238" (&amp;H90 + 424). The final slot is
        ''' "11;", the TST parameter, the same number as DeviceTest.eTest.SoftwareInit. An exception
        ''' is reported, and Nothing is returned.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim Strings(2) As String
            Dim Index As Integer

            Try
                'Probe Properties
                ProbeData(0).GetData(Data, CInt(eAdr.Probe1))
                ProbeData(1).GetData(Data, CInt(eAdr.Probe2))
                ProbeData(2).GetData(Data, CInt(eAdr.Probe3))
                ProbeData(3).GetData(Data, CInt(eAdr.Probe4))

                If Me.SlaveMode = False Then
                    'Formation String for Leitungssatz
                    Strings(0) = Format(ADDRESS, "X4") ' Adresse 
                    For Index = 0 To 423
                        Strings(0) &= Format(Data(Index), "X2")
                    Next
                    Strings(1) = Format(&H238, "X4") ' Adresse
                    For Index = 424 To 847
                        Strings(1) &= Format(Data(Index), "X2")
                    Next
                Else
                    Dim count As Integer
                    ' Floor(848 / 52) = 16, so 18 slots hold 17 chunks plus the parameter. The
                    ' last chunk starts at byte 832 and carries 16 bytes.
                    ReDim Strings(Math.Floor(LENGTH / 52) + 1)
                    For count = 0 To Math.Floor(LENGTH / 52)
                        Strings(count) = Format(ADDRESS + count * 52, "X4")
                        For Index = 0 To 51
                            If ((52 * count) + Index) >= LENGTH Then Exit For
                            Strings(count) = Strings(count) & Format(Data((52 * count) + Index), "X2")
                        Next
                    Next
                End If
                Strings(Strings.Length - 1) = "11;"

                Return Strings

            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Function

        ''' <summary>
        ''' Copies up to 848 bytes and stops at the end of a short reply, leaving the later bytes
        ''' unchanged.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim Index As Integer
            Try
                'Daten in ByteArray kopieren
                For Index = 0 To 847
                    If DataString.Length < (Index * 2 + 2) Then Exit For
                    Data(Index) = CByte(Val("&H0" & DataString.Substring(Index * 2, 2)))
                Next
                'Hygrolabproperties auslesen 
                ProbeData(0).SetData(Data, CInt(eAdr.Probe1))
                ' The probe objects are reloaded after the copy so they match the new bytes; a
                ' later GetData would otherwise write the old probe records back over them.
                ProbeData(1).SetData(Data, CInt(eAdr.Probe2))
                ProbeData(2).SetData(Data, CInt(eAdr.Probe3))
                ProbeData(3).SetData(Data, CInt(eAdr.Probe4))

            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Pairs with GetData: HWR, HWR, TST outside slave mode. In slave mode it gives 17 HWR then
        ''' TST, placed where the loop counter ends (17).
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
            Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Dim Command(2) As String
                Dim count As Integer
                If SlaveMode = False Then
                    Command(0) = "HWR"
                    Command(1) = "HWR"
                    Command(2) = "TST"
                Else
                    ReDim Command(Math.Floor(LENGTH / 52) + 1)
                    For count = 0 To Math.Floor(LENGTH / 52)
                        Command(count) = "HWR"
                    Next
                    Command(count) = "TST"
                End If
                Return Command
            End Get
        End Property
#End Region

#Region "New"
        ''' <summary>
        ''' Creates the four probe objects that GetData and SetData index. DateSeparator is set
        ''' through its property, so it lands in the image byte.
        ''' </summary>
        Public Sub New()
            DateSeparator = "."c
            ProbeData(0) = New ProbeSettings
            ProbeData(1) = New ProbeSettings
            ProbeData(2) = New ProbeSettings
            ProbeData(3) = New ProbeSettings
        End Sub
#End Region

#Region "Conditional properties"
        ''' <summary>
        ''' Maps a probe's calculation to the display unit for that quantity. Temperatures use
        ''' TempUnitString and pressures use PressureUnitString; enthalpy and the two kinds of
        ''' concentration use their stored unit bytes. CALC_NONE and any unlisted value give " ". A
        ''' listed calculation whose unit byte matches none of the checked units falls through to
        ''' "?". The argument is HP23's eCalculation, converted by numeric value.
        ''' </summary>
        Private Function GetCalcString(ByVal Calculation As HP23.ProbeSettings.eCalculation) As String
            If (Calculation = HP23.ProbeSettings.eCalculation.CALC_DEWPOINT_DP) Or (Calculation = HP23.ProbeSettings.eCalculation.CALC_FROSTPOINT_FP) Or (Calculation = HP23.ProbeSettings.eCalculation.CALC_WETBULB_Tw) Then
                Return (TempUnitString)
            ElseIf Calculation = HP23.ProbeSettings.eCalculation.CALC_ENTHALPY_H Then
                If (UnitEnthalpie = eUnit.UNIT_kJkg) Then Return ("kJ/kg")
                If (UnitEnthalpie = eUnit.UNIT_BTUlb) Then Return ("BTU/lb")
            ElseIf (Calculation = HP23.ProbeSettings.eCalculation.CALC_PARTIAL_PR_E) Or (Calculation = HP23.ProbeSettings.eCalculation.CALC_SATURATION_PR_Ew) Then
                Return (PressureUnitString)
            ElseIf (Calculation = HP23.ProbeSettings.eCalculation.CALC_VAPOR_CONC_Dv) Or (Calculation = HP23.ProbeSettings.eCalculation.CALC_CONC_AT_SAT_Dvs) Then
                If (UnitConcVolume = eUnit.UNIT_gm3) Then Return ("g/m3")
                If (UnitConcVolume = eUnit.UNIT_grft3) Then Return ("gr/ft3")
            ElseIf (Calculation = HP23.ProbeSettings.eCalculation.CALC_SPEC_HUMI_Q) Or (Calculation = HP23.ProbeSettings.eCalculation.CALC_MIXING_RATIO_R) Then
                If (UnitConcWeigth = eUnit.UNIT_gkg) Then Return "g/kg"
                If (UnitConcWeigth = eUnit.UNIT_grlb) Then Return "gr/lb"
            Else
                Return (" ")
            End If
            Return ("?")
        End Function

        <System.ComponentModel.Category("Language")> _
        Public ReadOnly Property CalcUnitString1() As String
            Get
                ' Only probes 0 and 1 have unit strings here.
                Return (GetCalcString(CType(Probes(0).Calculation, HP23.ProbeSettings.eCalculation)))
            End Get
        End Property

        <System.ComponentModel.Category("Language")> _
        Public ReadOnly Property CalcUnitString2() As String
            Get
                Return (GetCalcString(CType(Probes(1).Calculation, HP23.ProbeSettings.eCalculation)))
            End Get
        End Property

#End Region

    End Class
#End Region

#Region "ProbeSettings"
    ''' <summary>
    ''' A 168-byte probe record laid out by the private eAdr. It holds the calculation select, alarm
    ''' and fixed-value bits, three alarm triples (low, high, hysteresis) and two fixed values as
    ''' Singles. It also holds a 12-character description, a formula flag, a 100-character formula,
    ''' a 4-character unit and a 2-character prefix.
    ''' </summary>
    <Serializable()> _
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class ProbeSettings
        ''' <summary>
        ''' The offsets run contiguously: Description ends at &amp;H3C, Formula spans &amp;H3E to
        ''' &amp;HA1, Unit &amp;HA2 to &amp;HA5 and Prefix &amp;HA6 to &amp;HA7, the last of the 168
        ''' bytes.
        ''' </summary>
        Private Enum eAdr
            Reserve1 = &H0
            ProbeType = &H1
            CalcSelect = &H2
            AlarmEnable = &H3
            Alarm1Lo = &H4
            Alarm1Hi = &H8
            Alarm1Hy = &HC
            Alarm2Lo = &H10
            Alarm2Hi = &H14
            Alarm2Hy = &H18
            Alarm3Lo = &H1C
            Alarm3Hi = &H20
            Alarm3Hy = &H24
            FixValue1 = &H28
            FixValue2 = &H2C
            Description = &H30
            FormulaEnable = &H3C
            Reserve2 = &H3D
            Formula = &H3E
            Unit = &HA2
            Prefix = &HA6
        End Enum

        Public Enum eCalculation As Integer
            CALC_NONE = 0 'Keine Berechnung
            CALC_DEWPOINT_DP = 1
            CALC_FROSTPOINT_FP = 2
            CALC_WETBULB_Tw = 3
            CALC_ENTHALPY_H = 4
            CALC_VAPOR_CONC_Dv = 5
            CALC_SPEC_HUMI_Q = 6
            CALC_MIXING_RATIO_R = 7
            CALC_CONC_AT_SAT_Dvs = 8
            CALC_PARTIAL_PR_E = 9
            CALC_SATURATION_PR_Ew = 10
        End Enum

        ''' <summary>
        ''' The size must stay 168, the spacing of the probe offsets in HygroLabProperties.eAdr,
        ''' because SetData and GetData copy Data.Length bytes.
        ''' </summary>
        Private Data(167) As Byte

        <System.ComponentModel.Category("Device")> _
        Public Property Calculation() As eCalculation
            Get
                Return CType(Data(CInt(eAdr.CalcSelect)), eCalculation)
            End Get
            Set(ByVal Value As eCalculation)
                Data(CInt(eAdr.CalcSelect)) = CByte(Value)
            End Set
        End Property

        ''' <summary>
        ''' The AlarmEnable byte holds bits 0 to 2 for the three alarms, bits 3 and 4 for the two
        ''' fixed values, and bit 5 for FixValueIfNoProbe. Each setter changes only its own bit.
        ''' </summary>
        <System.ComponentModel.Category("Alarm")> _
        Public Property Alarm1Enable() As Boolean
            Get
                If (Data(CInt(eAdr.AlarmEnable)) And &H1) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.AlarmEnable)) = Data(CInt(eAdr.AlarmEnable)) Or &H1
                Else
                    Data(CInt(eAdr.AlarmEnable)) = Data(CInt(eAdr.AlarmEnable)) And Not (&H1)
                End If
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
        Public Property Alarm2Enable() As Boolean
            Get
                If (Data(CInt(eAdr.AlarmEnable)) And &H2) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.AlarmEnable)) = Data(CInt(eAdr.AlarmEnable)) Or &H2
                Else
                    Data(CInt(eAdr.AlarmEnable)) = Data(CInt(eAdr.AlarmEnable)) And Not (&H2)
                End If
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
        Public Property Alarm3Enable() As Boolean
            Get
                If (Data(CInt(eAdr.AlarmEnable)) And &H4) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.AlarmEnable)) = Data(CInt(eAdr.AlarmEnable)) Or &H4
                Else
                    Data(CInt(eAdr.AlarmEnable)) = Data(CInt(eAdr.AlarmEnable)) And Not (&H4)
                End If
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
        Public Property FixValue1Enable() As Boolean
            Get
                If (Data(CInt(eAdr.AlarmEnable)) And &H8) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.AlarmEnable)) = Data(CInt(eAdr.AlarmEnable)) Or &H8
                Else
                    Data(CInt(eAdr.AlarmEnable)) = Data(CInt(eAdr.AlarmEnable)) And Not (&H8)
                End If
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
        Public Property FixValue2Enable() As Boolean
            Get
                If (Data(CInt(eAdr.AlarmEnable)) And &H10) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.AlarmEnable)) = Data(CInt(eAdr.AlarmEnable)) Or &H10
                Else
                    Data(CInt(eAdr.AlarmEnable)) = Data(CInt(eAdr.AlarmEnable)) And Not (&H10)
                End If
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
        Public Property FixValueIfNoProbe() As Boolean
            Get
                If (Data(CInt(eAdr.AlarmEnable)) And &H20) > 0 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.AlarmEnable)) = Data(CInt(eAdr.AlarmEnable)) Or &H20
                Else
                    Data(CInt(eAdr.AlarmEnable)) = Data(CInt(eAdr.AlarmEnable)) And Not (&H20)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Each alarm and fixed-value property reads and writes a Single in machine byte order at
        ''' its eAdr offset.
        ''' </summary>
        <System.ComponentModel.Category("Alarm")> _
        Public Property Alarm1Low() As Single
            Get
                Alarm1Low = BitConverter.ToSingle(Data, CInt(eAdr.Alarm1Lo))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.Alarm1Lo), 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
        Public Property Alarm1Hi() As Single
            Get
                Alarm1Hi = BitConverter.ToSingle(Data, CInt(eAdr.Alarm1Hi))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.Alarm1Hi), 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
        Public Property Alarm1Hy() As Single
            Get
                Alarm1Hy = BitConverter.ToSingle(Data, CInt(eAdr.Alarm1Hy))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.Alarm1Hy), 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
        Public Property Alarm2Low() As Single
            Get
                Alarm2Low = BitConverter.ToSingle(Data, CInt(eAdr.Alarm2Lo))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.Alarm2Lo), 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
        Public Property Alarm2Hi() As Single
            Get
                Alarm2Hi = BitConverter.ToSingle(Data, CInt(eAdr.Alarm2Hi))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.Alarm2Hi), 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
        Public Property Alarm2Hy() As Single
            Get
                Alarm2Hy = BitConverter.ToSingle(Data, CInt(eAdr.Alarm2Hy))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.Alarm2Hy), 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
        Public Property Alarm3Low() As Single
            Get
                Alarm3Low = BitConverter.ToSingle(Data, CInt(eAdr.Alarm3Lo))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.Alarm3Lo), 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
        Public Property Alarm3Hi() As Single
            Get
                Alarm3Hi = BitConverter.ToSingle(Data, CInt(eAdr.Alarm3Hi))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.Alarm3Hi), 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
        Public Property Alarm3Hy() As Single
            Get
                Alarm3Hy = BitConverter.ToSingle(Data, CInt(eAdr.Alarm3Hy))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.Alarm3Hy), 4)
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
        Public Property Description() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.Description), 12).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(12)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 12, Data, CInt(eAdr.Description))
            End Set
        End Property

        ''' <summary>
        ''' Unlike the bit flags, the whole byte is the flag, and only exactly 1 reads as True.
        ''' </summary>
        <System.ComponentModel.Category("Formula")> _
        Public Property FormulaEnable() As Boolean
            Get
                If Data(CInt(eAdr.FormulaEnable)) = &H1 Then Return True
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Data(CInt(eAdr.FormulaEnable)) = &H1
                Else
                    Data(CInt(eAdr.FormulaEnable)) = &H0
                End If
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
        Public Property FixValue1() As Single
            Get
                FixValue1 = BitConverter.ToSingle(Data, CInt(eAdr.FixValue1))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.FixValue1), 4)
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
        Public Property FixValue2() As Single
            Get
                FixValue2 = BitConverter.ToSingle(Data, CInt(eAdr.FixValue2))
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, CInt(eAdr.FixValue2), 4)
            End Set
        End Property

        ''' <summary>
        ''' Up to 100 characters, padded with spaces; longer text is cut at 100.
        ''' </summary>
        <System.ComponentModel.Category("Device")> _
        Public Property Formula() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.Formula), 100).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(100)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 100, Data, CInt(eAdr.Formula))
            End Set
        End Property

        <System.ComponentModel.Category("Formula")> _
        Public Property Unit() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.Unit), 4).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(4)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 4, Data, CInt(eAdr.Unit))
            End Set
        End Property

        <System.ComponentModel.Category("Formula")> _
        Public Property Prefix() As String
            Get
                Return (New System.Text.ASCIIEncoding).GetString(Data, CInt(eAdr.Prefix), 2).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(2)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 2, Data, CInt(eAdr.Prefix))
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copies 168 bytes starting at StartIndex. DeviceData must reach StartIndex + 167, or an
        ''' index error is thrown after part of the record has been copied.
        ''' </summary>
        Public Sub SetData(ByRef DeviceData() As Byte, ByVal StartIndex As Integer)
            'Array ausschneiden und kopieren
            For i As Integer = 0 To Data.Length - 1
                Data(i) = DeviceData(StartIndex + i)
            Next
        End Sub

        ''' <summary>
        ''' The reverse copy, into the caller's image. HygroLabProperties.GetData calls it for each
        ''' probe before encoding.
        ''' </summary>
        Public Sub GetData(ByRef DeviceData() As Byte, ByVal StartIndex As Integer)
            For i As Integer = 0 To Data.Length - 1
                DeviceData(StartIndex + i) = Data(i)
            Next

        End Sub

    End Class
#End Region

#Region "Klasse DeviceStatusInfo"
    ''' <summary>
    ''' Holds the semicolon-separated reply to "RDSX" as strings and parses a field with Val each
    ''' time a property is read, so non-numeric text reads as 0.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceStatusInfo
        Implements IReadProperty

#Region "Variables"
        ''' <summary>
        ''' Eleven fields, indices 0 to 10, each read by one property.
        ''' </summary>
        Private Data() As String
#End Region

#Region "Properties"
        Public ReadOnly Property ReadCommand() As String
            Get
                ReadCommand = "RDSX"
            End Get
        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property DeviceTime() As Date
            Get
                ' Field 0 is seconds after the fixed base date. Before the first reply it is "?",
                ' which Val reads as 0, giving the base date itself.
                DeviceTime = New Date(2000, 1, 1, 0, 0, 0, 0).AddSeconds(Val(Data(0)))
            End Get
        End Property

        <System.ComponentModel.Category("Batch")> _
        Public ReadOnly Property BatchSize1() As Integer
            Get
                ' Entry counts for batches 1 to 4. DeviceBatchFile.ReadCommand turns them into a
                ' byte length of count times 9.
                BatchSize1 = Val(Data(1))
            End Get
        End Property

        <System.ComponentModel.Category("Batch")> _
        Public ReadOnly Property BatchSize2() As Integer
            Get
                BatchSize2 = Val(Data(2))
            End Get
        End Property

        <System.ComponentModel.Category("Batch")> _
        Public ReadOnly Property BatchSize3() As Integer
            Get
                BatchSize3 = Val(Data(3))
            End Get
        End Property

        <System.ComponentModel.Category("Batch")> _
        Public ReadOnly Property BatchSize4() As Integer
            Get
                BatchSize4 = Val(Data(4))
            End Get
        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property PowerupTime() As Byte
            Get
                PowerupTime = Val(Data(5))
            End Get
        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property Display() As Boolean
            Get
                ' Only a value of exactly 1 is True; LcEthernet and WriteProtect use the same
                ' rule.
                If Val(Data(6)) = 1 Then
                    Display = True
                Else
                    Display = False
                End If
            End Get
        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property LcEthernet() As Boolean
            Get
                If Val(Data(7)) = 1 Then
                    LcEthernet = True
                Else
                    LcEthernet = False
                End If
            End Get
        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property Language() As String
            Get
                Language = Data(8)
            End Get
        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property WriteProtect() As Boolean
            Get
                If Val(Data(9)) = 1 Then
                    WriteProtect = True
                Else
                    WriteProtect = False
                End If
            End Get
        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property Password() As String
            Get
                Return (Data(10))
            End Get
        End Property
#End Region

#Region "IReadProperty"
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            ' Replies with fewer than 11 fields are extended to 11 slots, and the added slots are
            ' Nothing, not "?".
            Data = DataString.Split(";"c)
            If Data.Length < 11 Then ReDim Preserve Data(10)
            ' A leading "X" on the first field is removed, so the reply "X1234;..." leaves Data(0)
            ' = "1234".
            If Data(0).Length > 0 AndAlso Data(0)(0) = "X" Then Data(0) = Data(0).Remove(0, 1)
        End Sub
#End Region

#Region "New"
        ''' <summary>
        ''' Starts with 11 "?" fields so every property has something to read before SetData. Until
        ''' then the batch sizes read as 0.
        ''' </summary>
        Public Sub New()
            ReDim Data(10)
            For i As Integer = 0 To Data.Length - 1
                Data(i) = "?"
            Next
        End Sub
#End Region

#Region "Functions"
        ''' <summary>
        ''' Index 0 to 3 selects batches 1 to 4; any other index falls through and returns 0.
        ''' </summary>
        Public Function GetBatchSize(ByVal Index As Integer) As Integer
            If Index = 0 Then Return BatchSize1
            If Index = 1 Then Return BatchSize2
            If Index = 2 Then Return BatchSize3
            If Index = 3 Then Return BatchSize4
        End Function
#End Region

    End Class
#End Region

#End Region

End Class

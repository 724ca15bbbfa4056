' Models one HP23 device on top of DeviceBase. It creates and owns an object for each data block,
' keeps their SlaveMode in step with the device's Slave flag, and runs firmware updates. An update
' parses an Intel HEX image with ReadHexFile into a 256 KiB byte image, opens the port and sends
' "FLA" commands in a fixed order: start, erase, the first 32 KiB as IsBL lines, "B", a second
' erase, the rest of the image, then "R". Each step runs only if the previous response succeeded.
' ReadWriteMesage reads one message further in slave mode.
Option Explicit On 
Option Strict On
Imports System.ComponentModel
Imports System.Text
Imports System.IO
Imports System.IO.Ports
Imports System.Xml.Serialization

Partial Public Class HP23
    Inherits DeviceBase

    ''' <summary>
    ''' Every field below is created in InitProperties and can be replaced through its property.
    ''' </summary>
    Private m_Properties As HP23Properties
    Private m_FDA As DeviceFDAInfo
    Private m_MFG As DeviceMFG
    Private m_LoggSettings As DeviceLogSettings
    Private m_Loggfile As DeviceLogFile
    Private m_TestData As DeviceTest
    Private m_FormulaInterpreter As HP23FormulaInterpreter
    Private m_BatchFile As DeviceBatchFile
    Private m_StatusInfo As DeviceStatusInfo
    Private m_Language As HP23LanguageData
    Private m_PortAdjust As HF8PortAdjust

#Region "Pulic Methodes"


    Public Sub New()
        MyBase.New( _
             CChar(" "), _
             1)
        ' Each constructor ends here, so every sub-object exists before any property is used.
        InitProperties()

    End Sub

    Public Sub New( _
        ByVal Port As Communication.ePortType, _
        ByVal PortAddress As String, _
        ByVal DeviceID As Char, _
        ByVal DeviceAddress As Integer, _
        ByVal Slave As Boolean)

        MyBase.New(Port, PortAddress, DeviceID, DeviceAddress, Slave, 2)
        InitProperties()

    End Sub

    Public Sub New(ByVal DeviceID As Char)
        MyBase.New( _
             DeviceID, _
             2)
        InitProperties()

    End Sub


#End Region

    Private Sub InitProperties()
        m_FormulaInterpreter = New HP23FormulaInterpreter
        ' Default baud rate, kept as text; on a direct non-TCP link in master mode the firmware
        ' update switches to 153600.
        DeviceBaudrate = CStr(19200)
        m_Properties = New HP23Properties
        m_FDA = New DeviceFDAInfo
        m_MFG = New DeviceMFG
        m_LoggSettings = New DeviceLogSettings
        m_Loggfile = New DeviceLogFile
        m_BatchFile = New DeviceBatchFile
        m_StatusInfo = New DeviceStatusInfo
        m_Language = New HP23LanguageData
        m_TestData = New DeviceTest
        m_PortAdjust = New HF8PortAdjust
    End Sub

    <Category("Protokoll")> _
    Public Shadows Property Slave() As Boolean
        Get
            Return MyBase.Slave
        End Get
        Set(ByVal value As Boolean)
            ' Sets SlaveMode on each listed sub-object in one step. None of them may be Nothing
            ' when Slave is set.
            MyBase.Slave = value
            Properties.SlaveMode = value
            MFG.SlaveMode = value
            Language.SlaveMode = value
            PortAdjust.SlaveMode = value
            FDA.SlaveMode = value
            LoggSettings.SlaveMode = value
            FormulaInterpreter.SlaveMode = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property FormulaInterpreter() As HP23FormulaInterpreter
        Get
            Return m_FormulaInterpreter
        End Get
        Set(ByVal value As HP23FormulaInterpreter)
            m_FormulaInterpreter = value
        End Set
    End Property
    <Browsable(False)> Public Property Properties() As HP23Properties
        Get
            Return m_Properties
        End Get
        Set(ByVal Value As HP23Properties)
            m_Properties = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property FDA() As DeviceFDAInfo
        Get
            Return m_FDA
        End Get
        Set(ByVal Value As DeviceFDAInfo)
            m_FDA = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property MFG() As DeviceMFG
        Get
            Return m_MFG
        End Get
        Set(ByVal Value As DeviceMFG)
            m_MFG = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property LoggSettings() As DeviceLogSettings
        Get
            Return m_LoggSettings
        End Get
        Set(ByVal Value As DeviceLogSettings)
            m_LoggSettings = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property LoggFile() As DeviceLogFile
        Get
            Return m_Loggfile
        End Get
        Set(ByVal Value As DeviceLogFile)
            m_Loggfile = Value

        End Set
    End Property
    <Browsable(False)> _
    Public Property BatchFile() As DeviceBatchFile
        Get
            Return m_BatchFile
        End Get
        Set(ByVal Value As DeviceBatchFile)
            m_BatchFile = Value

        End Set
    End Property
    <Browsable(False)> _
    Public Property StatusInfo() As DeviceStatusInfo
        Get
            Return m_StatusInfo
        End Get
        Set(ByVal Value As DeviceStatusInfo)
            m_StatusInfo = Value

        End Set
    End Property

    <Browsable(False)> _
    Public Property Language() As HP23LanguageData
        Get
            Return m_Language
        End Get
        Set(ByVal Value As HP23LanguageData)
            m_Language = Value

        End Set
    End Property

    <Browsable(False)> _
    Public Property TestData() As DeviceTest
        Get
            Return m_TestData
        End Get
        Set(ByVal Value As DeviceTest)
            m_TestData = Value

        End Set

    End Property
    <Browsable(False)> _
    Public Property PortAdjust() As HF8PortAdjust
        Get
            Return m_PortAdjust
        End Get
        Set(ByVal Value As HF8PortAdjust)
            m_PortAdjust = Value

        End Set

    End Property

#Region "Private Methodes"
    Private Function GetAddress(ByVal Line As String) As UShort
        Try
            ' Characters 3–6 of an Intel HEX record are its 16-bit load offset, so ":10010000…"
            ' gives 0x0100.
            Return CUShort("&H0" & Line.Substring(3, 4))
        Catch ex As Exception
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    Private Function CalcChecksum(ByVal Line As String) As Integer
        Try
            Dim Help As String
            Dim i As Integer

            CalcChecksum = 0
            ' Adds up the byte pairs from character 6 to the end of the line; a 12-character line
            ' adds the pairs at 6, 8 and 10. After an exception the partial sum is returned.
            For i = 0 To CInt((Line.Length / 2) - 4)
                Help = Line.Substring(i * 2 + 6, 2)
                CalcChecksum += CInt(Val("&H" & Help))
            Next

        Catch ex As Exception
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try


    End Function

    Private Function ReadHexFile(ByRef Bytebuffer As List(Of Byte), ByVal firmwareData As String) As Boolean
        Dim myReader As StringReader = Nothing
        Dim CheckSum As Integer = 0
        Dim currentLine As String
        Dim i As Integer
        Dim CalcAddress As Integer
        Dim newData As Byte
        Dim AddressHelp As Integer

        Try

            ReadHexFile = False

            ' Bytebuffer is replaced with a new 262144-byte (256 KiB) list, which is how the
            ' caller receives the image. Every byte starts as 0xFF, so gaps in the file stay 0xFF
            ' and MakeLine later skips them.
            Bytebuffer = New List(Of Byte)
            Bytebuffer.Capacity = 262144
            For i = 0 To 262143
                Bytebuffer.Add(&HFF)
            Next i

            myReader = New StringReader(firmwareData)
            While myReader.Peek >= 0
                currentLine = myReader.ReadLine
                ' Stops on a line that does not start with ':' or is shorter than 11 characters.
                ' Only a record of type "01" sets the result to True.
                If currentLine(0) <> ":"c Or currentLine.Length < 11 Then Exit While

                'End of File
                If currentLine.Substring(7, 2) = "01" Then
                    ReadHexFile = True
                    Exit While
                End If


                If currentLine.Substring(7, 2) = "04" Then
                    ' A type "04" record sets the upper 16 address bits for the data records that
                    ' follow, so data "0001" makes the base 0x10000.
                    AddressHelp = CInt(Val("&h" & currentLine.Substring(9, 4)) * &H10000)
                End If
                If currentLine.Substring(7, 2) = "00" Then
                    CalcAddress = AddressHelp + GetAddress(currentLine)
                    ' Characters 1–2 give the byte count, and data begins at character 9. A record
                    ' that reaches past the image end throws, and the method returns False.
                    Dim Length As Integer = CInt(Val("&h" & currentLine.Substring(1, 2))) - 1
                    For i = 0 To Length
                        newData = CByte(Val("&h" & currentLine.Substring(i * 2 + 9, 2)))
                        Bytebuffer.Item(CalcAddress) = newData
                        CalcAddress += 1
                    Next
                End If

            End While
            myReader.Close()

            ' A 16-bit sum of bytes 0 to 262127 is stored high byte first in bytes 262128 and
            ' 262129, which lie in the last block sent. The sum is written even when no "01"
            ' record was found, but the result then stays False.
            For i = 0 To 262127
                CheckSum += Bytebuffer.Item(i)
            Next i
            CheckSum = CheckSum Mod 65536
            Bytebuffer.Item(262128) = CByte(CheckSum \ &H100)
            Bytebuffer.Item(262129) = CByte(CheckSum Mod &H100)

        Catch ex As Exception
            If Not myReader Is Nothing Then myReader.Close()
            ReadHexFile = False
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)

        End Try

    End Function

    Private Function MakeLine( _
        ByVal Data As List(Of Byte), _
        ByVal Index As Integer, _
        ByVal IsBL As Boolean) As String
        Dim counter As Integer
        Dim i As Integer
        Dim newPart As String

        Try
            ' Block Index covers image bytes Index × 2048 to Index × 2048 + 2047. A block of only
            ' 0xFF returns "", and the caller skips it.
            For i = Index * 2048 To Index * 2048 + 2047
                If Data(i) = &HFFS Then
                    counter += 1
                End If
            Next
            If counter = 2048 Then
                Return ""
            End If

            Dim buffer As New StringBuilder(4107)
            If IsBL = False Then
                ' The line is "W0800", a six-digit hex address and 4096 hex characters, 4107 in
                ' all. Index 1 gives address "000800", or "008800" when IsBL shifts it by 16
                ' blocks (0x8000).
                buffer.Append("W0800" & Format$(Index * 2048, "X6"))
            End If

            If IsBL = True Then
                buffer.Append("W0800" & Format$((Index + 16) * 2048, "X6"))
            End If

            For i = Index * 2048 To Index * 2048 + 2047
                newPart = Format$(Data(i), "X2")
                buffer.Append(newPart)
            Next
            Return buffer.ToString

        Catch ex As Exception
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return ""
        End Try

    End Function

    Private Function MakeLine( _
        ByVal Data As List(Of Byte), _
        ByVal Index As Integer, _
        ByVal IsBL As Boolean, _
        ByVal Length As Integer) As String
        Dim counter As Integer
        Dim i As Integer
        Dim newPart As String

        Try
            ' Works like the overload above but with a variable block size. The header is "W", the
            ' length as four hex digits and the address as six, with IsBL adding 0x8000. Length 32
            ' and Index 3 give "W0020000060", or "W0020008060" with IsBL.
            For i = Index * Length To Index * Length + Length - 1
                If Data(i) = &HFFS Then
                    counter += 1
                End If
            Next
            If counter = Length Then
                Return ""
            End If

            Dim buffer As New StringBuilder(Length + 11)
            If IsBL = False Then
                buffer.Append("W" & Format$(Length, "X4") & Format$(Index * Length, "X6"))
            End If

            If IsBL = True Then
                buffer.Append("W" & Format$(Length, "X4") & Format$((Index * Length) + &H8000, "X6"))
            End If

            For i = Index * Length To Index * Length + Length - 1
                newPart = Format$(Data(i), "X2")
                buffer.Append(newPart)
            Next
            Return buffer.ToString

        Catch ex As Exception
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return ""
        End Try

    End Function


#End Region

#Region "Public Methodes"


    Public Overrides Function FirmwareUpdate(ByVal FileName As String) As Boolean
        ' A missing file returns False, while an unknown extension throws NotSupportedException.
        ' ".hex" images are started with the start character "S".
        If Not File.Exists(FileName) Then Return False
        If Path.GetExtension(FileName).ToLower = ".rof" Then
            Dim fwc As FirmwareContainer = FirmwareContainer.LoadFromFile(FileName)
            Return FirmwareUpdate(fwc)

        ElseIf Path.GetExtension(FileName).ToLower = ".hex" Then
            Dim firmwareData As String = File.ReadAllText(FileName)
            Return DeviceFirmwareUpdate(firmwareData, CChar("S"))

        Else
            Throw New NotSupportedException("File extension """ & Path.GetExtension(FileName) & """ is not supported")
        End If

    End Function
    ''' <summary>
    ''' Unlike the file-name overload, an unknown extension here returns False. Any exception is
    ''' reported and also gives False.
    ''' </summary>
    Public Overrides Function FirmwareUpdate(ByVal fileName As String, ByVal data As Byte()) As Boolean
        Try
            If Path.GetExtension(fileName).ToLower = ".rof" Then
                Dim fwc As FirmwareContainer = FirmwareContainer.LoadFromStream(data)
                Return FirmwareUpdate(fwc)
            ElseIf Path.GetExtension(fileName).ToLower = ".hex" Then
                Dim firmwareData As String = Encoding.ASCII.GetString(data)
                Return DeviceFirmwareUpdate(firmwareData, CChar("S"))

            Else
                Return False
            End If


        Catch ex As Exception
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)

        End Try

    End Function
    Public Overrides Function FirmwareUpdate(ByVal data As FirmwareContainer) As Boolean
        ' The container supplies both the HEX text and the start character.
        Return DeviceFirmwareUpdate(data.FirmwareData, CChar(data.StartChar))

    End Function
    Private Function DeviceFirmwareUpdate(ByVal firmwareData As String, ByVal StartChar As Char) As Boolean
        Dim Response As AsciiProtocol.Response
        Dim DataLines As List(Of Byte)
        Dim Command As String
        Dim Data As String
        Dim i As Integer
        Dim j As Integer
        Dim Handle As Integer
        Dim lines As Integer
        Dim linesDiv As Integer
        Dim ByteCount As Integer
        Dim MaxLines As Integer = 15
        Dim BootEndIndex As Integer = 127

        Try
            ByteCount = 2048

            DeviceFirmwareUpdate = False
            Response.Status = AsciiProtocol.eCODE.UNDEFINED

            If Slave Then
                MaxLines = 1023
                BootEndIndex = 8191
                ByteCount = 32
            End If

            If Not ReadHexFile(DataLines, firmwareData) Then Exit Function

            'Anzeige
            linesDiv = CInt(firmwareData.Length / (2.6875 * ByteCount))

            ' linesDiv, the progress total, is estimated from the HEX text length at 2.6875
            ' characters per byte. With 2048-byte lines that is 5504 characters per step, so a
            ' 550400-character file gives 100. The port handle must be positive, or the update
            ' ends with False before anything is sent.
            Handle = Communication.Open(Me.PortType, Me.PortAddress, 10)
            If Handle <= 0 Then Exit Function
            Communication.Config(Handle, DeviceBaudrate)

            Command = "FLA"
            Data = StartChar & ";"
            Response = ReadWriteMesage(Handle, Command, Data, 4000)

            ' On a direct non-TCP link the speed switch is sent first at the current rate. After
            ' 500 ms the port is reconfigured to 153600 and the request is repeated, and only the
            ' reply to that second request is checked.
            If Not Slave And Not PortType = Communication.ePortType.TCP Then
                Command = "FLA"
                Data = "F;"
                Protocol.WriteMessage(Handle, Command, Data)
                System.Threading.Thread.Sleep(500)
                Communication.Config(Handle, "153600")
                Protocol.WriteMessage(Handle, Command, Data)
                Response = Protocol.ReadMessage(Handle, 400)
            End If

            'Bootloader löschen
            If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                Command = "FLA"
                ' This step, and each later step, counts as successful only if the reply also
                ' contains "OK".
                Data = "E107F"
                Response = ReadWriteMesage(Handle, Command, Data, 8000)
                If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                    If Response.Data.IndexOf("OK") < 0 Then Response.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                End If
            End If

            If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                j = 0
                OnWriteDataProgress(0, linesDiv)
                ' Each line is retried with 50 ms between tries. A third failed try, or a reply
                ' without "OK", ends the loop with a failed status, so every later step is
                ' skipped.
                For i = 0 To MaxLines
                    lines = 0
                    Do
                        Command = "FLA"
                        Data = MakeLine(DataLines, i, True, ByteCount)
                        ' An all-0xFF block is skipped without sending and without advancing the
                        ' progress count.
                        If Data = "" Then GoTo NextBlock
                        Response = ReadWriteMesage(Handle, Command, Data, 2000)
                        If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                            If Response.Data.IndexOf("OK") < 0 Then
                                Response.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                                Exit For
                            End If
                        Else
                            System.Threading.Thread.Sleep(50)
                            lines += 1
                            If lines = 3 Then Exit For
                        End If
                    Loop While Response.Status <> AsciiProtocol.eCODE.SUCCESS

                    j += 1
                    Call OnWriteDataProgress(j, linesDiv)
NextBlock:
                Next
            End If


            If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                Command = "FLA"
                Data = "B"
                Response = ReadWriteMesage(Handle, Command, Data, 8000)

                If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                    If Response.Data.IndexOf("OK") < 0 Then _
                         Response.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                End If
            End If

            If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                Command = "FLA"
                Data = "E101F"
                Response = ReadWriteMesage(Handle, Command, Data, 8000)
                If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                    If Response.Data.IndexOf("OK") < 0 Then _
                    Response.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                End If
            End If

            If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                ' The second pass starts at the block after the first region and sends each line
                ' at its own image address, with no 0x8000 shift.
                For i = MaxLines + 1 To BootEndIndex
                    lines = 0
                    Do
                        Command = "FLA"
                        Data = MakeLine(DataLines, i, False, ByteCount)
                        If Data = "" Then GoTo NextBlock1
                        Response = ReadWriteMesage(Handle, Command, Data, 2500)
                        If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                            If Response.Data.IndexOf("OK") < 0 Then
                                Response.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                                Exit For
                            End If
                        Else
                            System.Threading.Thread.Sleep(50)
                            lines += 1
                            If lines = 3 Then Exit For
                        End If
                    Loop While Response.Status <> AsciiProtocol.eCODE.SUCCESS

                    j += 1
                    Call OnWriteDataProgress(j, linesDiv)
NextBlock1:
                Next
            End If

            If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                Command = "FLA"
                Data = "R"
                ' The final "R" gets one retry if the first reply fails.
                Response = ReadWriteMesage(Handle, Command, Data, 800)
                If Response.Status <> AsciiProtocol.eCODE.SUCCESS Then
                    Response = ReadWriteMesage(Handle, Command, Data, 800)
                End If
            End If

            OnWriteDataProgress(linesDiv, linesDiv)

            ' Returns True only if every step up to "R" succeeded; the handle is closed on both
            ' the normal path and the exception path.
            If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                DeviceFirmwareUpdate = True
            End If
            Communication.Close(Handle)

        Catch ex As Exception
            If Handle > 0 Then Communication.Close(Handle)
            Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try

    End Function


    Private Function ReadWriteMesage(ByVal handle As Integer, ByVal command As String, ByVal dataString As String, ByVal timeout As Integer) As AsciiProtocol.Response
        Dim Response As AsciiProtocol.Response

        Protocol.WriteMessage(handle, command, dataString)
        Response = Protocol.ReadMessage(handle, timeout)
        If Slave Then
            ' In slave mode, a successful first reply that carries the sent command's three
            ' letters is followed by one more read, and that second reply is returned.
            If Response.Status = AsciiProtocol.eCODE.SUCCESS And Response.Command = command.Substring(0, 3) Then
                Response = Protocol.ReadMessage(handle, timeout)
            End If
        End If
        Return Response

    End Function


#End Region

End Class
